<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RateCtrl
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
        Me.lblRate = New System.Windows.Forms.Label
        Me.lblSize = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblRate
        '
        Me.lblRate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRate.Font = New System.Drawing.Font("Calibri", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRate.ForeColor = System.Drawing.Color.Black
        Me.lblRate.Location = New System.Drawing.Point(2, 1)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.Size = New System.Drawing.Size(125, 23)
        Me.lblRate.TabIndex = 0
        Me.lblRate.Text = "0"
        Me.lblRate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSize
        '
        Me.lblSize.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSize.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSize.ForeColor = System.Drawing.Color.Black
        Me.lblSize.Location = New System.Drawing.Point(3, 21)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.Size = New System.Drawing.Size(125, 13)
        Me.lblSize.TabIndex = 1
        Me.lblSize.Text = "0"
        Me.lblSize.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RateCtrl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.Controls.Add(Me.lblSize)
        Me.Controls.Add(Me.lblRate)
        Me.Name = "RateCtrl"
        Me.Size = New System.Drawing.Size(131, 44)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblRate As System.Windows.Forms.Label
    Friend WithEvents lblSize As System.Windows.Forms.Label

End Class
