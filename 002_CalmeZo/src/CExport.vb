' Exports a DataGridView's rows with headings to a late-bound Excel workbook or an HTML file, or
' hands it to CPrintGrid with PDFMode set. Export stores the grid, asks the user for a format
' through fSelReport and dispatches to one export method; callers may instead set Grid and the
' title fields and call an export method directly. The Excel and HTML paths show fWait while
' ShowWait is set, then ask whether to e-mail the result. SendMail gathers recipients through
' fInputEMail, sends through CEMailCDO and writes the edited CC, BCC and Subject back into the
' shared fields.
Imports Microsoft.Office.Interop

Public Class CExport

    ''' <summary>
    ''' Main heading; Title1 to Title3 are optional sub-headings that both exports skip when null or
    ''' empty.
    ''' </summary>
    Public Title As String
    Public Title1 As String
    Public Title2 As String
    Public Title3 As String

    Public Msg As String
    ''' <summary>
    ''' Subject also names the HTML file, so it must be a valid file name.
    ''' </summary>
    Public Subject As String
    Public EMailID As String
    Public CC As String
    Public BCC As String

    ''' <summary>
    ''' Grid exported by every path; Export sets it, and direct callers of the export methods must
    ''' set it first.
    ''' </summary>
    Public Grid As DataGridView

    ''' <summary>
    ''' When True, the Excel and HTML exports show fWait and spin DoEvents so it paints before the
    ''' long work starts.
    ''' </summary>
    Public ShowWait As Boolean

    ''' <summary>
    ''' Extra grids with their own titles, appended after the main grid only by the HTML export.
    ''' </summary>
    Public Sections As New List(Of CSection)

    Public Sub Export(ByVal Grid As DataGridView)
        Me.Grid = Grid
        Dim fRep As New fSelReport
        fRep.RepNames = "Export to HTML,Export to Excel"
        ' Any result other than OK, such as closing the dialog, exports nothing.
        If fRep.ShowDialog <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        If fRep.SelRep = "Export to HTML" Then
            ShowWait = True
            ExportToHTML()
        ElseIf fRep.SelRep = "Export to Excel" Then
            ShowWait = True
            ExportToExcel()
        ElseIf fRep.SelRep = "Export to PDF" Then
            ShowWait = True
            ExportToPDF()
        End If
    End Sub

    ''' <summary>
    ''' Builds the workbook cell by cell through late-bound COM calls, so a missing member only
    ''' fails at run time.
    ''' </summary>
    Public Sub ExportToExcel()

        Dim xlApp As Object
        Dim xlWorkBook As Object
        Dim xlWorkSheet As Object

        Try
            ' CreateObject fails when Excel is not registered, so the method stops before any wait
            ' form is shown.
            xlApp = CreateObject("Excel.Application")
        Catch ex As Exception
            MsgBox("Error excel not installed.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            Exit Sub
        End Try
        If ShowWait Then
            fWait.Show(fMain)
            ' 100000 DoEvents passes give fWait time to paint before the UI thread is held by COM
            ' calls.
            For i = 1 To 100000
                Application.DoEvents()
            Next
        End If

        xlWorkBook = xlApp.Workbooks.Add
        xlWorkSheet = xlWorkBook.Worksheets(1)

        Dim r As Integer = 1
        ' Excel column letters are built from a column code starting at 65 ("A"), one column per
        ' visible grid column, so hidden columns leave no gaps in the sheet.
        Dim cn As Integer = 65
        Dim colLetters As String = ChrW(cn)

        For Each c As DataGridViewColumn In Grid.Columns
            If c.Visible Then
                colLetters = ColName(cn)
                ' Excel width is the grid pixel width divided by 10 with integer division, so a
                ' 100-pixel column becomes width 10.
                xlWorkSheet.Columns(colLetters + ":" + colLetters).ColumnWidth = c.Width \ 10
                xlWorkSheet.Columns(colLetters + ":" + colLetters).Font.Name = Grid.DefaultCellStyle.Font.Name
                xlWorkSheet.Columns(colLetters + ":" + colLetters).Font.Size = Grid.DefaultCellStyle.Font.Size
                cn += 1
            End If
        Next
        ' Holds the letters of the last visible column, used to merge heading rows across the
        ' table; with no visible columns it stays "A".
        Dim lastCol As String = colLetters

        ' Row 1 stays empty. With all titles set, Title sits on row 2, Title1 on row 4, Title2 on
        ' row 5, Title3 on row 6, headers on row 8 and data from row 9.
        r += 1
        With xlWorkSheet.Range("A" & r)
            .Font.Size = 14
            .Font.Bold = True
            .HorizontalAlignment = -4108   'horizontal
            .FormulaR1C1 = Title
        End With
        xlWorkSheet.range("A" & r & ":" & lastCol & r).merge()

        If Not String.IsNullOrEmpty(Title1) Then
            r += 2
            With xlWorkSheet.Range("A" & r)
                With .Font
                    .Size = 14
                    .Bold = True
                End With
                .HorizontalAlignment = -4108   'horizontal
                .FormulaR1C1 = Title1
            End With
            xlWorkSheet.range("A" & r & ":" & lastCol & r).merge()
        End If

        If Not String.IsNullOrEmpty(Title2) Then
            r += 1
            With xlWorkSheet.Range("A" & r)
                .FormulaR1C1 = Title2
                With .Font
                    .Size = 12
                    .Bold = True
                End With
                .HorizontalAlignment = -4108   'horizontal
            End With
            xlWorkSheet.range("A" & r & ":" & lastCol & r).merge()
        End If

        If Not String.IsNullOrEmpty(Title3) Then
            r += 1
            With xlWorkSheet.Range("A" & r)
                .FormulaR1C1 = Title3
                With .Font
                    .Size = 12
                    .Bold = True
                End With
                .HorizontalAlignment = -4108   'horizontal
            End With
            xlWorkSheet.range("A" & r & ":" & lastCol & r).merge()
        End If

        r += 2

        ' Resets the letter counter so header cells line up with the widths set in the first pass.
        cn = 65
        For Each c As DataGridViewColumn In Grid.Columns
            If c.Visible Then
                colLetters = ColName(cn)
                With xlWorkSheet.range(colLetters & r)
                    .FormulaR1C1 = c.HeaderText
                    .Font.Name = Grid.ColumnHeadersDefaultCellStyle.Font.Name
                    .Font.Size = Grid.ColumnHeadersDefaultCellStyle.Font.Size
                    .Font.Bold = True

                    ' Borders 7 and 10 are the left and right edges; 8 and 9, the top and bottom,
                    ' also get thin weight.
                    .Borders(7).LineStyle = Excel.XlLineStyle.xlContinuous
                    .Borders(10).LineStyle = Excel.XlLineStyle.xlContinuous
                    With .Borders(8)
                        .LineStyle = Excel.XlLineStyle.xlContinuous
                        .Weight = Excel.XlBorderWeight.xlThin
                    End With
                    With .Borders(9)
                        .LineStyle = Excel.XlLineStyle.xlContinuous
                        .Weight = Excel.XlBorderWeight.xlThin
                    End With
                    With .Interior
                        .Pattern = Excel.XlPattern.xlPatternSolid
                        .PatternColorIndex = -4105
                        ' Theme colours are set inside a Try so an Excel without this theme member
                        ' still gets the solid fill.
                        Try
                            .ThemeColor = Excel.XlThemeColor.xlThemeColorLight2
                            .TintAndShade = 0
                            .PatternTintAndShade = 0
                        Catch ex As Exception
                        End Try
                    End With
                End With
                cn += 1
            End If
        Next

        Dim f As Boolean
        Dim cn1 As Integer
        Dim col As String
        ' cn1 steps over every grid column to index the row's cells, while cn steps only over
        ' visible columns to pick sheet letters; both must advance as written to stay aligned.
        For Each R1 As DataGridViewRow In Grid.Rows
            r += 1
            f = False
            ' A row whose default font is bold gets top and bottom borders and its back colour,
            ' marking it as a total-style row.
            If R1.DefaultCellStyle.Font IsNot Nothing AndAlso R1.DefaultCellStyle.Font.Bold Then f = True
            cn1 = 0
            cn = 65

            For Each c As DataGridViewColumn In Grid.Columns
                If c.Visible Then
                    Dim v As String = mProc2.eNull(R1.Cells(cn1).Value)
                    col = ColName(cn)
                    With xlWorkSheet.Range(col & r)
                        If f Then
                            .Font.Bold = R1.DefaultCellStyle.Font.Bold
                            With .Borders(8)
                                .LineStyle = Excel.XlLineStyle.xlContinuous
                                .Weight = Excel.XlBorderWeight.xlThin
                            End With
                            With .Borders(9)
                                .LineStyle = Excel.XlLineStyle.xlContinuous
                                .Weight = Excel.XlBorderWeight.xlThin
                            End With
                            .Interior.color = System.Drawing.ColorTranslator.ToOle(R1.DefaultCellStyle.BackColor)
                        Else
                            ' Color.Empty prints as "Color [Empty]", so unstyled rows keep Excel's
                            ' default fill.
                            If R1.DefaultCellStyle.BackColor.ToString <> "Color [Empty]" Then
                                .Interior.color = System.Drawing.ColorTranslator.ToOle(R1.DefaultCellStyle.BackColor)
                            End If
                        End If
                        .Borders(7).LineStyle = Excel.XlLineStyle.xlContinuous
                        .Borders(10).LineStyle = Excel.XlLineStyle.xlContinuous

                        Select Case Grid.Columns(cn1).DefaultCellStyle.Alignment
                            Case DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.BottomRight
                                .HorizontalAlignment = -4152 'Excel.XlHAlign.xlHAlignRight
                                If v IsNot Nothing Then
                                    ' Thousands separators are dropped in right-aligned columns so
                                    ' Excel stores "1,234.50" as the number 1234.50.
                                    If v.Contains(",") Then v = v.Replace(",", "")
                                End If
                            Case DataGridViewContentAlignment.TopCenter, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.BottomCenter
                                .HorizontalAlignment = -4108 'Excel.XlHAlign.xlHAlignCenter
                        End Select

                        ' Cell styles are applied after row styles, so a cell's own colour or bold
                        ' font wins.
                        If R1.Cells(cn1).HasStyle Then
                            If R1.Cells(cn1).Style.BackColor <> Color.Empty Then
                                .Interior.color = System.Drawing.ColorTranslator.ToOle(R1.Cells(cn1).Style.BackColor)
                            End If

                            If R1.Cells(cn1).Style.Font IsNot Nothing AndAlso R1.Cells(cn1).Style.Font.Bold Then .Font.Bold = True
                        End If

                        .Cells(cn1).EntireColumn.AutoFit()
                        Try
                            ' Dates get the dd/mm/yyyy format before the value is set, so the
                            ' converted date shows in that form.
                            If CheckIsDate(v) Then
                                .NumberFormat = "dd/mm/yyyy"
                                .FormulaR1C1 = CDate(v)
                            Else
                                .FormulaR1C1 = v
                            End If
                        Catch ex As Exception
                        End Try
                    End With
                    cn += 1
                End If
                cn1 += 1
            Next
        Next

        Application.DoEvents()

        If ShowWait Then
            fWait.Close()
            Application.DoEvents()
        End If

        Try
            If MsgBox("Do you want to e-mail this file", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' The e-mailed copy always goes to the same path, so each e-mailed export
                ' overwrites the previous one.
                Dim filename As String = Application.StartupPath + "\Tmp\Exel\Report.xls"
                Dim f1 As New IO.FileInfo(filename)
                Try
                    ' The old file is deleted first so SaveAs does not meet an existing file; a
                    ' failed delete is ignored.
                    f1.Delete()
                Catch ex As Exception

                End Try
                xlWorkBook.saveAs(f1.FullName)
                ' The workbook is closed and Excel quit before sending, so the saved file is
                ' released for attaching.
                xlWorkBook.close()
                xlApp.Quit()
                SendMail(f1.FullName)
            Else
                ' Declining e-mail leaves the unsaved workbook open in a visible Excel for the
                ' user.
                xlApp.visible = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            Try
                ' On error Excel is made visible so its instance is not left running hidden.
                xlApp.visible = True
            Catch ex2 As Exception
            End Try
        End Try

        ' Dropping the COM references and forcing a collection lets the Excel objects be released.
        xlWorkSheet = Nothing
        xlWorkBook = Nothing
        xlApp = Nothing
        GC.Collect()

    End Sub

    ''' <summary>
    ''' Strips "/" and "-", then rebuilds the string in a fixed layout for IsDate, whose parsing
    ''' follows the current culture. "12/05/2020" becomes 8 digits, checked as "12/05/2020";
    ''' "12-May-2020" becomes 9 characters, checked as "12-May-2020". Other lengths return False.
    ''' </summary>
    Private Function CheckIsDate(ByVal value As String) As Boolean
        If value.Contains("/") Or value.Contains("-") Then
            Dim d As String = value.Replace("/", "").Replace("-", "")
            If d.Length = 8 Then Return IsDate(d.Substring(0, 2) + "/" + d.Substring(2, 2) + "/" + d.Substring(4, 4))
            If d.Length = 9 Then Return IsDate(d.Substring(0, 2) + "-" + d.Substring(2, 3) + "-" + d.Substring(5, 4))
        End If
        Return False
    End Function

    ''' <summary>
    ''' Turns a code where 65 is the first column into Excel letters in base 26 with no zero digit.
    ''' ColName(65): n=1 gives "A". ColName(91): n=27 gives remainder 0, so "A", then n=1 adds
    ''' another "A", giving "AA".
    ''' </summary>
    Private Shared Function ColName(ByVal code As Integer) As String
        Dim n As Integer = code - 64
        Dim s As String = ""
        While n > 0
            s = ChrW(65 + (n - 1) Mod 26) & s
            n = (n - 1) \ 26
        End While
        Return s
    End Function

    Public Sub ExportToHTML()

        Dim filename As String = Subject

        ' The file goes under the startup folder's Tmp\Html subfolder, named after Subject.
        filename = Application.StartupPath + "\Tmp\Html\" + Subject + ".html"

        Dim f As New IO.FileInfo(filename)

        If ShowWait Then
            fWait.Show(fMain)
            For i = 1 To 100000
                Application.DoEvents()
            Next
        End If

        Try
            f.Delete()
        Catch ex As Exception
        End Try
        Dim w As IO.TextWriter
        Try
            w = f.CreateText
        Catch ex As Exception
            ' If the file cannot be created, the wait form is closed before the error is shown so
            ' it is not left open.
            If ShowWait Then
                fWait.Close()
                Application.DoEvents()
            End If
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            Exit Sub
        End Try

        w.WriteLine("<HTML><HEAD>")
        w.WriteLine("<STYLE>")

        w.WriteLine("body { font-family: Calibri, Helvetica, sans-serif; font-size: 1em; }")

        w.WriteLine("table { width:100%; border-collapse:collapse; }")
        w.WriteLine("table td, table th {font-size:1em; border:1px solid #000000; padding:3px 7px 2px 7px; }")
        w.WriteLine("table th { font-size:1em; text-align:left; padding-top:5px; padding-bottom:4px; background-color:#A7C942; color:#000000; }")
        ' Table rules give a green header row and borders on every cell.
        w.WriteLine("table tr.alt td { color:#000; background-color:#EAF2D3;}")

        w.WriteLine("</STYLE>")
        w.WriteLine("</HEAD><BODY>")
        w.WriteLine("<H2 style=""text-align: center;"">" + HtmlText(Title) + "</H2>")
        If Not String.IsNullOrEmpty(Title1) Then w.WriteLine("<H3>" + HtmlText(Title1) + "</H3>")
        If Not String.IsNullOrEmpty(Title2) Then w.WriteLine("<B>" + HtmlText(Title2) + "</B><br/>")
        If Not String.IsNullOrEmpty(Title3) Then w.WriteLine("<B>" + HtmlText(Title3) + "</B><br/>")

        AddHtmlGrid(w, Grid)

        ' Each section prints its non-empty titles and then its grid, in list order, after the
        ' main grid.
        For Each S In Sections
            If Not String.IsNullOrEmpty(S.Title1) Then w.WriteLine("<B>" + HtmlText(S.Title1) + "</B><br/>")
            If Not String.IsNullOrEmpty(S.Title2) Then w.WriteLine("<B>" + HtmlText(S.Title2) + "</B><br/>")
            AddHtmlGrid(w, S.Grid)
        Next

        w.WriteLine("</BODY></HTML>")
        ' The writer is closed before the file is mailed or opened so all text is flushed to disk.
        w.Close()

        If ShowWait Then
            fWait.Close()
            Application.DoEvents()
        End If

        Try
            If MsgBox("Do you want to e-mail this file", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                SendMail(f.FullName)
            Else
                ' Declining e-mail opens the file with the program registered for .html; failures
                ' here or in SendMail are ignored.
                Process.Start(f.FullName)
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Writes one HTML table per grid, including hidden columns, with each row's back colour
    ''' inlined and cell text encoded.
    ''' </summary>
    Public Sub AddHtmlGrid(ByVal w As IO.TextWriter, ByVal Grid As DataGridView)

        Dim r As Integer
        w.WriteLine("<TABLE BORDER=""1"">")
        w.Write("<TR>")
        For Each c As DataGridViewColumn In Grid.Columns
            w.Write("<TH>" + HtmlText(c.HeaderText) + "</TH>")
        Next
        w.WriteLine("</TR>")

        For Each R1 As DataGridViewRow In Grid.Rows
            w.Write("<TR STYLE=""background-color: " + System.Drawing.ColorTranslator.ToHtml(R1.DefaultCellStyle.BackColor) + ";"">")
            r = 0
            For Each R2 As DataGridViewCell In R1.Cells
                ' r is the position of the cell in the row and picks the matching column's
                ' alignment; right and centre map to CSS text-align, anything else keeps the
                ' default.
                Select Case Grid.Columns(r).DefaultCellStyle.Alignment
                    Case DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.BottomRight
                        w.Write("<TD Style=""text-align: right;"">" & HtmlText(R2.Value) & "</TD>")
                    Case DataGridViewContentAlignment.TopCenter, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.BottomCenter
                        w.Write("<TD Style=""text-align: center;"">" & HtmlText(R2.Value) & "</TD>")
                    Case Else
                        w.Write("<TD>" & HtmlText(R2.Value) & "</TD>")
                End Select
                r += 1
            Next
            w.WriteLine("</TR>")
        Next
        w.WriteLine("</TABLE>")
        w.WriteLine("<BR/>")
    End Sub

    Friend Shared Function HtmlText(ByVal value As Object) As String
        ' Concatenating with "" turns Nothing into an empty string and other values into text
        ' before HTML encoding escapes characters like < and &.
        Return System.Net.WebUtility.HtmlEncode("" & value)
    End Function

    Public Sub ExportToPDF()
        Using p As New CPrintGrid
            ' Title1 to Title3 go to CPrintGrid under the keys "Title", "LTitle1" and "LTitle2";
            ' the main Title is not passed.
            p.Vars.Add("Title", Title1)
            p.Vars.Add("LTitle1", Title2)
            p.Vars.Add("LTitle2", Title3)
            p.CheckTotalCol = 1
            p.PDFMode = True
            p.PrintGrid(Grid, True)
        End Using
    End Sub

    ''' <summary>
    ''' Returns False when the user cancels the dialog, otherwise the result of CEMailCDO.SendMail.
    ''' </summary>
    Function SendMail(ByVal filename As String) As Boolean
        Dim mail As String
        ' This local hides the Msg field, so the edited message is sent but not stored back.
        Dim Msg As String
        Dim f As New fInputEMail
        f.Subject = Subject
        f.Message = Me.Msg
        f.Attachments = filename
        If f.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            mail = f.EMail
            ' CC, BCC and Subject are written back to the fields, so later exports from this
            ' instance start with the last values entered.
            CC = f.CC
            BCC = f.BCC
            Subject = f.Subject
            Msg = f.Message
        Else
            Return False
        End If

        Dim e As New CEMailCDO
        e.EMailTo = mail
        e.CC = CC
        e.BCC = BCC
        e.Subject = Subject
        e.Msg = Msg
        e.AttachmentFile = filename
        Return e.SendMail
    End Function

    ''' <summary>
    ''' One extra grid and up to two titles for the HTML export; empty titles are skipped.
    ''' </summary>
    Public Class CSection
        Public Title1 As String
        Public Title2 As String
        Public Grid As DataGridView
    End Class

End Class
