' Exports the visible columns of a DataGridView as a styled HTML table in a temporary file, then
' offers that file as an email attachment. EMail writes the file, passes its path to SendMail, and
' deletes the file whatever the outcome of sending. SendMail lets the user edit recipient, subject
' and message in a dialog before passing them on to CEMailCDO. Grid must be set before EMail is
' called.
Imports System.IO
Imports System.Net.Mail

Public Class CExportEmail

    Public Property Title As String
    Public Property Title2 As String
    Public Property Msg As String
    Public Property Subject As String
    Public Property Grid As DataGridView


    Public Sub EMail()
        ' Appending .html gives a path distinct from the name GetTempFileName returned, and only
        ' this new path is written and later deleted.
        Dim tmpfile As String = System.IO.Path.GetTempFileName() & ".html"
        Dim tmpFileInfo As New FileInfo(tmpfile)

        Dim tmpTextFile As TextWriter
        Try
            tmpTextFile = tmpFileInfo.CreateText()
        Catch ex As Exception
            ' If the file cannot be created, the export stops silently, with no mail and no
            ' message.
            Return
        End Try

        tmpTextFile.WriteLine("<HTML><HEAD>")
        tmpTextFile.WriteLine("<STYLE>")
        tmpTextFile.WriteLine("table { font-family:"" Trebuchet MS, Arial, Helvetica, sans-serif""; width:100%; border-collapse:collapse; }")
        tmpTextFile.WriteLine("table td, table th {font-size:1.2em; border:1px solid #000000; padding:3px 7px 2px 7px; }")
        tmpTextFile.WriteLine("table th { font-size:1.4em; text-align:left; padding-top:5px; padding-bottom:4px; background-color:#A7C942; color:#000000; }")
        tmpTextFile.WriteLine("table tr.alt td { color:#000; background-color:#EAF2D3;}")

        tmpTextFile.WriteLine("</STYLE>")
        tmpTextFile.WriteLine("</HEAD><BODY>")
        If Not String.IsNullOrEmpty(Title) Then tmpTextFile.WriteLine("<P><B>" & CExport.HtmlText(Me.Title) & "</B></P>")
        If Not String.IsNullOrEmpty(Title2) Then tmpTextFile.WriteLine("<P><B>" & CExport.HtmlText(Me.Title2) & "</B></P>")
        tmpTextFile.WriteLine("<TABLE BORDER=""1"">")
        tmpTextFile.Write("<TR>")
        For Each tmpCol As DataGridViewColumn In Grid.Columns
            If tmpCol.Visible Then tmpTextFile.Write("<TH>" & CExport.HtmlText(tmpCol.HeaderText) & "</TH>")
        Next
        tmpTextFile.WriteLine("</TR>")
        For Each tmpRow As DataGridViewRow In Grid.Rows
            ' Each row carries its own DefaultCellStyle background colour into the mail, written
            ' as a colour name or #RRGGBB value.
            tmpTextFile.Write("<TR STYLE=""background-color: " & ColorTranslator.ToHtml(tmpRow.DefaultCellStyle.BackColor) & ";"">")
            For Each tmpCell As DataGridViewCell In tmpRow.Cells
                ' Filtering cells by their column's Visible flag keeps each row aligned with the
                ' header cells written above.
                If Grid.Columns(tmpCell.ColumnIndex).Visible Then tmpTextFile.Write("<TD>" & CExport.HtmlText(tmpCell.Value) & "</TD>")
            Next
            tmpTextFile.WriteLine("</TR>")
        Next
        tmpTextFile.WriteLine("</TABLE>")
        tmpTextFile.WriteLine("</BODY></HTML>")
        tmpTextFile.Close()
        Try
            ' Send errors are shown rather than rethrown, so the temp file is still deleted below.
            SendMail(tmpFileInfo.FullName)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Try
            tmpFileInfo.Delete()
        Catch ex As Exception

        End Try
    End Sub

    Public Function SendMail(ByVal filename As String) As Boolean
        Dim frm As New fInputEMail
        ' The registered company name is added in parentheses, so a Subject of "Sales" becomes
        ' "(X)-Sales".
        frm.Subject = "(" & mRegInfo.Company & ")-" & Subject
        frm.Message = Msg
        frm.Attachments = filename
        Dim strTo As String
        Dim strMsg As String
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            strTo = frm.EMail
            ' Storing the edited subject back means a second call would prefix it again, giving
            ' "(X)-(X)-Sales".
            Subject = frm.Subject
            strMsg = frm.Message
        Else
            ' A cancelled dialog returns False without sending, and EMail ignores this result.
            Return False
        End If
        Dim tmpmail As New CEMailCDO
        With tmpmail
            .EMailTo = strTo
            .Subject = Subject
            .Msg = strMsg
            .AttachmentFile = filename
            Return .SendMail()
        End With
    End Function

End Class
