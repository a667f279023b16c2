<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fMain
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.pnlScrollMsg = New System.Windows.Forms.Panel
        Me.lblScrollMsg = New System.Windows.Forms.Label
        Me.UTabStrip1 = New CalmeZo.UTabStrip
        Me.pnlScrollMsg.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1024, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'pnlScrollMsg
        '
        Me.pnlScrollMsg.BackColor = System.Drawing.Color.FromArgb(0, 20, 40)
        Me.pnlScrollMsg.Controls.Add(Me.lblScrollMsg)
        Me.pnlScrollMsg.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlScrollMsg.Name = "pnlScrollMsg"
        Me.pnlScrollMsg.Size = New System.Drawing.Size(1024, 30)
        Me.pnlScrollMsg.TabIndex = 1
        '
        'lblScrollMsg
        '
        Me.lblScrollMsg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblScrollMsg.ForeColor = System.Drawing.Color.Yellow
        Me.lblScrollMsg.Name = "lblScrollMsg"
        Me.lblScrollMsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UTabStrip1
        '
        Me.UTabStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UTabStrip1.Name = "UTabStrip1"
        Me.UTabStrip1.Size = New System.Drawing.Size(1024, 35)
        Me.UTabStrip1.TabIndex = 2
        '
        'fMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1024, 740)
        Me.Controls.Add(Me.UTabStrip1)
        Me.Controls.Add(Me.pnlScrollMsg)
        Me.Controls.Add(Me.MenuStrip1)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "fMain"
        Me.Text = "CalmeZo"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlScrollMsg.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents pnlScrollMsg As System.Windows.Forms.Panel
    Friend WithEvents lblScrollMsg As System.Windows.Forms.Label
    Friend WithEvents UTabStrip1 As CalmeZo.UTabStrip
End Class
