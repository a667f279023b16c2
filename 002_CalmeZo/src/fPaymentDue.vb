Imports System.Windows.Forms

''' <summary>
''' Payment-due notice whose layout and picture are set entirely in the designer.
''' </summary>
Public Class fPaymentDue


    Private Sub FPaymentDue_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

End Class
