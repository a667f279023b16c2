''' <summary>
''' Wraps a TextBox to help the user type dates as dd/MM/yyyy. As the user types, it adds slashes
''' and the current year, and it checks the text when the box is validated. It also converts between
''' the text and a DateTime. The KeyDown handler flags a Backspace so that the next TextChanged
''' skips auto-insertion, which lets the user delete a slash without it reappearing. Every parse
''' uses the exact dd/MM/yyyy pattern.
''' </summary>
Public Class CDateInput
    Private WithEvents m_TxtBox As TextBox
    Private m_LastBackKey As Boolean

    Sub New(ByVal TxtBox As TextBox)
        m_TxtBox = TxtBox
    End Sub
    Private Sub m_TxtBox_KeyDown(sender As Object, e As KeyEventArgs) Handles m_TxtBox.KeyDown
        If e.KeyCode = Keys.Back Then
            m_LastBackKey = True
        End If
    End Sub
    Private Sub m_TxtBox_TextChanged(sender As Object, e As EventArgs) Handles m_TxtBox.TextChanged
        ' The Backspace flag is used up by the first text change after the key. Without it,
        ' erasing back to two characters would append the slash again at once.
        If m_LastBackKey Then
            m_LastBackKey = False
            Exit Sub
        End If
        ' Example: after typing "12", the caret is at 2 and the length is 2, so "/" is appended
        ' and the caret moves past it. After "12/05", "/" and the current year are appended, and
        ' the year is selected so the next keystroke replaces it.
        If Not m_TxtBox.Text.EndsWith("/") AndAlso m_TxtBox.SelectionLength <= 0 Then
            Select Case m_TxtBox.SelectionStart
                Case 2
                    If m_TxtBox.Text.Length = 2 Then
                        m_TxtBox.Text &= "/"
                        m_TxtBox.SelectionStart = 3
                    End If
                Case 5
                    If m_TxtBox.Text.Length = 5 Then
                        m_TxtBox.Text &= "/" & Year(Now())
                        m_TxtBox.SelectionStart = 6
                        m_TxtBox.SelectionLength = 4
                    End If
            End Select
        End If
    End Sub
    Private Sub m_TxtBox_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles m_TxtBox.Validating
        If m_TxtBox.Text.Length > 0 Then
            ' Empty text and hidden boxes pass unchecked. A failed parse shows a message and sets
            ' Cancel, so focus stays in the box.
            If m_TxtBox.Visible Then
                Dim oDate As DateTime
                If Not DateTime.TryParseExact(m_TxtBox.Text, "dd/MM/yyyy", Nothing, Globalization.DateTimeStyles.AllowInnerWhite, oDate) Then
                    MsgBox("Invalid Date", MsgBoxStyle.Exclamation)
                    e.Cancel = True
                End If
            End If
        End If
    End Sub
    Public Property ValueStr As String
        Get
            Return m_TxtBox.Text
        End Get
        Set(value As String)
            ' Values that are empty or not in dd/MM/yyyy form clear the box. Parsed values are
            ' written back in normalised form.
            If value.Length > 0 Then
                Dim oDate As DateTime
                If DateTime.TryParseExact(value, "dd/MM/yyyy", Nothing, Globalization.DateTimeStyles.AllowInnerWhite, oDate) Then
                    m_TxtBox.Text = oDate.ToString("dd/MM/yyyy")
                Else
                    m_TxtBox.Text = ""
                End If
            Else
                m_TxtBox.Text = ""
            End If
        End Set
    End Property
    Public Property Value As DateTime
        Get
            Dim oDate As DateTime
            ' If the parse fails, oDate is DateTime.MinValue, and the getter returns that value.
            Dim oOK As Boolean = DateTime.TryParseExact(m_TxtBox.Text, "dd/MM/yyyy", Nothing, Globalization.DateTimeStyles.AllowInnerWhite, oDate)
            Return oDate
        End Get
        Set(value As DateTime)
            m_TxtBox.Text = value.ToString("dd/MM/yyyy")
        End Set
    End Property
    Public ReadOnly Property TxtBox As TextBox
        Get
            Return m_TxtBox
        End Get
    End Property
    Public Function IsValid() As Boolean
        Dim oDate As DateTime
        Dim oOK As Boolean = DateTime.TryParseExact(m_TxtBox.Text, "dd/MM/yyyy", Nothing, Globalization.DateTimeStyles.AllowInnerWhite, oDate)
        ' A failed parse leaves oDate at MinValue, which is read as invalid. This makes empty text
        ' invalid here, even though Validating accepts it.
        If oDate = DateTime.MinValue Then
            Return False
        End If
        Return True
    End Function
End Class
