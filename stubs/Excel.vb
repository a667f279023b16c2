' Stand-in for Microsoft Excel automation ("Excel.Application" made with CreateObject) and the
' Microsoft.Office.Interop.Excel enums that CExport names. SaveAs writes the sheet as an HTML table
' (which Excel also opens, .xls name included) with the cell values, merged titles, bold, font
' sizes, alignment, fill colours and borders; making the application visible saves each workbook
' not yet saved as BookN.xls in the temp folder instead of showing it.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Namespace Global.Microsoft.Office.Interop.Excel

    Public Enum XlLineStyle
        xlContinuous = 1
    End Enum

    Public Enum XlBorderWeight
        xlThin = 2
    End Enum

    Public Enum XlPattern
        xlPatternSolid = 1
    End Enum

    Public Enum XlThemeColor
        xlThemeColorLight2 = 4
    End Enum

    <ProgId("Excel.Application")>
    Public Class ExcelApplication
        Private mVisible As Boolean

        Public ReadOnly Property Workbooks As New ExcelWorkbooks

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As Boolean)
                mVisible = value
                If Not value Then Exit Property
                For Each wb As ExcelWorkbook In Workbooks.Open
                    If wb.FileName Is Nothing Then wb.SaveAs(Path.Combine(Path.GetTempPath(), wb.Name & ".xls"))
                Next
            End Set
        End Property
    End Class

    Public Class ExcelWorkbooks
        Friend ReadOnly Open As New List(Of ExcelWorkbook)
        Private mAdded As Integer

        ''' <summary>
        ''' A new workbook has one empty sheet.
        ''' </summary>
        Public Function Add() As ExcelWorkbook
            mAdded += 1
            Dim wb As New ExcelWorkbook(Me, "Book" & mAdded)
            Open.Add(wb)
            Return wb
        End Function
    End Class

    Public Class ExcelWorkbook
        Private ReadOnly mOwner As ExcelWorkbooks
        Private ReadOnly mSheets As New List(Of ExcelWorksheet) From {New ExcelWorksheet}
        Friend ReadOnly Name As String
        Friend FileName As String

        Friend Sub New(ByVal owner As ExcelWorkbooks, ByVal name As String)
            mOwner = owner
            Me.Name = name
        End Sub

        ''' <summary>
        ''' Sheets are numbered from 1.
        ''' </summary>
        Public ReadOnly Property Worksheets(ByVal index As Integer) As ExcelWorksheet
            Get
                Return mSheets(index - 1)
            End Get
        End Property

        Public Sub SaveAs(ByVal fileName As String)
            File.WriteAllText(fileName, mSheets(0).ToHtml(), Encoding.UTF8)
            Me.FileName = fileName
        End Sub

        Public Sub Close()
            mOwner.Open.Remove(Me)
        End Sub
    End Class

    Public Class ExcelWorksheet
        ' Single cells keyed "row,column" and whole columns keyed "0,column"; each is the same
        ' ExcelRange every time it is asked for, so formatting set on it stays.
        Private ReadOnly mRanges As New Dictionary(Of String, ExcelRange)
        ' Merged areas: first cell key to the number of columns merged.
        Private ReadOnly mMerged As New Dictionary(Of String, Integer)

        ''' <summary>
        ''' address is "A2" or "A2:E2"; a letters-only address such as "A:A" is a whole column.
        ''' Column letters count on past "Z" by character code, as CExport makes them.
        ''' </summary>
        Public Function Range(ByVal address As String) As ExcelRange
            Dim parts As String() = address.ToUpperInvariant().Split(":"c)
            Dim r1, c1, r2, c2 As Integer
            ParseCell(parts(0), r1, c1)
            ParseCell(parts(parts.Length - 1), r2, c2)
            If r1 = r2 AndAlso c1 = c2 Then Return Cell(r1, c1, True)
            Return New ExcelRange(Me, r1, c1, r2, c2)
        End Function

        Public Function Columns(ByVal address As String) As ExcelRange
            Return Range(address)
        End Function

        Private Shared Sub ParseCell(ByVal address As String, ByRef row As Integer, ByRef col As Integer)
            Dim i As Integer = 0
            col = 0
            Do While i < address.Length AndAlso Not Char.IsDigit(address(i))
                col = col * 26 + AscW(address(i)) - 64
                i += 1
            Loop
            row = If(i < address.Length, Integer.Parse(address.Substring(i)), 0)
        End Sub

        ''' <summary>
        ''' Row 0 is the whole column. Only kept cells are written out; a cell reached only through
        ''' Cells is not kept.
        ''' </summary>
        Friend Function Cell(ByVal row As Integer, ByVal col As Integer, ByVal keep As Boolean) As ExcelRange
            Dim key As String = row & "," & col
            Dim rng As ExcelRange = Nothing
            If mRanges.TryGetValue(key, rng) Then Return rng
            rng = New ExcelRange(Me, row, col, row, col)
            If keep Then mRanges.Add(key, rng)
            Return rng
        End Function

        Friend Sub Merge(ByVal row As Integer, ByVal col As Integer, ByVal count As Integer)
            mMerged(row & "," & col) = count
        End Sub

        Friend Function ToHtml() As String
            Dim lastRow, lastCol As Integer
            For Each rng As ExcelRange In mRanges.Values
                lastCol = Math.Max(lastCol, rng.Col)
                lastRow = Math.Max(lastRow, rng.Row)
            Next
            For Each m As KeyValuePair(Of String, Integer) In mMerged
                lastCol = Math.Max(lastCol, CInt(m.Key.Split(","c)(1)) + m.Value - 1)
            Next

            Dim sb As New StringBuilder
            sb.AppendLine("<html><head><meta charset=""utf-8""></head><body>")
            sb.AppendLine("<table cellspacing=""0"" style=""border-collapse:collapse"">")
            For c As Integer = 1 To lastCol
                Dim width As Object = Cell(0, c, False).ColumnWidth
                ' Excel's column width counts characters of about 7 pixels.
                sb.AppendLine(If(width Is Nothing, "<col>", "<col width=""" & CInt(CDbl(width) * 7) & """>"))
            Next
            For r As Integer = 1 To lastRow
                sb.Append("<tr>")
                Dim c As Integer = 1
                Do While c <= lastCol
                    Dim span As Integer = 1
                    mMerged.TryGetValue(r & "," & c, span)
                    Dim rng As ExcelRange = Nothing
                    mRanges.TryGetValue(r & "," & c, rng)
                    sb.Append("<td")
                    If span > 1 Then sb.Append(" colspan=""" & span & """")
                    If rng IsNot Nothing Then
                        sb.Append(" style=""" & rng.CssStyle(Cell(0, c, False)) & """>")
                        sb.Append(Global.System.Net.WebUtility.HtmlEncode(rng.Text))
                    Else
                        sb.Append(">")
                    End If
                    sb.AppendLine("</td>")
                    c += Math.Max(span, 1)
                Loop
                sb.AppendLine("</tr>")
            Next
            sb.AppendLine("</table></body></html>")
            Return sb.ToString()
        End Function
    End Class

    Public Class ExcelRange
        Private ReadOnly mSheet As ExcelWorksheet
        Private ReadOnly mBorders As New Dictionary(Of Integer, ExcelBorder)
        Friend ReadOnly Row, Col, LastRow, LastCol As Integer

        Public Property FormulaR1C1 As Object
        Public Property NumberFormat As String
        Public Property HorizontalAlignment As Integer
        ''' <summary>
        ''' Nothing is the automatic (fitted) width.
        ''' </summary>
        Public Property ColumnWidth As Object
        Public ReadOnly Property Font As New ExcelFont
        Public ReadOnly Property Interior As New ExcelInterior

        Friend Sub New(ByVal sheet As ExcelWorksheet, ByVal row As Integer, ByVal col As Integer, ByVal lastRow As Integer, ByVal lastCol As Integer)
            mSheet = sheet
            Me.Row = row
            Me.Col = col
            Me.LastRow = lastRow
            Me.LastCol = lastCol
        End Sub

        ''' <summary>
        ''' index is Excel's XlBordersIndex: 7 left, 8 top, 9 bottom, 10 right.
        ''' </summary>
        Public ReadOnly Property Borders(ByVal index As Integer) As ExcelBorder
            Get
                If Not mBorders.ContainsKey(index) Then mBorders.Add(index, New ExcelBorder)
                Return mBorders(index)
            End Get
        End Property

        ''' <summary>
        ''' Cells are counted down from this range's first cell, 1 being that cell itself.
        ''' </summary>
        Public ReadOnly Property Cells(ByVal index As Integer) As ExcelRange
            Get
                Return mSheet.Cell(Row + index - 1, Col, False)
            End Get
        End Property

        Public ReadOnly Property EntireColumn As ExcelRange
            Get
                Return mSheet.Cell(0, Col, True)
            End Get
        End Property

        ''' <summary>
        ''' Merges the columns of the range's first row into its first cell.
        ''' </summary>
        Public Sub Merge()
            mSheet.Merge(Row, Col, LastCol - Col + 1)
        End Sub

        Public Sub AutoFit()
            ColumnWidth = Nothing
        End Sub

        ''' <summary>
        ''' The value as shown: dates in the NumberFormat (Excel's "m" is the month here).
        ''' </summary>
        Friend ReadOnly Property Text As String
            Get
                If TypeOf FormulaR1C1 Is Date AndAlso Not String.IsNullOrEmpty(NumberFormat) Then
                    Return CDate(FormulaR1C1).ToString(NumberFormat.Replace("m", "M"), Global.System.Globalization.CultureInfo.InvariantCulture)
                End If
                Return If(FormulaR1C1 Is Nothing, "", FormulaR1C1.ToString())
            End Get
        End Property

        ''' <summary>
        ''' The cell's font name and size fall back to its column's.
        ''' </summary>
        Friend Function CssStyle(ByVal column As ExcelRange) As String
            Dim css As New StringBuilder
            Dim fontName As String = If(Font.Name, column.Font.Name)
            Dim fontSize As Object = If(Font.Size, column.Font.Size)
            If fontName IsNot Nothing Then css.Append("font-family:'" & fontName & "';")
            If fontSize IsNot Nothing Then css.Append("font-size:" & CDbl(fontSize).ToString(Global.System.Globalization.CultureInfo.InvariantCulture) & "pt;")
            If Font.Bold Then css.Append("font-weight:bold;")
            Select Case HorizontalAlignment
                Case -4108 : css.Append("text-align:center;")
                Case -4152 : css.Append("text-align:right;")
                Case -4131 : css.Append("text-align:left;")
            End Select
            If Interior.Color IsNot Nothing Then
                css.Append("background-color:" & Global.System.Drawing.ColorTranslator.ToHtml(Global.System.Drawing.ColorTranslator.FromOle(CInt(Interior.Color))) & ";")
            End If
            For Each b As KeyValuePair(Of Integer, ExcelBorder) In mBorders
                If b.Value.LineStyle = XlLineStyle.xlContinuous Then
                    Dim side As String = Choose(b.Key - 6, "left", "top", "bottom", "right")
                    If side IsNot Nothing Then css.Append("border-" & side & ":1px solid #000;")
                End If
            Next
            Return css.ToString()
        End Function
    End Class

    Public Class ExcelFont
        Public Property Name As String
        Public Property Size As Object
        Public Property Bold As Boolean
    End Class

    Public Class ExcelBorder
        Public Property LineStyle As Integer
        Public Property Weight As Integer
    End Class

    ''' <summary>
    ''' Color is an OLE colour (&amp;HBBGGRR); Nothing leaves the default fill.
    ''' </summary>
    Public Class ExcelInterior
        Public Property Color As Object
        Public Property Pattern As Integer
        Public Property PatternColorIndex As Integer
        Public Property ThemeColor As Integer
        Public Property TintAndShade As Double
        Public Property PatternTintAndShade As Double
    End Class

End Namespace
