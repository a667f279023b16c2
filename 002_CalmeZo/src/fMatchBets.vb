' Declares the controls, the shared state fields and the construction and disposal plumbing for a
' Windows Forms form whose layout is built by InitializeComponent.
#Region "Imports"
Imports FirebirdSql.Data.FirebirdClient
Imports System.Drawing.Printing
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Net.Mail
#End Region


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class fMatchBets
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents, so any method with a Handles clause on it is attached
    ''' when the field is assigned. Every control field stays Nothing until InitializeComponent
    ''' creates it.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbTeam As System.Windows.Forms.ComboBox
    Friend WithEvents SGrid1 As System.Windows.Forms.DataGridView
    Friend WithEvents cmbDay As System.Windows.Forms.ComboBox
    Friend WithEvents PGrid As System.Windows.Forms.DataGridView
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtLK As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtRate As System.Windows.Forms.TextBox
    Friend WithEvents lblPartyT As System.Windows.Forms.Label
    Friend WithEvents txtParty As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSNo As System.Windows.Forms.TextBox
    Friend WithEvents Grid As System.Windows.Forms.DataGridView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTeam3 As System.Windows.Forms.Label
    Friend WithEvents lblTeamName3 As System.Windows.Forms.Label
    Friend WithEvents lblTeam2 As System.Windows.Forms.Label
    Friend WithEvents lblTeam1 As System.Windows.Forms.Label
    Friend WithEvents lblTeamName1 As System.Windows.Forms.Label
    Friend WithEvents lblTeamName2 As System.Windows.Forms.Label
    Friend WithEvents lblAvgL As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblAvgK As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents btnPartySummary As System.Windows.Forms.Button
    Friend WithEvents btnDeclare As System.Windows.Forms.Button
    Friend WithEvents btnTallyBook As System.Windows.Forms.Button
    Friend WithEvents lblTeam21 As System.Windows.Forms.Label
    Friend WithEvents lblTeam22 As System.Windows.Forms.Label
    Friend WithEvents lblTeam23 As System.Windows.Forms.Label
    Friend WithEvents chkAddComm As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbBookNo As System.Windows.Forms.ComboBox
    Friend WithEvents BtnEmail As System.Windows.Forms.Button
    Friend WithEvents BtnEmail2 As System.Windows.Forms.Button
    ''' <summary>
    ''' The background worker is a component rather than a visible control, but it is wired for
    ''' events the same way as the controls.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents chkCutting As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' This field is public and has no initializer, so it is Nothing until code outside the form
    ''' assigns it.
    ''' </summary>
    Public MatchTrans As fMatchTrans

    ''' <summary>
    ''' None of these state fields is initialized here, so they start at the language defaults: 0
    ''' for the Integer and Decimal fields and False for the Boolean fields.
    ''' </summary>
    Private m_MatchID As Integer
    Private m_TransID As Integer
    Private m_PartyID As Integer
    Private m_CTTeam1 As Decimal
    Private m_CTTeam2 As Decimal
    Private m_CTTeam3 As Decimal
    Private m_WTeam As Integer
    Private m_LastTransID As Integer
    Private m_DontUpdateEdStatus As Boolean
    Private m_Declared As Boolean
    Private m_CtrlU As Boolean


    ''' <summary>
    ''' This string starts as Nothing, not as an empty string, so comparisons must allow for that
    ''' until it is assigned.
    ''' </summary>
    Private WT As String
    Private AlwaysCutting As Boolean
    Private ShowLimitChart As Boolean

    ''' <summary>
    ''' InitializeComponent has to run before anything touches a control, because until then every
    ''' WithEvents field is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form releases its window handle and controls even
        ' if disposing the container throws.
        Try
            ' The container is released only on an explicit Dispose call, when disposing is True,
            ' and not during finalization. The null check covers a form whose designer never
            ' created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
