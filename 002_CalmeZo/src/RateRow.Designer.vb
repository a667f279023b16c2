<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RateRow
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.TeamName = New System.Windows.Forms.Label
        Me.Lay1 = New RateCtrl
        Me.Back1 = New RateCtrl
        Me.SuspendLayout()
        '
        'TeamName
        '
        Me.TeamName.BackColor = System.Drawing.Color.Transparent
        Me.TeamName.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TeamName.ForeColor = System.Drawing.Color.Black
        Me.TeamName.Location = New System.Drawing.Point(3, 0)
        Me.TeamName.Margin = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.TeamName.Name = "TeamName"
        Me.TeamName.Size = New System.Drawing.Size(156, 26)
        Me.TeamName.TabIndex = 35
        Me.TeamName.Text = "Team1"
        Me.TeamName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lay1
        '
        Me.Lay1.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(155, Byte), Integer))
        Me.Lay1.Location = New System.Drawing.Point(232, 0)
        Me.Lay1.Margin = New System.Windows.Forms.Padding(5)
        Me.Lay1.Name = "Lay1"
        Me.Lay1.Rate = Nothing
        Me.Lay1.RateSize = Nothing
        Me.Lay1.Size = New System.Drawing.Size(61, 28)
        Me.Lay1.TabIndex = 39
        '
        'Back1
        '
        Me.Back1.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.Back1.Location = New System.Drawing.Point(168, 0)
        Me.Back1.Margin = New System.Windows.Forms.Padding(5)
        Me.Back1.Name = "Back1"
        Me.Back1.Rate = Nothing
        Me.Back1.RateSize = Nothing
        Me.Back1.Size = New System.Drawing.Size(61, 28)
        Me.Back1.TabIndex = 37
        '
        'RateRow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Lay1)
        Me.Controls.Add(Me.Back1)
        Me.Controls.Add(Me.TeamName)
        Me.Margin = New System.Windows.Forms.Padding(1)
        Me.Name = "RateRow"
        Me.Size = New System.Drawing.Size(296, 27)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Lay1 As CalmeZo.RateCtrl
    Friend WithEvents Back1 As CalmeZo.RateCtrl
    Protected WithEvents TeamName As System.Windows.Forms.Label

End Class
