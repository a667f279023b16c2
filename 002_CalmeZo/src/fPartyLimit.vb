''' <summary>
''' Shows, beside the match transaction form, each party in the current match that has a positive
''' configured limit, with its remaining balance limit, colored pink at or below zero and light
''' green above it. MatchTrans must be set before the form loads. RefreshGrid rebuilds every row for
''' MatchTrans.MatchID and runs on Shown. UpdateLimit recomputes or appends one party's row and
''' reuses the MatchID cached by RefreshGrid. Both get the figure from GetPartyLimit, which runs
''' CCheckLimit.CheckMatchLoss(True) and reads BalanceLimit.
''' </summary>
Public Class fPartyLimit
    Public Property MatchTrans As fMatchTrans
    Dim MatchID As Integer
    Dim m_Init As Boolean


    Private Sub fPartyLimit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Docks the form to the right edge of the primary screen's working area, level with
        ' MatchTrans; for example, a 1920-wide area and a 220-wide form give x = 1700.
        Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width - Me.Width, MatchTrans.Top)
        MakeGrids()
    End Sub

    Private Sub fPartyLimit_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        RefreshGrid()

    End Sub
    Private Sub MakeGrids()
        With Grid
            .Columns.Clear()
            .Columns.Add("", "Party")
            .Columns.Add("", "Limit")
            .Columns(0).Width = 100
            .Columns(1).Width = 100
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With
    End Sub

    Private Sub fPartyLimit_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only a user close is cancelled and turned into a hide, so the instance and its rows
        ' survive for later UpdateLimit calls; other close reasons proceed.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    Public Sub RefreshGrid()
        Dim sqlstr As String
        Dim dt As New DataTable
        Dim iRow As Integer

        ' Cached here because GetPartyLimit and UpdateLimit read this field rather than
        ' MatchTrans.
        MatchID = MatchTrans.MatchID
        Grid.SuspendLayout()
        Using dt
            sqlstr = "Select distinct PartyID,Party from MATCHSUMMARY9 Where MatchID=" & MatchID
            FillTable(Conn, sqlstr, dt)
            Grid.Rows.Clear()
            For Each drow As DataRow In dt.Rows
                Using mParty = New CParty(drow("PartyID"))
                    ' Parties whose Limit, after eNullN, is not above zero get no row.
                    If eNullN(mParty.dRow("Limit")) > 0 Then
                        iRow = Grid.Rows.Add
                        With Grid.Rows(iRow)
                            ' The PartyID in the Tag is what UpdateLimit matches on.
                            .Cells(0).Tag = drow("PartyID")
                            .Cells(0).Value = drow("Party")
                            .Cells(1).Value = FmtAmtC(GetPartyLimit(mParty))
                            SetRowColor(iRow)
                        End With
                    End If
                End Using
            Next
        End Using
        Grid.ResumeLayout(True)

    End Sub
    Private Function GetPartyLimit(mParty As CParty) As Decimal
        Dim mChecklimit As CCheckLimit

        If eNullN(mParty.dRow("Limit")) > 0 Then
            mChecklimit = New CCheckLimit With {.MatchTrans = Me.MatchTrans, .Party = mParty, .PartyID = mParty.PartyID, .MatchID = Me.MatchID}
            mChecklimit.CheckMatchLoss(True)
            GetPartyLimit = mChecklimit.BalanceLimit
        Else
            GetPartyLimit = 0
        End If
    End Function
    Public Sub UpdateLimit(PartyID As Integer)
        Dim iRow As Integer
        Dim iFoundRow As Integer = -1

        For iRow = 0 To Grid.Rows.Count - 1
            ' Linear scan where the first row with this PartyID wins; iFoundRow stays -1 when none
            ' matches.
            If Grid.Rows(iRow).Cells(0).Tag = PartyID Then
                iFoundRow = iRow
                Exit For
            End If
        Next
        Using mParty = New CParty(PartyID)
            ' An unlisted party is appended with no limit check, so a zero limit shows 0 and turns
            ' pink.
            If iFoundRow = -1 Then
                iFoundRow = Grid.Rows.Add()
                With Grid.Rows(iFoundRow)
                    .Cells(0).Tag = PartyID
                    .Cells(0).Value = mParty.PartyName
                    .Cells(1).Value = FmtAmtC(GetPartyLimit(mParty))
                End With
            Else
                Grid.Rows(iFoundRow).Cells(1).Value = FmtAmtC(GetPartyLimit(mParty))
            End If
            SetRowColor(iFoundRow)
        End Using
    End Sub
    Private Sub SetRowColor(ByVal iRow As Integer)
        With Grid.Rows(iRow)
            ' Val reads only the leading numeric part of the displayed text, and text with no
            ' numeric start yields 0, which colors the row pink.
            If Val(.Cells(1).Value) <= 0 Then
                .DefaultCellStyle.BackColor = Color.Pink
            Else
                .DefaultCellStyle.BackColor = Color.LightGreen
            End If
        End With
    End Sub


End Class
