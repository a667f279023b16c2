<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fMDeclare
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
        Me.btnTeam1 = New System.Windows.Forms.Button()
        Me.btnTeam2 = New System.Windows.Forms.Button()
        Me.btnTeam3 = New System.Windows.Forms.Button()
        Me.uba1 = New CalmeZo.UBtnArray()
        Me.SuspendLayout()
        '
        'btnTeam1
        '
        Me.btnTeam1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.btnTeam1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTeam1.ForeColor = System.Drawing.Color.White
        Me.btnTeam1.Location = New System.Drawing.Point(12, 12)
        Me.btnTeam1.Name = "btnTeam1"
        Me.btnTeam1.Size = New System.Drawing.Size(256, 51)
        Me.btnTeam1.TabIndex = 0
        Me.btnTeam1.Text = "Team1"
        Me.btnTeam1.UseVisualStyleBackColor = False
        '
        'btnTeam2
        '
        Me.btnTeam2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.btnTeam2.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTeam2.ForeColor = System.Drawing.Color.White
        Me.btnTeam2.Location = New System.Drawing.Point(13, 68)
        Me.btnTeam2.Name = "btnTeam2"
        Me.btnTeam2.Size = New System.Drawing.Size(256, 51)
        Me.btnTeam2.TabIndex = 1
        Me.btnTeam2.Text = "Team2"
        Me.btnTeam2.UseVisualStyleBackColor = False
        '
        'btnTeam3
        '
        Me.btnTeam3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.btnTeam3.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTeam3.ForeColor = System.Drawing.Color.White
        Me.btnTeam3.Location = New System.Drawing.Point(13, 123)
        Me.btnTeam3.Name = "btnTeam3"
        Me.btnTeam3.Size = New System.Drawing.Size(256, 51)
        Me.btnTeam3.TabIndex = 2
        Me.btnTeam3.Text = "Draw"
        Me.btnTeam3.UseVisualStyleBackColor = False
        '
        'uba1
        '
        Me.uba1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uba1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.uba1.Location = New System.Drawing.Point(2, 208)
        Me.uba1.Name = "uba1"
        Me.uba1.Size = New System.Drawing.Size(279, 42)
        Me.uba1.TabIndex = 88902
        '
        'fMDeclare
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(282, 253)
        Me.Controls.Add(Me.uba1)
        Me.Controls.Add(Me.btnTeam3)
        Me.Controls.Add(Me.btnTeam2)
        Me.Controls.Add(Me.btnTeam1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fMDeclare"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select winning team"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnTeam1 As System.Windows.Forms.Button
    Friend WithEvents btnTeam2 As System.Windows.Forms.Button
    Friend WithEvents btnTeam3 As System.Windows.Forms.Button
    Friend WithEvents uba1 As CalmeZo.UBtnArray
End Class
