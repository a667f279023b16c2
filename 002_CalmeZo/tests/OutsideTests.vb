Imports System.IO
Imports System.Text

''' <summary>
''' The jobs that end outside the program: printing (CUPS with its PDF printer), the print preview,
''' the backup (gbak and CEncrypt), and the web-portal stand-in (schedule, activation, migration).
''' </summary>
<Collection("db")>
Public Class OutsideTests
    <Fact>
    Public Sub PrintOfAReportWritesAPdf()
        TestDb.Start()
        Dim Name As String = "PRINT " & NewID()
        FormsTests.Voucher(FormsTests.NewParty(Name), #4/1/2024#, 1234.5, "PRINT")
        Dim dir As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim since As Date = Now.AddSeconds(-1)
        Dim f As New fPartyBalances With {.TypeID = eTypes.Party, .MdiParent = MasterTests.Main()}
        f.Show()
        Dim seen As List(Of String) = Answered(Sub() f.uba1("Print").PerformClick())
        f.Close()
        Assert.Single(seen)
        Dim pdf As String = Nothing
        For i As Integer = 1 To 60
            If Directory.Exists(dir) Then pdf = Directory.GetFiles(dir, "*.pdf").FirstOrDefault(Function(x) File.GetLastWriteTime(x) >= since)
            If pdf IsNot Nothing Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Assert.NotNull(pdf)
        Threading.Thread.Sleep(500)
        Dim p As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' The party's row: its name, then its balance in the next column.
        Assert.Matches(Name & " +" & FmtBal(1234.5), p.StandardOutput.ReadToEnd())
    End Sub

    <Fact>
    Public Sub MailWithAnAttachmentAndNoTextIsSent()
        Dim file As String = Path.GetTempFileName(), Subject As String = "Backup " & Guid.NewGuid().ToString()
        IO.File.WriteAllText(file, "the backup")
        Dim cm As New CEMailCDO With {.NoMsg = True, .EMailTo = "book@example.com", .Subject = Subject, .AttachmentFile = file}
        Assert.True(cm.SendMail())
        Dim folder As String = Configuration.ConfigurationManager.AppSettings("MailPickupFolder")
        Dim eml As String = Directory.GetFiles(folder, "*.eml").Select(Function(x) IO.File.ReadAllText(x)).Single(Function(x) x.Contains(Subject))
        Assert.Contains(Convert.ToBase64String(Encoding.ASCII.GetBytes("the backup")), eml)
    End Sub

    <Fact>
    Public Sub ExportToExcelWritesTheCellsOfTheReport()
        Dim f As fSchedule = OpenSchedule()
        Dim ex As New CExport With {.Title = "Schedule"}
        ex.Grid = f.Grid
        Dim Cell As String = CStr(f.Grid.Rows(1).Cells(0).Value)
        Dim since As Date = Now.AddSeconds(-1)
        ' Not e-mailed: the workbook is left to the user, which the stand-in saves as BookN.xls.
        Using Answering(Sub(d) d.Close())
            ex.ExportToExcel()
        End Using
        f.Close()
        Dim xls As String = Directory.GetFiles(Path.GetTempPath(), "Book*.xls").Single(Function(x) File.GetLastWriteTime(x) >= since)
        Assert.Contains(Cell, File.ReadAllText(xls))
    End Sub

    <Fact>
    Public Sub PreviewOfAReportOpensItsWindow()
        Dim f As fSchedule = OpenSchedule()
        Dim seen As List(Of String) = Answered(Sub() f.uba1("Preview").PerformClick())
        f.Close()
        Assert.Equal({"PrintPreviewDialog"}, seen)
    End Sub

    <Fact>
    Public Sub PreviewOfAGridKeepsItsLastRow()
        Dim g As New DataGridView With {.ColumnCount = 1, .AllowUserToAddRows = False}
        g.Rows.Add(3)
        ' The second row ends its page, so the third is alone on page 2; its cell has a colour and
        ' no font of its own.
        g.Rows(1).Cells(0).Tag = "|NP"
        g.Rows(2).Cells(0).Style.BackColor = Drawing.Color.Pink
        Dim Pages As New List(Of Integer)
        Using p As New CPrintGrid
            AddHandler p.EndPrint, Sub(n) Pages.Add(n)
            Answered(Sub() p.PrintGrid(g, True))
        End Using
        Assert.NotEmpty(Pages)
        Assert.All(Pages, Sub(n) Assert.Equal(2, n))
    End Sub

    <Fact>
    Public Sub EMailOfAReportSendsItsCellsAsText()
        TestDb.Start()
        Dim Subject As String = "Cup " & Guid.NewGuid().ToString()
        Dim g As New DataGridView With {.ColumnCount = 1, .AllowUserToAddRows = False}
        g.Rows.Add("A & B <C>")
        Dim ex As New CExportEmail With {.Title = "CUP R&D", .Subject = Subject, .Grid = g}
        Using Answering(Sub(d)
                            If TypeOf d Is fInputEMail Then
                                CType(d, fInputEMail).txtEMail.Text = "book@example.com"
                                CType(d, fInputEMail).uba1("Ok").PerformClick()
                            Else
                                d.DialogResult = DialogResult.OK
                            End If
                        End Sub)
            ex.EMail()
        End Using
        Dim folder As String = Configuration.ConfigurationManager.AppSettings("MailPickupFolder")
        Dim eml As String = Directory.GetFiles(folder, "*.eml").Select(Function(x) IO.File.ReadAllText(x)).Single(Function(x) x.Contains(Subject))
        ' The HTML is the attachment's base64 block, after its headers.
        Dim Part As String = eml.Substring(eml.IndexOf("content-disposition: attachment", StringComparison.OrdinalIgnoreCase))
        Part = Part.Substring(Part.IndexOf(vbCrLf & vbCrLf) + 4)
        Dim Html As String = Encoding.UTF8.GetString(Convert.FromBase64String(Part.Substring(0, Part.IndexOf(vbCrLf & vbCrLf)).Replace(vbCrLf, "")))
        Assert.Contains("<P><B>CUP R&amp;D</B></P>", Html)
        Assert.Contains("<TD>A &amp; B &lt;C&gt;</TD>", Html)
    End Sub

    <Fact>
    Public Sub BackupGivesItsEncryptedFile()
        TestDb.Start()
        ' With one party or none CBackup backs nothing up, so the test adds a second one.
        Dim id As Integer = GetUniqueID(mMain.Conn, Nothing, "UniqueID")
        Party("INSERT INTO PARTYMASTER (PARTYID, PARTY, GROUPID) VALUES (@id, 'BACKUP TEST', 101)", id)
        Dim b As New CBackup With {.ShowWait = False}
        b.AutoBackup(True, 0)
        Party("DELETE FROM PARTYMASTER WHERE PARTYID=@id", id)
        Assert.True(b.BackupComplete)

        ' A gbak file names its database in plain text; the encrypted one does not, and the
        ' program's CEncrypt gives the gbak file back.
        Dim dbFile As String = Path.Combine(mMain.DBPath, "DBCBM.fdb")
        Dim copy As String = Path.GetTempFileName()
        File.Copy(b.BackupFile, copy, True)
        Assert.DoesNotContain(dbFile, Encoding.ASCII.GetString(File.ReadAllBytes(copy)))
        Assert.True(New CEncrypt().DecryptFile(copy, "DBCBM.FDB"))
        Assert.Contains(dbFile, Encoding.ASCII.GetString(File.ReadAllBytes(copy)))
        File.Delete(copy)
    End Sub

    <Fact>
    Public Sub ScheduleShowsTheStandInSchedule()
        Dim first As String = File.ReadAllLines(Path.Combine(PortalServer.Folder, "data/schedule.txt")).First(Function(s) Not s.StartsWith("#")).Split("~"c)(2)
        Dim f As fSchedule = OpenSchedule()
        Dim matches As List(Of String) = f.Grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToList
        f.Close()
        Assert.Contains(first, matches)
    End Sub

    <Fact>
    Public Sub ActivationWithAnyKeyIsRefused()
        TestDb.Start()
        PortalServer.Start()
        mMain.mRegInfo.ScratchKey = "12345678"
        Dim ok As Boolean = True
        Dim seen As List(Of String) = Answered(Sub() ok = mMain.mRegInfo.CheckScratchKey())
        Assert.False(ok)
        Assert.Equal({"Registration failed - scratch key not accepted"}, seen)
        Assert.False(mMain.mRegInfo.RegOK)
        Assert.True(mMain.mRegInfo.Demo)
    End Sub

    <Fact>
    Public Sub MigrationSendsTheTablesToTheStandIn()
        TestDb.Start()
        PortalServer.Start()
        Dim before As Integer = PortalServer.MigratedLines().Length
        Dim seen As List(Of String) = Answered(Sub() Call New CMigrate().Start())
        Assert.Equal({"Done"}, seen)
        Dim sent As List(Of String) = PortalServer.MigratedLines().Skip(before).ToList
        Assert.Contains(sent, Function(s) s.Contains("""tblname"":""GroupMaster"""))
        Assert.Contains(sent, Function(s) s.Contains("""tblname"":""PartyMaster"""))
    End Sub

    ''' <summary>
    ''' The schedule report, filled from the portal stand-in.
    ''' </summary>
    Private Function OpenSchedule() As fSchedule
        TestDb.Start()
        PortalServer.Start()
        Dim f As New fSchedule With {.MdiParent = MasterTests.Main()}
        f.Show()
        For i As Integer = 1 To 50
            Application.DoEvents()
            If f.Grid.Rows.Count > 0 Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Return f
    End Function

    Private Sub Party(ByVal Sql As String, ByVal ID As Integer)
        Using cmd As New FbCommand(Sql, mMain.Conn)
            cmd.Parameters.AddWithValue("@id", ID)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Runs Action while each modal window it opens is answered, after a second (so that a preview
    ''' is drawn first), with its default button, or closed when it has none; returns what they
    ''' were: a message box's text, or the window's type.
    ''' </summary>
    Private Function Answered(ByVal Action As Action) As List(Of String)
        Dim seen As New List(Of String)
        Dim ticks As New Dictionary(Of Form, Integer)
        Using Answering(Sub(d)
                                        ticks(d) = If(ticks.ContainsKey(d), ticks(d), 0) + 1
                                        If ticks(d) <> 10 Then Exit Sub
                                        Dim text As Reflection.FieldInfo = d.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                        seen.Add(If(text Is Nothing, d.GetType.Name, CStr(text.GetValue(d))))
                                        If d.AcceptButton Is Nothing Then d.Close() Else d.AcceptButton.PerformClick()
                                    End Sub)
            Action()
        End Using
        Return seen
    End Function
End Class
