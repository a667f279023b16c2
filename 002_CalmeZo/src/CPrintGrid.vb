' Renders a DataGridView's visible columns as a paged report, sending it to a printer, a print
' preview, or a doPDF object when PDFMode is set. PrintGrid sets up fonts and column scaling,
' builds the header band once through GetHeaderObjs, and then hands control to the PrintDocument.
' Its BeginPrint, PrintPage and EndPrint handlers reset the row cursor, draw each page and report
' the final page count. On each page the header band is drawn, then PrintDetails moves the shared
' m_Row cursor through PrintRow until the page is full or a row asks for a new page. Band objects
' are placed relative to the band top and the left margin, and PrintBand passes each one to
' PrintText or PrintLine, which draw through the page Graphics or through doPDF.
Imports System.Drawing.Printing

Public Class CPrintGrid
    Implements IDisposable

    ''' <summary>
    ''' PrintGrid creates a new document and dialog on every call, and WithEvents attaches the
    ''' Handles clauses below to whichever instance is current.
    ''' </summary>
    Private WithEvents m_PDoc As PrintDocument
    Private WithEvents m_PDlg As PrintPreviewDialog

    Public Event BeginPrint()
    ''' <summary>
    ''' Raised once for the header band while it is built, and once for the detail band before each
    ''' row's cells are added, so handlers can add their own objects to e.Band.
    ''' </summary>
    Public Event BandPrint(ByVal e As BandEventArgs)
    Public Event ObjPrint(ByVal e As ObjEventArgs)
    Public Event EndPrint(ByVal PageNo As Integer)
    ''' <summary>
    ''' Raised with the grid row and the current page number when a row's tag contains an IN
    ''' command.
    ''' </summary>
    Public Event AddIndex(ByVal GridRow As Integer, ByVal PageNo As Integer)

    ''' <summary>
    ''' Index of a column whose value containing "Total" marks a total row; the -1 set in New turns
    ''' the check off.
    ''' </summary>
    Public Property CheckTotalCol As Integer
    Public Property Landscape As Boolean
    Public Property RepName As String
    Public Property HLines As Boolean
    Public Property PDFMode As Boolean
    Public Property doPDF As doPDF
    Public Property AskPrintOptions As Boolean
    Public Property FontName As String
    Public Property FontSize As Single

    Private m_Grid As DataGridView
    Private m_G As Graphics
    Private m_Font As Font
    Private m_NormalFont As Font
    Private m_BoldFont As Font
    Private m_Brush As Brush
    Private m_Pen As Pen
    ''' <summary>
    ''' Index of the next grid row to print. PrintPage, PrintDetails and PrintRow all share it, and
    ''' BeginPrint resets it so every print run starts from row 0.
    ''' </summary>
    Private m_Row As Integer
    Private m_PageNo As Integer
    ''' <summary>
    ''' The 16 only seeds m_PageMaxY in New, because GetHeaderObjs recomputes both values from the
    ''' real page height.
    ''' </summary>
    Private m_PageRows As Integer = 16
    Private m_LeftMargin As Integer = 10
    Private m_TopMargin As Integer = 0
    ''' <summary>
    ''' Field initializers run in declaration order, so this is 10 + 20 = 30.
    ''' </summary>
    Private m_RightMargin As Integer = m_LeftMargin + 20
    Private m_BottomMargin As Integer = 10
    Private m_RWidth As Integer
    Private m_RHeight As Integer
    Private m_CurY As Integer
    Private m_TotColWidth As Integer
    ''' <summary>
    ''' Lowest Y a row may reach before PrintRow ends the page.
    ''' </summary>
    Private m_PageMaxY As Integer
    Private m_LineHeight As Integer = 16
    Private m_PaddingX As Decimal = 2
    Private m_PaddingY As Decimal = 3
    ''' <summary>
    ''' Set by PrintRow for an NP command or when a row passes m_PageMaxY, and cleared by
    ''' PrintDetails once it has ended the page.
    ''' </summary>
    Private m_StartNewPage As Boolean

    Private m_HeaderBand As New CRepBand
    Private m_DetailBand As New CRepBand
    Private m_FooterBand As New CRepBand
    ''' <summary>
    ''' Named strings read through GetVarValue: Title and LTitle1 to LTitle3 for the header, plus
    ''' any name used as "@!name" text. A row's VV command can also set entries while printing.
    ''' </summary>
    Private m_Vars As New Dictionary(Of String, String)

    Public Sub New()
        m_HeaderBand.Height = 50
        m_HeaderBand.Index = 1
        ' 16 + 3 * 2 = 22 units per detail row.
        m_DetailBand.Height = CInt(m_LineHeight + (m_PaddingY * 2))
        m_DetailBand.Index = 2
        m_FooterBand.Height = 50
        m_FooterBand.Index = 3

        m_PageMaxY = m_PageRows * m_LineHeight + m_TopMargin

        FontName = "Calibri"
        FontSize = 9
        HLines = True
        CheckTotalCol = -1
        AskPrintOptions = True
    End Sub

    ''' <summary>
    ''' Column widths are summed over visible columns only. Each column is later scaled by m_RWidth
    ''' / m_TotColWidth so the columns fill the printable width; for example, widths 100, 200 and
    ''' 100 give a total of 400, and with m_RWidth 800 each width is doubled.
    ''' </summary>
    Public Sub PrintGrid(ByVal g As DataGridView, ByVal ShowPreview As Boolean)
        If PDFMode Then
            doPDF = New doPDF
        End If
        m_Grid = g
        m_PDoc = New PrintDocument
        m_PDoc.DocumentName = GetVarValue("Title")
        m_PDlg = New PrintPreviewDialog
        m_Font = New Font(FontName, FontSize, FontStyle.Regular, GraphicsUnit.Point)
        m_Brush = Brushes.Black
        m_Pen = Pens.Black
        m_NormalFont = New Font(m_Font, FontStyle.Regular)
        m_BoldFont = New Font(m_Font, FontStyle.Bold)

        m_TotColWidth = 0
        For i As Integer = 0 To m_Grid.ColumnCount - 1
            If m_Grid.Columns(i).Visible Then
                m_TotColWidth += m_Grid.Columns(i).Width
            End If
        Next

        Dim PSettings As New System.Drawing.Printing.PrinterSettings()
        HLines = True
        If Landscape Then
            PSettings.DefaultPageSettings.Landscape = True
        Else
            PSettings.DefaultPageSettings.Landscape = False
        End If
        m_PDoc.PrinterSettings = PSettings
        m_PDlg.Width = Screen.PrimaryScreen.WorkingArea.Width
        m_PDlg.Height = Screen.PrimaryScreen.WorkingArea.Height - 60
        m_PDlg.PrintPreviewControl.Zoom = 1

        m_PDlg.Document = m_PDoc

        ' GetHeaderObjs reads m_PDoc.DefaultPageSettings, which needs a printer, so any exception
        ' there is reported as a missing printer and nothing is printed.
        Try
            GetHeaderObjs()
        Catch ex As Exception
            MsgBox("Printer not installed / No Default Printer set.", MsgBoxStyle.Exclamation)
            Exit Sub
        End Try

        If ShowPreview Then
            m_PDlg.WindowState = FormWindowState.Maximized
            If PDFMode Then
                ' Showing the dialog and pumping messages lets the preview render the document,
                ' which runs the print handlers and their doPDF calls. The dialog is then closed,
                ' and the file is either mailed or opened.
                m_PDlg.Show()
                Application.DoEvents()
                m_PDlg.Close()

                If MsgBox("Do you want to send e-mail now ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Dim oExp As New CExport
                    oExp.SendMail(doPDF.Filename)
                    Exit Sub
                End If
                Process.Start(doPDF.Filename)
            Else
                m_PDlg.ShowDialog()
            End If
        Else
            ' Printer settings chosen in the dialog replace the document's settings; if the dialog
            ' is cancelled, nothing is printed.
            If AskPrintOptions Then
                Dim PDialog As New PrintDialog
                PDialog.Document = m_PDoc
                PDialog.UseEXDialog = True
                PDialog.AllowSelection = True
                PDialog.AllowSomePages = True
                If PDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                    m_PDoc.PrinterSettings = PDialog.PrinterSettings
                    m_PDoc.Print()
                End If
            Else
                m_PDoc.Print()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resetting the counters here means every run restarts at page 1 and row 0, including a print
    ''' started from a preview that has already rendered.
    ''' </summary>
    Private Sub m_PDoc_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles m_PDoc.BeginPrint
        If PDFMode Then
            doPDF.BeginPrint()
        End If
        m_PageNo = 1
        m_Row = 0
        RaiseEvent BeginPrint()
    End Sub

    Private Sub m_PDoc_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles m_PDoc.EndPrint
        If PDFMode Then
            doPDF.EndPrint()
        End If
        RaiseEvent EndPrint(m_PageNo)
    End Sub

    ''' <summary>
    ''' While rows remain, HasMorePages stays True and the document calls this handler again.
    ''' m_PageNo is advanced here, so "@!PageNo" shows the number of the page being drawn.
    ''' </summary>
    Private Sub m_PDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles m_PDoc.PrintPage
        If PDFMode Then
            doPDF.NewPage()
        End If
        m_G = e.Graphics
        PrintHeader()
        PrintDetails()
        PrintFooter()
        If m_Row < m_Grid.Rows.Count Then
            e.HasMorePages = True
            m_PageNo += 1
        Else
            e.HasMorePages = False
        End If
    End Sub

    ''' <summary>
    ''' Adds the title lines above the column headings and grows the header height by m_LineHeight +
    ''' 10 (26) for each line used. For example, with Title and LTitle2 set, the height goes 50 → 76
    ''' → 102 → 128, where the last step is the page-number line. LTitle1 shares a line with LTitle2
    ''' (left and right), and LTitle3 shares the page-number line, so neither adds height by itself.
    ''' </summary>
    Private Sub CheckHeaderVars()
        Dim FontTitle As New Font("Calibri", 14, FontStyle.Bold, GraphicsUnit.Point)
        Dim FontPreTit As New Font("Calibri", 12, FontStyle.Bold, GraphicsUnit.Point)
        Dim FontPost As New Font("Calibri", 12, FontStyle.Regular, GraphicsUnit.Point)
        Dim CY As Integer = 10

        Dim s As String = GetVarValue("Title")
        If Not String.IsNullOrEmpty(s) Then
            m_HeaderBand.Objects.AddText(s, 0, CY, m_RWidth, m_LineHeight, "C", FontTitle)
            m_HeaderBand.Height += m_LineHeight + 10
            CY += m_LineHeight + 10
        End If

        s = GetVarValue("LTitle1")
        If Not String.IsNullOrEmpty(s) Then
            m_HeaderBand.Objects.AddText(s, 0, CY, m_RWidth, "L", FontPreTit)
        End If
        s = GetVarValue("LTitle2")
        If Not String.IsNullOrEmpty(s) Then
            m_HeaderBand.Objects.AddText(s, 0, CY, m_RWidth, "R", FontPreTit)
            m_HeaderBand.Height += m_LineHeight + 10
            CY += m_LineHeight + 10
        End If
        s = GetVarValue("LTitle3")
        If Not String.IsNullOrEmpty(s) Then
            m_HeaderBand.Objects.AddText(s, 0, CY, m_RWidth, "L", FontPreTit)
        End If

        ' PrintText replaces this marker with the current page number at draw time, so one object
        ' serves every page.
        m_HeaderBand.Objects.AddText("@!PageNo", 0, CY + 2, m_RWidth, "R")

        m_HeaderBand.Height += m_LineHeight + 10
        CY += m_LineHeight + 10
    End Sub

    ''' <summary>
    ''' The grey strip is the bottom 2.5 line heights (40 units) of the header band, where
    ''' GetHeaderObjs placed the headings. It is filled before the band is drawn, so text and lines
    ''' land on top of it. Header objects with no font of their own are drawn bold.
    ''' </summary>
    Private Sub PrintHeader()
        Dim IH As Integer = CInt(m_LineHeight * 2.5)
        Dim CY As Integer = m_HeaderBand.Height - IH
        Dim SB As New SolidBrush(Color.LightGray)
        Dim tRec As New Rectangle(m_LeftMargin, CY, m_RWidth, IH)

        m_G.FillRectangle(SB, tRec)

        m_CurY = m_TopMargin

        m_Font = m_BoldFont
        PrintBand(m_HeaderBand, m_CurY)
        m_Font = m_NormalFont
        m_CurY = m_TopMargin + m_HeaderBand.Height
    End Sub

    ''' <summary>
    ''' The band height must be final before m_PageRows and m_PageMaxY are derived from it, which is
    ''' why CheckHeaderVars runs before those lines.
    ''' </summary>
    Private Sub GetHeaderObjs()
        m_HeaderBand.Objects.Clear()
        ' Each call starts from the band's first height, which CheckHeaderVars then grows.
        m_HeaderBand.Height = 50

        ' For example, a page 850 wide gives 850 - 10 - 30 = 810, or 760 in landscape.
        m_RWidth = m_PDoc.DefaultPageSettings.Bounds.Width - m_LeftMargin - m_RightMargin
        If Landscape Then
            m_RWidth -= 50
        End If
        CheckHeaderVars()

        m_RHeight = m_PDoc.DefaultPageSettings.Bounds.Height - m_TopMargin - m_BottomMargin
        ' For example, a page height of 1100 gives m_RHeight 1090. With a 76-unit header and a
        ' 50-unit footer, m_PageRows = 964 \ 22 = 43 and m_PageMaxY = 1090 - 50 - 16 - 3 = 1021.
        m_PageRows = (m_RHeight - m_HeaderBand.Height - m_FooterBand.Height) \ m_DetailBand.Height
        m_PageMaxY = CInt(m_RHeight - m_FooterBand.Height - m_LineHeight - m_PaddingY)

        Dim e As New BandEventArgs
        e.Band = m_HeaderBand

        ' Handlers may still change the band here, and the heading strip below is placed from the
        ' height they leave.
        RaiseEvent BandPrint(e)

        Dim tH As Integer = CInt(m_LineHeight * 2.5)
        Dim tCY As Integer = m_HeaderBand.Height - tH
        Dim tCX As Integer = 0

        ' Draws the top rule and left edge of the heading strip. Each visible column then gets a
        ' divider at its scaled right edge, clamped to m_RWidth so rounding cannot push the last
        ' divider past the printable width; widths 100, 200 and 100 with a total of 400 and
        ' m_RWidth 800 put dividers at 200, 600 and 800.
        m_HeaderBand.Objects.AddLine(0, tCY, m_RWidth, 0, 1)
        m_HeaderBand.Objects.AddLine(0, tCY, 0, tH, 1)
        tCX = 0
        For i As Integer = 0 To m_Grid.Columns.Count - 1
            If m_Grid.Columns(i).Visible Then
                tCX = CInt(tCX + m_Grid.Columns(i).Width * (m_RWidth / m_TotColWidth))
                If tCX > m_RWidth Then
                    tCX = m_RWidth
                End If
                m_HeaderBand.Objects.AddLine(tCX, tCY, 0, tH, 1)
            End If
        Next
        tCY = CInt(tCY + m_PaddingY)
        Dim tW As Integer
        tCX = 3
        For i As Integer = 0 To m_Grid.Columns.Count - 1
            If m_Grid.Columns(i).Visible Then
                ' Heading text starts 3 units right of each divider and is 6 units narrower than
                ' its column, leaving 3 units of padding on each side. A height of -1 tells
                ' PrintText to use m_LineHeight.
                tW = CInt(m_Grid.Columns(i).Width * (m_RWidth / m_TotColWidth) - 6)
                m_HeaderBand.Objects.AddText(m_Grid.Columns(i).HeaderText, tCX, tCY, tW, -1, "C", Nothing)
                tCX += tW + 6
            End If
        Next
        tCY = m_HeaderBand.Height - 1
        m_HeaderBand.Objects.AddLine(0, tCY, m_RWidth, 0, 1)
    End Sub

    ''' <summary>
    ''' Draws row m_Row at m_CurY and moves m_CurY down by the row's height. RCount is the number of
    ''' rows already printed on this page. A first-cell Tag starting with "|" holds commands
    ''' separated by "|", each picked by its first two characters: VV sets a variable, NP ends the
    ''' page after this row unless it is grid row 0, IN raises AddIndex, and DP leaves without
    ''' drawing the row.
    ''' </summary>
    Private Sub PrintRow(ByRef RCount As Integer)
        If m_Row <= m_Grid.Rows.Count - 1 Then
            Dim tR As DataGridViewRow = m_Grid.Rows(m_Row)
            Dim tCX, tCY As Integer
            Dim tW, tCHt As Integer
            Dim tAlign As String
            Dim tValue As String
            Dim tFont As Font

            Dim tag As String
            Try
                tag = CStr(tR.Cells(0).Tag)
            Catch ex As Exception
                tag = ""
            End Try

            If Not String.IsNullOrEmpty(tag) AndAlso tag.StartsWith("|") Then
                Dim tA() As String = tag.Split("|"c)
                For Each tag In tA
                    If Not String.IsNullOrEmpty(tag) Then
                        Select Case tag.Substring(0, 2)
                            Case "VV"
                                Dim varA() As String = tag.Split("!"c)
                                ' For example, "|VV!Region!North" sets m_Vars("Region") to
                                ' "North", which any later "@!Region" text then shows.
                                m_Vars(varA(1)) = varA(2)
                            Case "NP"
                                If m_Row > 0 Then
                                    m_StartNewPage = True
                                End If
                            Case "IN"
                                RaiseEvent AddIndex(m_Row, m_PageNo)
                            Case "DP"
                                Exit Sub
                        End Select
                    End If
                Next
            End If

            tR = Nothing

            ' The row's back colour fills the full printable width before the cells are drawn, so
            ' text and lines appear on top of it.
            If m_Grid.Rows(m_Row).HasDefaultCellStyle AndAlso m_Grid.Rows(m_Row).DefaultCellStyle.BackColor <> Color.Empty Then
                Dim SB As New SolidBrush(m_Grid.Rows(m_Row).DefaultCellStyle.BackColor)
                Dim tRec As New Rectangle(m_LeftMargin, m_CurY, m_RWidth, m_DetailBand.Height)

                m_G.FillRectangle(SB, tRec)
            End If

            ' The detail band is reused for every row. Clearing it and resetting GrownHt lets
            ' PrintText record this row's tallest text from scratch.
            m_DetailBand.Objects.Clear()
            m_DetailBand.GrownHt = 0

            Dim e As New BandEventArgs
            e.Band = m_DetailBand
            RaiseEvent BandPrint(e)
            tCY = CInt(m_PaddingY)
            tCX = 3
            For i As Integer = 0 To m_Grid.Columns.Count - 1
                If m_Grid.Columns(i).Visible Then
                    ' Right alignments map to "R", middle and bottom centre map to "C", and
                    ' everything else, including TopCenter, maps to "L".
                    Select Case m_Grid.Columns(i).DefaultCellStyle.Alignment
                        Case DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.BottomRight, DataGridViewContentAlignment.TopRight
                            tAlign = "R"
                        Case DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.BottomCenter
                            tAlign = "C"
                        Case Else
                            tAlign = "L"
                    End Select
                    tW = CInt(m_Grid.Columns(i).Width * (m_RWidth / m_TotColWidth) - 6)

                    If IsDBNull(m_Grid.Rows(m_Row).Cells(i).Value) Then
                        tValue = ""
                    Else
                        tValue = CStr(m_Grid.Rows(m_Row).Cells(i).Value)
                    End If
                    tFont = Nothing
                    ' A styled cell gets its own background across its scaled column width. On the
                    ' last row of the page or grid the fill is band height + padding + 7 tall; on
                    ' other rows it is one unit short of the band height. A Nothing font lets
                    ' PrintText fall back to m_Font.
                    If m_Grid.Rows(m_Row).Cells(i).HasStyle Then
                        Dim SB As New SolidBrush(m_Grid.Rows(m_Row).Cells(i).Style.BackColor)
                        Dim tRec As Rectangle
                        If RCount = m_PageRows Or m_Row = m_Grid.RowCount - 1 Then
                            tRec = New Rectangle(m_LeftMargin + tCX - 3, m_CurY, tW + 6, CInt(m_DetailBand.Height + m_PaddingY + 7))
                        Else
                            tRec = New Rectangle(m_LeftMargin + tCX - 3, m_CurY, tW + 6, m_DetailBand.Height - 1)
                        End If

                        m_G.FillRectangle(SB, tRec)

                        If m_Grid.Rows(m_Row).Cells(i).Style.Font Is Nothing Then
                            ' A style that sets only colours keeps the row's font.
                        ElseIf m_Grid.Rows(m_Row).Cells(i).Style.Font.Bold Then
                            tFont = m_BoldFont
                        Else
                            tFont = m_NormalFont
                        End If
                    End If

                    m_DetailBand.Objects.AddText(tValue, tCX, tCY, tW, tAlign, tFont)
                    tCX += tW + 6
                End If
            Next

            ' When CheckTotalCol is set, the second-to-last grid row and any row whose
            ' CheckTotalCol text contains "Total" get a solid rule below. Total rows are also
            ' drawn bold and get a rule one unit above their top.
            Dim FT As Boolean = False
            If CheckTotalCol >= 0 AndAlso m_Row = m_Grid.RowCount - 2 Then
                FT = True
            End If

            ' m_Font is chosen after the cells are added but before PrintBand, so it applies to
            ' every cell that has no style font of its own.
            m_Font = m_NormalFont
            If CheckTotalCol >= 0 Then
                If m_Grid.Rows(m_Row).Cells(CheckTotalCol).Value IsNot Nothing AndAlso m_Grid.Rows(m_Row).Cells(CheckTotalCol).Value.ToString.Contains("Total") Then
                    m_Font = m_BoldFont
                    FT = True
                    m_DetailBand.Objects.AddLine(0, -1, m_RWidth, 0, 1)
                End If
            End If
            If m_Grid.Rows(m_Row).DefaultCellStyle.Font IsNot Nothing Then
                If m_Grid.Rows(m_Row).DefaultCellStyle.Font.Bold Then
                    m_Font = m_BoldFont
                End If
            End If

            PrintBand(m_DetailBand, m_CurY)

            ' The row takes the band height unless wrapped text grew it. For example, a cell
            ' measuring 32 high sets GrownHt to 35, so the dividers and m_CurY use 35 instead of
            ' 22.
            tCHt = m_DetailBand.Height
            If m_DetailBand.GrownHt > 0 And m_DetailBand.GrownHt > tCHt Then
                tCHt = m_DetailBand.GrownHt
            End If
            tCX = 0
            PrintLine(tCX, 0, 0, tCHt, m_CurY)
            For i As Integer = 0 To m_Grid.Columns.Count - 1
                If m_Grid.Columns(i).Visible Then
                    tCX = CInt(tCX + m_Grid.Columns(i).Width * (m_RWidth / m_TotColWidth))
                    If tCX > m_RWidth Then
                        tCX = m_RWidth
                    End If
                    PrintLine(tCX, 0, 0, tCHt, m_CurY)
                End If
            Next
            m_CurY += tCHt

            If m_CurY > m_PageMaxY Then
                m_StartNewPage = True
            End If
            ' A solid rule closes the page, the grid or a total row. Otherwise, when HLines is on,
            ' the separator is drawn one unit higher.
            If RCount >= m_PageRows Or m_Row = m_Grid.RowCount - 1 Or FT Or m_StartNewPage Then
                PrintLine(0, 0, m_RWidth, 0, m_CurY)
            Else
                If HLines Then
                    PrintLine(0, -1, m_RWidth, 0, m_CurY)
                End If
            End If
        End If
    End Sub

    Private Sub PrintFooter()
    End Sub

    ''' <summary>
    ''' RCount restarts at 0 on every page, and the loop continues while RCount &lt;= m_PageRows, so
    ''' a page holds up to m_PageRows + 1 rows, or fewer when m_PageMaxY or an NP command ends it
    ''' first. m_Row advances even for rows PrintRow skipped.
    ''' </summary>
    Private Sub PrintDetails()
        Dim RCount As Integer

        Do
            PrintRow(RCount)
            m_Row += 1
            RCount += 1
            If m_StartNewPage Then
                m_StartNewPage = False
                Exit Do
            End If
        Loop While RCount <= m_PageRows AndAlso m_Row < m_Grid.RowCount
    End Sub

    ''' <summary>
    ''' Uses the object's own font or the current m_Font, turns Align into a StringFormat, and
    ''' replaces "@!PageNo" or "@!name" with the page number or a variable value. A height of -1
    ''' means one line height, and a width of -1 draws unbounded from a point instead of inside a
    ''' rectangle.
    ''' </summary>
    Private Sub PrintText(ByVal o As CRepObject, ByVal StartY As Integer, ByVal Band As CRepBand)
        Dim f As New StringFormat
        Dim tw, th As Integer
        Dim data As String
        Dim tF As Font

        If o.Font Is Nothing Then
            tF = m_Font
        Else
            tF = o.Font
        End If

        If o.Align = "C" Then
            f.Alignment = StringAlignment.Center
        ElseIf o.Align = "R" Then
            f.Alignment = StringAlignment.Far
        Else
            f.Alignment = StringAlignment.Near
        End If

        f.LineAlignment = StringAlignment.Near
        tw = o.Width
        th = o.Height
        If th = -1 Then
            th = m_LineHeight
        End If
        data = o.Text
        If Not String.IsNullOrEmpty(data) Then
            If data.StartsWith("@!") Then
                If data = "@!PageNo" Then
                    data = "Page # " & CStr(m_PageNo)
                Else
                    data = GetVarValue(data.Substring(2))
                End If
            End If
        End If

        ' Measuring against width tw wraps the text, and a taller result enlarges the box. The
        ' band's GrownHt keeps the largest height plus padding; for example, a 16 box whose text
        ' measures 30 becomes 30 tall and sets GrownHt to 33.
        If tw <> 0 Then
            Dim sF As SizeF = m_G.MeasureString(data, tF, tw)
            If sF.Height > th Then
                th = CInt(sF.Height)
            End If
        End If
        If Band.GrownHt < th And th > 0 Then
            Band.GrownHt = CInt(th + m_PaddingY)
        End If
        If PDFMode Then
            doPDF.AddText(data, tF, f, m_LeftMargin + o.X, StartY + o.Y, tw, th)
        Else
            If tw = -1 Then
                m_G.DrawString(data, tF, m_Brush, m_LeftMargin + o.X, StartY + o.Y, f)
            Else
                Dim tR As New RectangleF(m_LeftMargin + o.X, StartY + o.Y, tw, th)
                ' Mono's printer Graphics (not its preview) places text in points, not in the
                ' hundredths of an inch of its lines, and clips it at the wrong place: the scale puts
                ' the text where the Preview has it, at the Preview's size.
                Dim MonoPrint As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing AndAlso Not m_PDoc.PrintController.IsPreview
                If MonoPrint Then m_G.ScaleTransform(0.72F, 0.72F) : f.FormatFlags = StringFormatFlags.NoClip
                m_G.DrawString(data, tF, m_Brush, tR, f)
                If MonoPrint Then m_G.ResetTransform()
            End If
        End If
    End Sub

    Private Sub PrintLine(ByVal o As CRepObject, ByVal StartY As Integer)
        PrintLine(o.X, o.Y, o.Width, o.Height, StartY)
    End Sub

    ''' <summary>
    ''' X and Y are offsets from the left margin and StartY, while Width and Height are extents: a
    ''' Height of 0 gives a horizontal line and a Width of 0 a vertical one. In PDF mode, nonzero
    ''' extents in both directions produce a box; on Graphics, a single line is drawn from (X,Y) to
    ''' (X+Width, Y+Height).
    ''' </summary>
    Private Sub PrintLine(ByVal X As Integer, ByVal Y As Integer, ByVal Width As Integer, ByVal Height As Integer, Optional ByVal StartY As Integer = 0)
        If PDFMode Then
            If Height = 0 Then
                doPDF.AddHLine(m_LeftMargin + X, StartY + Y, Width)
            ElseIf Width = 0 Then
                doPDF.AddVLine(m_LeftMargin + X, StartY + Y, Height)
            Else
                doPDF.AddBox(m_LeftMargin + X, StartY + Y, Width, Height)
            End If
        Else
            m_G.DrawLine(m_Pen, m_LeftMargin + X, StartY + Y, m_LeftMargin + X + Width, StartY + Y + Height)
        End If
    End Sub

    Private Sub m_PDlg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles m_PDlg.KeyDown
        If e.KeyCode = Keys.Escape Then
            m_PDlg.Close()
        End If
    End Sub

    ''' <summary>
    ''' GetHeaderObjs clears the header objects on every PrintGrid call and PrintRow clears the
    ''' detail objects before every row, so objects added through these properties are kept only if
    ''' added during BandPrint.
    ''' </summary>
    Public ReadOnly Property HeaderBand() As CRepBand
        Get
            Return m_HeaderBand
        End Get
    End Property

    Public ReadOnly Property DetailBand() As CRepBand
        Get
            Return m_DetailBand
        End Get
    End Property

    Public ReadOnly Property FooterBand() As CRepBand
        Get
            Return m_FooterBand
        End Get
    End Property

    ''' <summary>
    ''' Objects are drawn in list order, so later objects are painted over earlier ones.
    ''' </summary>
    Private Sub PrintBand(ByVal Band As CRepBand, ByVal StartY As Integer)
        For Each co As CRepObject In Band.Objects
            If co.Type = CRepObject.repObjectType.Line Then
                PrintLine(co, StartY)
            Else
                PrintText(co, StartY, Band)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Callers fill these values before PrintGrid; "Title" also becomes the document name.
    ''' </summary>
    Public ReadOnly Property Vars() As Dictionary(Of String, String)
        Get
            Return m_Vars
        End Get
    End Property

    ''' <summary>
    ''' A missing key returns "", which makes CheckHeaderVars skip that line and makes "@!name" text
    ''' print as empty.
    ''' </summary>
    Private Function GetVarValue(ByVal sKey As String) As String
        If m_Vars.ContainsKey(sKey) Then
            Return m_Vars(sKey)
        End If
        Return ""
    End Function

#Region " IDisposable Support "
    ' To detect redundant calls

    Private disposedValue As Boolean = False

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Only drops references; disposedValue makes any later call do nothing further.
        If Not Me.disposedValue Then
            If disposing Then
                m_HeaderBand = Nothing
                m_FooterBand = Nothing
                m_DetailBand = Nothing
                m_Vars = Nothing
                m_Grid = Nothing
                m_G = Nothing
                m_PDoc = Nothing
                m_PDlg = Nothing
                m_Pen = Nothing
                m_Font = Nothing
                m_Brush = Nothing
                m_NormalFont = Nothing
                m_BoldFont = Nothing
            End If
        End If
        disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
