<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fPartyMatchBets
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.SGrid1 = New System.Windows.Forms.DataGridView
        Me.Grid = New System.Windows.Forms.DataGridView
        Me.lblTeamName1 = New System.Windows.Forms.Label
        Me.lblTeamName2 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtParty = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.lblTeam1 = New System.Windows.Forms.Label
        Me.lblTeam2 = New System.Windows.Forms.Label
        Me.lblTeam3 = New System.Windows.Forms.Label
        Me.lblTeamName3 = New System.Windows.Forms.Label
        Me.uba1 = New CalmeZo.UBtnArray
        CType(Me.SGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SGrid1
        '
        Me.SGrid1.AllowUserToAddRows = False
        Me.SGrid1.AllowUserToDeleteRows = False
        Me.SGrid1.AllowUserToResizeRows = False
        Me.SGrid1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SGrid1.BackgroundColor = System.Drawing.Color.White
        Me.SGrid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SGrid1.ColumnHeadersVisible = False
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SGrid1.DefaultCellStyle = DataGridViewCellStyle10
        Me.SGrid1.Location = New System.Drawing.Point(95, 94)
        Me.SGrid1.Name = "SGrid1"
        Me.SGrid1.RowHeadersVisible = False
        Me.SGrid1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.SGrid1.Size = New System.Drawing.Size(302, 202)
        Me.SGrid1.TabIndex = 93
        Me.SGrid1.Visible = False
        '
        'Grid
        '
        Me.Grid.AllowUserToAddRows = False
        Me.Grid.AllowUserToDeleteRows = False
        Me.Grid.AllowUserToResizeRows = False
        Me.Grid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Grid.DefaultCellStyle = DataGridViewCellStyle11
        Me.Grid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.Grid.Location = New System.Drawing.Point(10, 100)
        Me.Grid.Name = "Grid"
        Me.Grid.RowHeadersVisible = False
        Me.Grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grid.Size = New System.Drawing.Size(997, 329)
        Me.Grid.TabIndex = 90
        '
        'lblTeamName1
        '
        Me.lblTeamName1.BackColor = System.Drawing.Color.Gold
        Me.lblTeamName1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTeamName1.ForeColor = System.Drawing.Color.Black
        Me.lblTeamName1.Location = New System.Drawing.Point(23, 11)
        Me.lblTeamName1.Name = "lblTeamName1"
        Me.lblTeamName1.Size = New System.Drawing.Size(199, 19)
        Me.lblTeamName1.TabIndex = 71
        Me.lblTeamName1.Text = "Team1"
        Me.lblTeamName1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTeamName2
        '
        Me.lblTeamName2.BackColor = System.Drawing.Color.Gold
        Me.lblTeamName2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTeamName2.ForeColor = System.Drawing.Color.Black
        Me.lblTeamName2.Location = New System.Drawing.Point(228, 11)
        Me.lblTeamName2.Name = "lblTeamName2"
        Me.lblTeamName2.Size = New System.Drawing.Size(199, 19)
        Me.lblTeamName2.TabIndex = 73
        Me.lblTeamName2.Text = "Team2"
        Me.lblTeamName2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label22
        '
        Me.Label22.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Location = New System.Drawing.Point(10, 57)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(992, 4)
        Me.Label22.TabIndex = 81
        '
        'Label20
        '
        Me.Label20.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label20.Location = New System.Drawing.Point(10, 93)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(993, 4)
        Me.Label20.TabIndex = 84
        '
        'txtParty
        '
        Me.txtParty.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParty.Location = New System.Drawing.Point(95, 64)
        Me.txtParty.Name = "txtParty"
        Me.txtParty.Size = New System.Drawing.Size(302, 26)
        Me.txtParty.TabIndex = 78
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(10, 64)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(79, 26)
        Me.Label17.TabIndex = 77
        Me.Label17.Text = "Party"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTeam1
        '
        Me.lblTeam1.BackColor = System.Drawing.Color.White
        Me.lblTeam1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTeam1.ForeColor = System.Drawing.Color.Black
        Me.lblTeam1.Location = New System.Drawing.Point(23, 31)
        Me.lblTeam1.Name = "lblTeam1"
        Me.lblTeam1.Size = New System.Drawing.Size(199, 19)
        Me.lblTeam1.TabIndex = 99
        Me.lblTeam1.Text = "0.00"
        Me.lblTeam1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTeam2
        '
        Me.lblTeam2.BackColor = System.Drawing.Color.White
        Me.lblTeam2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTeam2.ForeColor = System.Drawing.Color.Black
        Me.lblTeam2.Location = New System.Drawing.Point(228, 31)
        Me.lblTeam2.Name = "lblTeam2"
        Me.lblTeam2.Size = New System.Drawing.Size(199, 19)
        Me.lblTeam2.TabIndex = 100
        Me.lblTeam2.Text = "0.00"
        Me.lblTeam2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTeam3
        '
        Me.lblTeam3.BackColor = System.Drawing.Color.White
        Me.lblTeam3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTeam3.ForeColor = System.Drawing.Color.Black
        Me.lblTeam3.Location = New System.Drawing.Point(433, 31)
        Me.lblTeam3.Name = "lblTeam3"
        Me.lblTeam3.Size = New System.Drawing.Size(199, 19)
        Me.lblTeam3.TabIndex = 106
        Me.lblTeam3.Text = "0.00"
        Me.lblTeam3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTeamName3
        '
        Me.lblTeamName3.BackColor = System.Drawing.Color.Gold
        Me.lblTeamName3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTeamName3.ForeColor = System.Drawing.Color.Black
        Me.lblTeamName3.Location = New System.Drawing.Point(433, 11)
        Me.lblTeamName3.Name = "lblTeamName3"
        Me.lblTeamName3.Size = New System.Drawing.Size(199, 19)
        Me.lblTeamName3.TabIndex = 105
        Me.lblTeamName3.Text = "Draw"
        Me.lblTeamName3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'uba1
        '
        Me.uba1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uba1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.uba1.Location = New System.Drawing.Point(10, 10)
        Me.uba1.Name = "uba1"
        Me.uba1.Size = New System.Drawing.Size(1003, 42)
        Me.uba1.TabIndex = 88909
        '
        'fPartyMatchBets
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1015, 441)
        Me.Controls.Add(Me.lblTeam3)
        Me.Controls.Add(Me.lblTeamName3)
        Me.Controls.Add(Me.lblTeam2)
        Me.Controls.Add(Me.lblTeam1)
        Me.Controls.Add(Me.SGrid1)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.lblTeamName1)
        Me.Controls.Add(Me.lblTeamName2)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.txtParty)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.uba1)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fPartyMatchBets"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Partywise Match Bets Details"
        CType(Me.SGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SGrid1 As System.Windows.Forms.DataGridView
    Friend WithEvents Grid As System.Windows.Forms.DataGridView
    Friend WithEvents lblTeamName1 As System.Windows.Forms.Label
    Friend WithEvents lblTeamName2 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtParty As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblTeam1 As System.Windows.Forms.Label
    Friend WithEvents lblTeam2 As System.Windows.Forms.Label
    Friend WithEvents lblTeam3 As System.Windows.Forms.Label
    Friend WithEvents lblTeamName3 As System.Windows.Forms.Label
    Friend WithEvents uba1 As UBtnArray
End Class
