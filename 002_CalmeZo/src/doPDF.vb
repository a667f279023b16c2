' Writes one PDF file into a Tmp\Pdf folder under the startup path by turning drawing calls given
' in screen pixels into iTextSharp drawing on A4 pages. BeginPrint must run first: it clears older
' PDFs, opens a randomly named file, document and writer, and records the page height used to flip
' y from top-down to PDF's bottom-up axis. AddText, AddLine, AddBox and the line helpers draw
' straight onto the writer's content, NewPage starts another page, and EndPrint closes document,
' writer and stream. Fonts come from a per-instance BaseFont cache backed by a shared map of
' registry font names to files.
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Public Class doPDF
    Public Filename As String
    Dim m_PDFFS As System.IO.FileStream
    Dim m_PDFDoc As iTextSharp.text.Document
    Dim m_PDFW As iTextSharp.text.pdf.PdfWriter
    ''' <summary>
    ''' A4 height in points (842); each drawing call subtracts a converted y from it so pixel rows
    ''' counted from the top land correctly.
    ''' </summary>
    Dim m_PageHeight As Integer
    ''' <summary>
    ''' Cache keyed by family plus style suffix, such as "Name:B", filled by GetBaseFont and
    ''' recreated on every BeginPrint.
    ''' </summary>
    Dim base_font_list As Dictionary(Of String, BaseFont)
    Dim mFontFolder As String
    'All the font files installed in the the system are listed in the registery
    Private Shared font_file_list As Dictionary(Of String, String)
    'Adjusment in the Co-ord
    Const AdjY As Integer = 10
    Const AdjTextHt As Integer = 10
    ''' <summary>
    ''' Moves horizontal and vertical lines up by 5 pixels before conversion.
    ''' </summary>
    Const AdjOtherHt As Integer = -5

    Public Sub BeginPrint()
        'Find Font Folder
        mFontFolder = Environment.GetEnvironmentVariable("SystemRoot") & "\Fonts"
        ' Registering the fonts folder lets FontFactory.GetFont find a family by name in AddText's
        ' fallback.
        FontFactory.RegisterDirectory(mFontFolder)
        base_font_list = New Dictionary(Of String, BaseFont)

        Dim f As System.IO.FileInfo
        Dim dr As String = Application.StartupPath & "\" & "Tmp\Pdf"
        'Delete all PDF in request directory

        ' to remove temp folder,, may create problem due to active handle to removing file
        ' after a print
        If Not My.Computer.FileSystem.DirectoryExists(dr) Then
            My.Computer.FileSystem.CreateDirectory(dr)
        End If
        ' A deletion that fails, for example on a file still open elsewhere, is ignored so a new
        ' print can still start.
        For Each f In My.Computer.FileSystem.GetDirectoryInfo(dr).GetFiles
            If f.Extension = ".pdf" Then
                Try
                    f.Delete()
                Catch ex As Exception

                End Try
            End If
        Next


        Filename = dr & "\" & System.IO.Path.GetRandomFileName & ".pdf"
        Me.Filename = Filename
        ' FileShare.None locks the file until EndPrint closes the stream.
        m_PDFFS = New System.IO.FileStream(Filename, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
        m_PDFDoc = New iTextSharp.text.Document(iTextSharp.text.PageSize.A4)
        m_PDFW = iTextSharp.text.pdf.PdfWriter.GetInstance(m_PDFDoc, m_PDFFS)
        ' The document must be open before DirectContent is drawn on.
        m_PDFDoc.Open()

        m_PageHeight = PageSize.A4.Height
    End Sub

    Public Sub AddText(ByVal [Text] As String, ByVal Font As System.Drawing.Font, ByVal Format As System.Drawing.StringFormat, _
                       ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)

        Try

            Dim FontType As Integer
            Dim Paragraph As iTextSharp.text.Paragraph
            Dim cb As iTextSharp.text.pdf.PdfContentByte = m_PDFW.DirectContent
            Dim TextCol As New iTextSharp.text.pdf.ColumnText(cb)
            Dim FontAsl As Integer

            'Font styel: =1 Bold,2 italic,3 Both
            If Font.Bold And Font.Italic Then
                FontType = iTextSharp.text.Font.BOLDITALIC
            ElseIf Font.Bold Then
                FontType = iTextSharp.text.Font.BOLD
            ElseIf Font.Italic Then
                FontType = iTextSharp.text.Font.ITALIC
            End If

            Select Case Format.Alignment
                Case StringAlignment.Near
                    FontAsl = iTextSharp.text.Element.ALIGN_LEFT
                Case StringAlignment.Far
                    FontAsl = iTextSharp.text.Element.ALIGN_RIGHT
                Case StringAlignment.Center
                    FontAsl = iTextSharp.text.Element.ALIGN_CENTER
            End Select


            Dim DocFont As iTextSharp.text.pdf.BaseFont
            Dim pdfFont As iTextSharp.text.Font

            ' GetBaseFont throws when the registry has no file for the family and style; the font
            ' is then looked up by family name among registered fonts.
            Try
                DocFont = CType(GetBaseFont(Font), BaseFont)
                pdfFont = New iTextSharp.text.Font(DocFont, Font.Size, FontType)
            Catch ex As Exception
                ' Use default font if custom is not found
                pdfFont = FontFactory.GetFont(Font.FontFamily.Name, Font.Size, FontType)
            End Try

            Paragraph = New iTextSharp.text.Paragraph([Text], pdfFont)
            Paragraph.Alignment = FontAsl

            ' Example: x=100, y=200, w=80, h=20 gives left 75, right 135, top 842-(150+10)=682 and
            ' bottom 842-(165+10+10)=657. The column is 25 points high, 10 more than the 15-point
            ' box, with the extra below it.
            TextCol.SetSimpleColumn(PixelToPointX(x), m_PageHeight - (PixelToPointY(y + h) + AdjY), PixelToPointX(x + w), m_PageHeight - (PixelToPointY(y)))
            TextCol.Leading = 0

            TextCol.Alignment = iTextSharp.text.Element.ALIGN_MIDDLE
            TextCol.AddElement(Paragraph)
            TextCol.Go()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' h=0 puts both ends at the same y, so the line is horizontal.
    ''' </summary>
    Public Sub AddHLine(ByVal x As Integer, ByVal y As Integer, ByVal w As Integer)
        AddLine(x, y + AdjOtherHt, w, 0)
    End Sub

    Public Sub AddVLine(ByVal x As Integer, ByVal y As Integer, ByVal h As Integer)
        AddLine(x, y + AdjOtherHt, 0, h)
    End Sub

    ''' <summary>
    ''' Draws from (x, y+h) to (x+w, y), bottom-left to top-right after the y flip. Either w or h is
    ''' 0 for the straight lines.
    ''' </summary>
    Public Sub AddLine(ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
        Try
            Dim cb As iTextSharp.text.pdf.PdfContentByte = m_PDFW.DirectContent
            cb.MoveTo(PixelToPointX(x), m_PageHeight - PixelToPointY(y + h))
            cb.LineTo(PixelToPointX(x + w), m_PageHeight - PixelToPointY(y))

            cb.Stroke()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Untyped parameters are Object and convert to Single when passed on. Rectangle takes the
    ''' lower-left corner. Width and height use PixelToPoint so they get no AdjY offset.
    ''' </summary>
    Public Sub AddBox(ByVal x, ByVal y, ByVal w, ByVal h)
        Try
            Dim cb As iTextSharp.text.pdf.PdfContentByte = m_PDFW.DirectContent

            cb.Rectangle(PixelToPointX(x), m_PageHeight - PixelToPointY(y + h), PixelToPoint(w), PixelToPoint(h))
            cb.Stroke()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 0.75 is 72 points per inch over 96 pixels per inch; 100 pixels become 75 points.
    ''' </summary>
    Public Function PixelToPoint(ByVal v As Single) As Single
        Return CType(v * 0.75, Single)
    End Function

    Public Function PixelToPointX(ByVal v As Single) As Single
        Return CType(v * 0.75, Single)
    End Function

    ''' <summary>
    ''' Adds AdjY after scaling, so y=100 becomes 85 points, putting every shape 10 points lower on
    ''' the page.
    ''' </summary>
    Public Function PixelToPointY(ByVal v As Single) As Single
        Return CType(v * 0.75 + AdjY, Single)
    End Function

    Public Sub EndPrint()
        m_PDFDoc.Close()
        m_PDFW.Close()
        m_PDFFS.Close()
    End Sub

    Public Sub NewPage()
        m_PDFDoc.NewPage()
    End Sub

    'Load True Type Font to the PDF file
    Private Function GetBaseFont(ByVal Font As System.Drawing.Font)
        ' The cache key and the registry search name both follow the style. Any style with other
        ' flags, such as Bold with Underline, falls to Case Else and is treated as regular.
        Dim font_id As String

        Dim font_family As String = Font.FontFamily.Name
        Dim font_family_search As String = font_family
        Select Case Font.Style
            Case FontStyle.Regular
                font_id = font_family & ":R"
            Case FontStyle.Bold
                font_id = font_family & ":B"
                font_family_search += " Bold"
            Case FontStyle.Italic
                font_id = font_family & ":I"
                font_family_search += " Italic"
            Case FontStyle.Bold Or FontStyle.Italic
                font_id = font_family & ":BI"
                font_family_search += " Bold Italic"
            Case Else
                font_id = font_family & ":R"
        End Select

        If base_font_list.ContainsKey(font_id) Then
            Return base_font_list(font_id)
        End If

        Dim font_filename As String = GetFontFilename(font_family_search)
        ' Identity-H with embedding true writes Unicode text and embeds the font. Path.Combine
        ' returns the registry value unchanged when it is already an absolute path.
        Dim base_font As BaseFont = BaseFont.CreateFont(IO.Path.Combine(mFontFolder, font_filename), "Identity-H", True)

        base_font_list.Add(font_id, base_font)
        Return base_font
    End Function

    Public Shared Function GetFontFilename(ByVal full_font_name As String) As String
        ' Built once per process on first use and shared by all instances.
        If font_file_list Is Nothing Then
            font_file_list = New Dictionary(Of String, String)
            Dim root_key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine _
                .OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion\Fonts")

            Dim font_filename As String
            Dim bracket_index As Int32
            For Each font_name As String In root_key.GetValueNames()
                font_filename = CStr(root_key.GetValue(font_name, ""))
                ' Registry names such as "Sample Bold (TrueType)" lose the space and bracketed
                ' suffix, giving "Sample Bold".
                If font_name.EndsWith(")") Then
                    bracket_index = font_name.LastIndexOf("(")
                    font_name = font_name.Substring(0, bracket_index - 1)
                End If

                If Not String.IsNullOrEmpty(font_filename) Then
                    ' A later entry with the same trimmed name replaces an earlier one.
                    font_file_list(font_name) = font_filename
                End If
            Next
            root_key.Close()
        End If

        ' An absent name raises KeyNotFoundException, which reaches AddText's font fallback.
        Return font_file_list(full_font_name)
    End Function

End Class
