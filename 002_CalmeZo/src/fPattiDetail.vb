''' <summary>
''' Shows, for one party and one or more matches, a grid of the patti amounts and transferred
''' commissions that other parties owe to that party, and lets the user print, preview or export it.
''' When the form is shown, a match is picked if MatchID is not set; then MakeGrids builds the
''' eleven columns and RefreshGrid fills them. RefreshGrid writes one block per match: a header row,
''' then patti rows, then two groups of commission-transfer rows, then a total row. Double-clicking
''' a party row uses the nearest header row above it to find the match, and opens bet details for
''' that party and match.
''' </summary>
Public Class fPattiDetail
    Inherits System.Windows.Forms.Form

#Region " Public Vars "
    ''' <summary>
    ''' Created in Form_Load from the form's caption and the form itself.
    ''' </summary>
    Public FI As CFormInfo
    ''' <summary>
    ''' Used when MatchIDs is empty. When it is zero at Shown, the user is asked to pick a match. It
    ''' is also the only match used for the print header.
    ''' </summary>
    Public MatchID As Integer   ' Value passed when  called in AddEdit mode.
    ''' <summary>
    ''' A comma-separated list of match IDs such as "12,15". When it is not empty it takes
    ''' precedence over MatchID, and each entry becomes its own block in the grid.
    ''' </summary>
    Public MatchIDs As String   ' Values in Display mode, ie, to refresh.
    ''' <summary>
    ''' The party the report is built for. Patti rows come from MatchTrans rows with this PartyID,
    ''' and transfer rows come from parties whose TrfCommTo or TrfCommTo_2 equals it.
    ''' </summary>
    Public PartyID As Integer
    ''' <summary>
    ''' This form does not use it directly. It is only handed on to fBetDetails on double-click.
    ''' </summary>
    Public Runs As Integer
#End Region

#Region " Constructor "
    Public Sub New()
        InitializeComponent()
    End Sub
#End Region

#Region " Private Vars "
    Private m_MultiSession As Boolean
    Private m_Summary As Boolean
#End Region

#Region " Form functions"

    ''' <summary>
    ''' The grid is hidden while the match picker is open, so the empty grid with no columns is not
    ''' shown. Cancelling the picker closes this form without building anything. MakeGrids must run
    ''' before RefreshGrid because RefreshGrid indexes columns 7 and 8.
    ''' </summary>
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If Me.MatchID = 0 Then
            Grid.Visible = False
            Dim F As New fSelectMatch()
            F.DeclaredOnly = True
            If F.ShowDialog(Me) = DialogResult.OK Then
                Me.MatchID = F.MatchID
                F.Close()
                F.Dispose()
                MakeGrids()
                RefreshGrid()
                Grid.Visible = True
            Else
                F.Dispose()
                ' Close is wrapped so that any exception raised while closing from inside the
                ' Shown handler is swallowed rather than shown.
                Try
                    Me.Close()
                Catch
                End Try
                Exit Sub
            End If
        Else
            MakeGrids()
            RefreshGrid()
        End If
    End Sub

    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Enter is turned into a Tab keystroke, so it moves focus forward instead of acting on the
        ' focused control. Escape closes the form.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Users without the RMAT.V permission get the form closed during Load, before the buttons
        ' are added.
        If Not mMain.mUser.HasPerm("RMAT.V", True) Then
            Me.Close()
            Exit Sub
        End If
        FI = New CFormInfo(Me.Text, Me)

        ' The captions given here are the same keys that uba1_Click matches on, so renaming one
        ' means changing both places.
        With uba1
            .AddStdButton("Print")
            .AddStdButton("Preview")
            .AddStdButton("E-Mail")
            .AddStdButton("Close")

        End With

        Me.m_Summary = True
    End Sub

    Private Sub MakeGrids()
        ' Columns are added by position with empty names, and RefreshGrid writes cells by index 0
        ' to 10 in this order. Inserting or reordering a column shifts every index used below.
        With Grid.Columns
            .Clear()
            .Add("", "S.No.")
            .Add("", "Party")
            .Add("", "Amount")
            .Add("", "Comm")
            .Add("", "Patti")
            .Add("", "Transfer Match Comm")
            .Add("", "Transfer Session Comm")
            .Add("", "Transfer Player Comm")
            .Add("", "Transfer Khadda Comm")
            .Add("", "Total Transfer Comm")
            .Add("", "Patti + T.Comm")
        End With

        With Grid
            .Columns(0).Width = 50
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(1).Width = 200
            ' Columns 2 to 10 are all amount columns, so they share one width and are
            ' right-aligned.
            For i As Integer = 2 To 10
                .Columns(i).Width = 100
                .Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Next

        End With
    End Sub

    Private Sub RefreshGrid()
        Dim Row As Integer
        Dim MtchID As Integer
        Dim Sno As Integer

        '
        ' Prepare array of values for MatchIDs
        '
        Dim MatchIDa() As String
        ' With no list, the single MatchID becomes a one-item array. It is turned into text here
        ' and back into an integer in the loop.
        If IsNothing(MatchIDs) OrElse MatchIDs = "" Then
            ReDim MatchIDa(0)
            MatchIDa(0) = MatchID
        Else
            ' Each entry is converted with CType in the loop below, so an entry that is not a
            ' number, or an empty entry such as the one in "5,,6", makes the conversion throw.
            MatchIDa = MatchIDs.Split(",")
        End If

        With Grid
            '
            ' Clear rows
            '
            .Rows.Clear()
            ' Hidden on every refresh, so the total rows below can show them again only when their
            ' data calls for it.
            .Columns(7).Visible = False
            .Columns(8).Visible = False

            '
            ' Traverse thru array of MatchIDs
            '
            Dim dr As DataRow
            Dim dr2 As DataRow
            ' These totals are reset at the start of each match, so every Grand Total row covers
            ' only its own match block.
            Dim TotAmt As Decimal = 0
            Dim TotPatti As Decimal = 0
            Dim TotComm As Decimal = 0
            Dim TotTMComm As Decimal = 0
            Dim TotTSComm As Decimal = 0
            Dim TotTPComm As Decimal = 0
            Dim TotTKComm As Decimal = 0
            Dim TotComms As Decimal = 0
            ' Sno is never reset inside this loop, so serial numbers keep counting across match
            ' blocks instead of starting at 1 for each match.
            For Each m As String In MatchIDa
                MtchID = CType(m, Integer)

                ' Add row
                Row = .Rows.Add()
                With .Rows(Row)
                    .DefaultCellStyle.Font = mMain.StdColors.Font12Bold
                    .DefaultCellStyle.BackColor = mMain.StdColors.SubTotal

                    ' The Tag on column 0 marks this row as a match header. Grid_CellDoubleClick
                    ' walks up to the nearest row with this Tag to learn the match.
                    .Cells(0).Tag = MtchID
                    Using q As New CMatch(MtchID)
                        .Cells(1).Value = q.MatchName
                    End Using
                End With

                TotAmt = 0
                TotPatti = 0
                TotComm = 0
                TotTMComm = 0
                TotTSComm = 0
                TotTPComm = 0
                TotTKComm = 0
                TotComms = 0

                '
                ' Write info
                '
                Dim wh As String
                ' Selects hidden rows with nonzero commission that were booked for this match
                ' against the report's party. The query then groups them by UnderPartyID, so each
                ' under-party gets one patti total.
                wh = "a.HiddenRow='Y' and a.CommAmt<>0 and a.MatchID=" + MtchID.ToString + " and a.PartyID=" + PartyID.ToString
                Using dt As New DataTable()
                    ' The Left Join keeps rows whose UnderPartyID has no PartyMaster entry. Rows
                    ' whose UnderPartyID is NULL still come back as a group, and the loop skips
                    ' them.
                    mProc2.FillTable(mMain.Conn, "Select a.UnderPartyID as PartyID,a.MatchID,p.Party,Sum(a.CommAmt) as Patti from MatchTrans a Left Join PartyMaster p on a.UnderPartyID=p.PartyID where " & wh & " group by a.UnderPartyID,a.MatchID,p.Party order by p.Party", dt, Nothing)
                    For Each dr In dt.Rows
                        If IsDBNull(dr("PartyID")) Then Continue For
                        Sno += 1

                        Row = .Rows.Add()
                        With .Rows(Row)
                            ' The Tag holds the PartyID read on double-click. Match header and
                            ' total rows get no Tag in this cell, and open nothing.
                            .Cells(1).Tag = dr("PartyID")
                            .Cells(0).Value = Sno
                            .Cells(1).Value = dr("Party")
                            Using Dt2 As New DataTable
                                ' An aggregate with no GROUP BY always returns exactly one row,
                                ' even when no rows match, so Rows(0) is present. Its sums are
                                ' NULL in that case and are passed through eNullN before use.
                                mProc2.FillTable(mMain.Conn, "Select Sum(a.Match+a.Session+a.Player+a.Meter+a.Khadda) as amt,Sum(a.MComm+a.SComm+a.PComm+a.KComm) as comm from MATCHSUMMARY9 a where a.MatchID=" & dr("MatchID") & " and a.PartyID=" & dr("PartyID"), Dt2, Nothing)
                                dr2 = Dt2.Rows(0)
                                .Cells(2).Value = FmtAmt(mProc2.eNullN(dr2("amt")))
                                .Cells(3).Value = FmtAmt(mProc2.eNullN(dr2("comm")))
                                TotAmt += mProc2.eNullN(dr2("amt"))
                                TotComm += mProc2.eNullN(dr2("comm"))
                            End Using
                            ' The CommAmt<>0 filter means every group sums at least one value, so
                            ' Patti is not NULL here. The same figure goes into column 10, because
                            ' a patti row has no transfer commission to add.
                            .Cells(4).Value = FmtAmt(CDec(dr("Patti")))
                            .Cells(10).Value = FmtAmt(CDec(dr("Patti")))
                            TotPatti += mProc2.eNullN(dr("Patti"))
                        End With
                    Next
                End Using

                '
                ' Transfer Comm To
                '
                Using dt2 As New DataTable()
                    Dim s As String

                    ' Each of the four selects fills exactly one of the TM/TS/TP/TK columns and
                    ' puts 0 in the others. It covers parties whose first commission-transfer
                    ' target is the report's party. The HAVING clauses drop any source whose sum
                    ' for a party is zero.
                    s = "Select a.PartyID,p.Party,sum(a.TCommAmt) as TMComm,0 as TSComm,0 as TPComm,0 as TKComm from MatchTrans a" & _
                        " Inner Join PartyMaster p on a.PartyID=p.PartyID" & _
                        " where a.MatchID=" & MtchID & " and p.TrfCommTo=" & PartyID & " Group by a.PartyID,p.Party having sum(a.TCommAmt)<>0" & _
                        " Union All" & _
                        " Select a.PartyID,p.Party,0 as TMComm,sum(a.TCommAmt1-a.TCommAmt2) as TSComm,0 as TPComm,0 as TKComm from SessionTrans a" & _
                        " Inner Join PartyMaster p on a.PartyID=p.PartyID" & _
                        " where a.MatchID=" & MtchID & " and p.TrfCommTo=" & PartyID & " Group by a.PartyID,p.Party having sum(a.TCommAmt1-a.TCommAmt2)<>0" & _
                        " Union All" & _
                        " Select a.PartyID,p.Party,0 as TMComm,0 as TSComm,sum(a.TCommAmt1-a.TCommAmt2) as TPComm,0 as TKComm from PlayerTrans a" & _
                        " Inner Join PartyMaster p on a.PartyID=p.PartyID" & _
                        " where a.MatchID=" & MtchID & " and p.TrfCommTo=" & PartyID & " Group by a.PartyID,p.Party having sum(a.TCommAmt1-a.TCommAmt2)<>0" & _
                        " Union All" & _
                        " Select a.PartyID,p.Party,0 as TMComm,0 as TSComm,0 as TPComm,sum(a.TCommAmt1-a.TCommAmt2) as TKComm from KhaddaTrans a" & _
                        " Inner Join PartyMaster p on a.PartyID=p.PartyID" & _
                        " where a.MatchID=" & MtchID & " and p.TrfCommTo=" & PartyID & " Group by a.PartyID,p.Party having sum(a.TCommAmt1-a.TCommAmt2)<>0"

                    ' The outer query merges the union so that each party gets one row. For
                    ' example, 100 from MatchTrans and 40 from SessionTrans become the row (100,
                    ' 40, 0, 0) with a total of 140.
                    s = "Select q.PartyID,q.Party,Sum(q.TMComm) as TMComm,Sum(q.TSComm) as TSComm,sum(q.TPComm) as TPComm,sum(q.TKComm) as TKComm from (" & s & ") q Group by q.PartyID,q.Party Order By q.Party,q.PartyID"

                    mProc2.FillTable(mMain.Conn, s, dt2, Nothing)

                    For Each dr In dt2.Rows
                        Sno += 1
                        ' Add row
                        Row = .Rows.Add()
                        With .Rows(Row)
                            .Cells(1).Tag = dr("PartyID")
                            .Cells(0).Value = Sno
                            .Cells(1).Value = dr("Party")
                            ' Columns 5 to 8 hold the four sources. Columns 9 and 10 both hold
                            ' their sum, because these rows have no patti.
                            .Cells(5).Value = FmtAmt(mProc2.eNullN(dr("TMComm")))
                            .Cells(6).Value = FmtAmt(mProc2.eNullN(dr("TSComm")))
                            .Cells(7).Value = FmtAmt(mProc2.eNullN(dr("TPComm")))
                            .Cells(8).Value = FmtAmt(mProc2.eNullN(dr("TKComm")))
                            .Cells(9).Value = FmtAmt(mProc2.eNullN(dr("TMComm")) + mProc2.eNullN(dr("TSComm")) + mProc2.eNullN(dr("TPComm")) + mProc2.eNullN(dr("TKComm")))
                            .Cells(10).Value = FmtAmt(mProc2.eNullN(dr("TMComm")) + mProc2.eNullN(dr("TSComm")) + mProc2.eNullN(dr("TPComm")) + mProc2.eNullN(dr("TKComm")))
                            TotTMComm += mProc2.eNullN(dr("TMComm"))
                            TotTSComm += mProc2.eNullN(dr("TSComm"))
                            TotTPComm += mProc2.eNullN(dr("TPComm"))
                            TotTKComm += mProc2.eNullN(dr("TKComm"))
                            TotComms += mProc2.eNullN(dr("TMComm")) + mProc2.eNullN(dr("TSComm")) + mProc2.eNullN(dr("TPComm")) + mProc2.eNullN(dr("TKComm"))
                        End With
                    Next
                End Using

                '
                ' Transfer Comm To 2
                '
                Using dt2 As New DataTable()
                    Dim s As String

                    ' The same shape as the first transfer query, but it reads the TrfCommTo_2
                    ' link and the _2 amount columns. A party whose first and second targets are
                    ' both this party therefore gets two rows.
                    s = "Select a.PartyID,p.Party,sum(a.TCommAmt_2) as TMComm,0 as TSComm,0 as TPComm,0 as TKComm from MatchTrans a" & _
                        " Inner Join PartyMaster p on a.PartyID=p.PartyID" & _
                        " where a.MatchID=" & MtchID & " and p.TrfCommTo_2=" & PartyID & " Group by a.PartyID,p.Party having sum(a.TCommAmt_2)<>0" & _
                        " Union All" & _
                        " Select a.PartyID,p.Party,0 as TMComm,sum(a.TCommAmt1_2-a.TCommAmt2_2) as TSComm,0 as TPComm,0 as TKComm from SessionTrans a" & _
                        " Inner Join PartyMaster p on a.PartyID=p.PartyID" & _
                        " where a.MatchID=" & MtchID & " and p.TrfCommTo_2=" & PartyID & " Group by a.PartyID,p.Party having sum(a.TCommAmt1_2-a.TCommAmt2_2)<>0" & _
                        " Union All" & _
                        " Select a.PartyID,p.Party,0 as TMComm,0 as TSComm,sum(a.TCommAmt1_2-a.TCommAmt2_2) as TPComm,0 as TKComm from PlayerTrans a" & _
                        " Inner Join PartyMaster p on a.PartyID=p.PartyID" & _
                        " where a.MatchID=" & MtchID & " and p.TrfCommTo_2=" & PartyID & " Group by a.PartyID,p.Party having sum(a.TCommAmt1_2-a.TCommAmt2_2)<>0" & _
                        " Union All" & _
                        " Select a.PartyID,p.Party,0 as TMComm,0 as TSComm,0 as TPComm,sum(a.TCommAmt1_2-a.TCommAmt2_2) as TKComm from KhaddaTrans a" & _
                        " Inner Join PartyMaster p on a.PartyID=p.PartyID" & _
                        " where a.MatchID=" & MtchID & " and p.TrfCommTo_2=" & PartyID & " Group by a.PartyID,p.Party having sum(a.TCommAmt1_2-a.TCommAmt2_2)<>0"

                    s = "Select q.PartyID,q.Party,Sum(q.TMComm) as TMComm,Sum(q.TSComm) as TSComm,sum(q.TPComm) as TPComm,sum(q.TKComm) as TKComm from (" & s & ") q Group by q.PartyID,q.Party Order By q.Party,q.PartyID"

                    mProc2.FillTable(mMain.Conn, s, dt2, Nothing)

                    For Each dr In dt2.Rows
                        Sno += 1
                        ' Add row
                        Row = .Rows.Add()
                        With .Rows(Row)
                            .Cells(1).Tag = dr("PartyID")
                            .Cells(0).Value = Sno
                            .Cells(1).Value = dr("Party")
                            .Cells(5).Value = FmtAmt(mProc2.eNullN(dr("TMComm")))
                            .Cells(6).Value = FmtAmt(mProc2.eNullN(dr("TSComm")))
                            .Cells(7).Value = FmtAmt(mProc2.eNullN(dr("TPComm")))
                            .Cells(8).Value = FmtAmt(mProc2.eNullN(dr("TKComm")))
                            .Cells(9).Value = FmtAmt(mProc2.eNullN(dr("TMComm")) + mProc2.eNullN(dr("TSComm")) + mProc2.eNullN(dr("TPComm")) + mProc2.eNullN(dr("TKComm")))
                            .Cells(10).Value = FmtAmt(mProc2.eNullN(dr("TMComm")) + mProc2.eNullN(dr("TSComm")) + mProc2.eNullN(dr("TPComm")) + mProc2.eNullN(dr("TKComm")))
                            TotTMComm += mProc2.eNullN(dr("TMComm"))
                            TotTSComm += mProc2.eNullN(dr("TSComm"))
                            TotTPComm += mProc2.eNullN(dr("TPComm"))
                            TotTKComm += mProc2.eNullN(dr("TKComm"))
                            TotComms += mProc2.eNullN(dr("TMComm")) + mProc2.eNullN(dr("TSComm")) + mProc2.eNullN(dr("TPComm")) + mProc2.eNullN(dr("TKComm"))
                        End With
                    Next
                End Using

                ' Add Grand Total row
                With Grid
                    ' Raising RowCount adds a row before the Add call below, so an empty row
                    ' separates the block from its Grand Total row.
                    .RowCount += 1

                    Row = .Rows.Add()
                    With .Rows(Row)
                        .DefaultCellStyle.BackColor = mMain.StdColors.GrandTotal
                        .DefaultCellStyle.Font = mMain.StdColors.Font12Bold
                        .Cells(1).Value = "Grand Total"
                        .Cells(2).Value = mMain.FmtAmt(TotAmt)
                        .Cells(3).Value = mMain.FmtAmt(TotComm)
                        .Cells(4).Value = mMain.FmtAmt(TotPatti)
                        .Cells(5).Value = mMain.FmtAmt(TotTMComm)
                        .Cells(6).Value = mMain.FmtAmt(TotTSComm)
                        .Cells(7).Value = mMain.FmtAmt(TotTPComm)
                        .Cells(8).Value = mMain.FmtAmt(TotTKComm)
                        .Cells(9).Value = mMain.FmtAmt(TotComms)
                        ' Column 10 combines the block's patti with all transferred commission,
                        ' which matches the per-row sums in that column.
                        .Cells(10).Value = mMain.FmtAmt(TotPatti + TotComms)

                        ' The Player and Khadda transfer columns are shown when their total for
                        ' any displayed match is nonzero.
                        If TotTPComm <> 0 Then
                            Grid.Columns(7).Visible = True
                        End If
                        If TotTKComm <> 0 Then
                            Grid.Columns(8).Visible = True
                        End If
                    End With
                End With

            Next ' Post Master Loop

        End With
    End Sub

    Private Sub Grid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
        ' Only party rows carry a Tag in column 1, so clicks on header rows, total rows, the
        ' spacer row and the column header (RowIndex -1) do nothing.
        If e.RowIndex <> -1 AndAlso Me.Grid.Rows(e.RowIndex).Cells(1).Tag IsNot Nothing Then
            ' Opens session bet details for the clicked row's party under the match of the block
            ' it belongs to, passing Runs through.
            Dim r As Integer = e.RowIndex
            ' The walk stops at row 0, which is always the first match's header row, so r always
            ' ends on a row whose column 0 Tag holds a match ID.
            Do While r > 0 AndAlso Me.Grid.Rows(r).Cells(0).Tag Is Nothing
                r -= 1
            Loop
            With New fBetDetails()
                .MatchID = CInt(Me.Grid.Rows(r).Cells(0).Tag)
                .PartyID = CInt(Me.Grid.Rows(e.RowIndex).Cells(1).Tag)
                .Runs = Me.Runs
                .BetMode = fBetDetails.enBetMode.Session
                ' Opened as a non-modal MDI child of fMain, so several detail windows can be open
                ' alongside this one.
                .MdiParent = fMain
                .Show()
            End With
        End If
    End Sub

    Private Sub Grid_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = MouseButtons.Right Then
            mMain.HandleGridRightClick(Grid, e.X, e.Y)
        End If
    End Sub

    Private Sub PrintGrid(ByVal Preview As Boolean)
        '
        '   Get MatchDate for header
        '
        Dim MatchName As String
        Dim MatchDate As String
        ' The header describes only MatchID, even when the grid holds several matches from
        ' MatchIDs. CDate requires MatchDate to be convertible to a date.
        Using M As New CMatch(MatchID)
            MatchName = M.MatchName
            MatchDate = CDate(M.dRow("MatchDate")).ToString("dd/MM/yyyy")
        End Using

        '   Create instance of PrintGrid
        '
        Using PG As New CPrintGrid()
            PG.Vars.Add("Title", Me.Text)
            PG.Vars.Add("LTitle1", "Match: " & MatchName)
            PG.Vars.Add("LTitle2", "Date: " & MatchDate)

            ' Points at column 1, which holds the "Grand Total" label on total rows.
            PG.CheckTotalCol = 1

            PG.PrintGrid(Me.Grid, Preview)
        End Using

    End Sub

    Private Sub Email()
        With New CExport()
            .Title = "Patti Details"
            ' The export is stamped with the current time on a 12-hour clock with AM/PM, not with
            ' the match date.
            .Title2 = "Date: " & Now.ToString("dd/MM/yyyy hh:mm:ss tt")

            ' The mail subject repeats the title.
            .Subject = .Title
            .Export(Grid)
        End With

    End Sub
#End Region


#Region " UBtnArray Events "
    Private Sub uba1_Click(ByVal sender As Object, ByVal e As UBAClickEventArgs) Handles uba1.Click
        ' The keys must match the captions added in Form_Load exactly. Any other key is ignored.
        Select Case e.Key
            Case "Preview"
                PrintGrid(True)

            Case "Print"
                PrintGrid(False)

            Case "E-Mail"
                Email()

            Case "Close"
                Me.Close()
        End Select
    End Sub

#End Region

End Class
