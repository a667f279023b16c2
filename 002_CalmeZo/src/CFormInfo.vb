' Hosts a form as a borderless child inside the main MDI window and ties it to one tab of the
' shared tab strip. The two-argument constructor sizes and styles the form, registers a tab and
' keeps the returned Index, then recolours every nested control. After that, the form's own events
' keep the strip in step: activating the form selects its tab, closing it removes the tab, and
' Ctrl+PageUp/PageDown move the strip's current index. The empty constructor leaves Form unset, so
' none of these handlers are attached.
Imports System.Windows.Forms

Public Class CFormInfo
    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below attach to whatever form is assigned here.
    ''' </summary>
    Public WithEvents Form As Form
    Public WithEvents CloseBtn As Button

    ''' <summary>
    ''' Tab position returned by AddTab, used later to activate and remove that same tab.
    ''' </summary>
    Public Index As Integer
    Public Title As String

    Public Sub New()
    End Sub

    Public Sub New(ByVal sTitle As String, ByVal fForm As Form)
        Form = fForm
        Title = sTitle
        Form.MdiParent = fMain
        Form.ControlBox = False
        Form.FormBorderStyle = FormBorderStyle.None 'Without Border Style
        Form.Location = New Point(0, 0)
        Form.Width = fMain.ClientSize.Width - 5
        ' Height leaves 112 pixels of the main client area free, plus the scroll-message panel
        ' when it is shown; for example, client height 700 with a visible 30-pixel panel gives 700
        ' - 30 - 112 = 558.
        If fMain.pnlScrollMsg.Visible Then
            Form.Height = fMain.ClientSize.Height - fMain.pnlScrollMsg.Height - 112
        Else
            Form.Height = fMain.ClientSize.Height - 112
        End If
        Form.WindowState = FormWindowState.Normal
        Form.BackColor = System.Drawing.Color.FromArgb(235, 252, 255)

        Index = mMain.TabStrip.AddTab(Title, Form)

        SetColors(Form)

    End Sub

    ''' <summary>
    ''' The untyped parameter makes mcnt and ctr late-bound, so backcolor is set by name at run
    ''' time. The recursion reaches controls at any depth, and an exception from a nested level is
    ''' swallowed so the remaining siblings are still styled.
    ''' </summary>
    Private Sub SetColors(ByVal mcnt)
        For Each ctr In mcnt.Controls
            If TypeOf ctr Is TabControl Or TypeOf ctr Is TabPage Then
                ctr.backcolor = System.Drawing.Color.FromArgb(255, 255, 245)
            ElseIf TypeOf ctr Is System.Windows.Forms.Panel Then
                ctr.backcolor = System.Drawing.Color.FromArgb(235, 252, 255)
            ElseIf TypeOf ctr Is DataGridView Then
                CType(ctr, DataGridView).BackgroundColor = System.Drawing.Color.FromArgb(140, 150, 160)
                CType(ctr, DataGridView).ColumnHeadersDefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(50, 210, 255)
                CType(ctr, DataGridView).EnableHeadersVisualStyles = False
                CType(ctr, DataGridView).DefaultCellStyle.Font = StdColors.FontGrid
                CType(ctr, DataGridView).ColumnHeadersDefaultCellStyle.Font = StdColors.FontGridHeader
                CType(ctr, DataGridView).AlternatingRowsDefaultCellStyle.Font = StdColors.FontGrid
                CType(ctr, DataGridView).RowTemplate.DefaultCellStyle.Font = StdColors.FontGrid

            End If
            Try
                SetColors(ctr)
            Catch ex As Exception

            End Try
        Next ctr
    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Form.Activated
        mMain.TabStrip.Activate(Index)
    End Sub

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Form.FormClosed
        mMain.TabStrip.RemoveTab(Index)
    End Sub

    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Form.KeyDown
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.PageUp
                    ' The index changes only while it stays within 1 to Count, and the key is
                    ' marked handled only when the index actually moved.
                    If mMain.TabStrip.Index > 1 Then
                        mMain.TabStrip.Index -= 1
                        e.Handled = True
                    End If
                Case Keys.PageDown
                    If mMain.TabStrip.Index < mMain.TabStrip.Count Then
                        mMain.TabStrip.Index += 1
                        e.Handled = True
                    End If
            End Select
        End If
    End Sub
End Class
