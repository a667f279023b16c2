<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fMatchAbandon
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
    Me.chkSessionBets = New System.Windows.Forms.CheckBox()
    Me.lblNo = New System.Windows.Forms.Label()
    Me.chkPlayerBets = New System.Windows.Forms.CheckBox()
    Me.chkKhaddaBets = New System.Windows.Forms.CheckBox()
    Me.chkMeterBets = New System.Windows.Forms.CheckBox()
    Me.btnOK = New System.Windows.Forms.Button()
    Me.btnCancel = New System.Windows.Forms.Button()
    Me.Label42 = New System.Windows.Forms.Label()
    Me.SuspendLayout()
    '
    'chkSessionBets
    '
    Me.chkSessionBets.AutoSize = True
    Me.chkSessionBets.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkSessionBets.Location = New System.Drawing.Point(18, 49)
    Me.chkSessionBets.Name = "chkSessionBets"
    Me.chkSessionBets.Size = New System.Drawing.Size(124, 27)
    Me.chkSessionBets.TabIndex = 0
    Me.chkSessionBets.Tag = "MatchPartyBets"
    Me.chkSessionBets.Text = "Session Bets"
    Me.chkSessionBets.UseVisualStyleBackColor = True
    '
    'lblNo
    '
    Me.lblNo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
          Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
    Me.lblNo.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblNo.ForeColor = System.Drawing.Color.White
    Me.lblNo.Location = New System.Drawing.Point(3, 5)
    Me.lblNo.Name = "lblNo"
    Me.lblNo.Size = New System.Drawing.Size(286, 31)
    Me.lblNo.TabIndex = 109
    Me.lblNo.Text = "Consider following entries: "
    Me.lblNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'chkPlayerBets
    '
    Me.chkPlayerBets.AutoSize = True
    Me.chkPlayerBets.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkPlayerBets.Location = New System.Drawing.Point(18, 72)
    Me.chkPlayerBets.Name = "chkPlayerBets"
    Me.chkPlayerBets.Size = New System.Drawing.Size(118, 27)
    Me.chkPlayerBets.TabIndex = 1
    Me.chkPlayerBets.Tag = "ShowPlayerBets"
    Me.chkPlayerBets.Text = "Player Bets "
    Me.chkPlayerBets.UseVisualStyleBackColor = True
    '
    'chkKhaddaBets
    '
    Me.chkKhaddaBets.AutoSize = True
    Me.chkKhaddaBets.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkKhaddaBets.Location = New System.Drawing.Point(18, 118)
    Me.chkKhaddaBets.Name = "chkKhaddaBets"
    Me.chkKhaddaBets.Size = New System.Drawing.Size(124, 27)
    Me.chkKhaddaBets.TabIndex = 3
    Me.chkKhaddaBets.Tag = "ShowKhaddaBets"
    Me.chkKhaddaBets.Text = "Khadda Bets"
    Me.chkKhaddaBets.UseVisualStyleBackColor = True
    '
    'chkMeterBets
    '
    Me.chkMeterBets.AutoSize = True
    Me.chkMeterBets.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkMeterBets.Location = New System.Drawing.Point(18, 95)
    Me.chkMeterBets.Name = "chkMeterBets"
    Me.chkMeterBets.Size = New System.Drawing.Size(113, 27)
    Me.chkMeterBets.TabIndex = 2
    Me.chkMeterBets.Tag = "ShowMeterBets"
    Me.chkMeterBets.Text = "Meter Bets"
    Me.chkMeterBets.UseVisualStyleBackColor = True
    '
    'btnOK
    '
    Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnOK.BackColor = System.Drawing.Color.DeepSkyBlue
    Me.btnOK.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnOK.Location = New System.Drawing.Point(133, 175)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(70, 30)
    Me.btnOK.TabIndex = 11
    Me.btnOK.Text = "OK"
    Me.btnOK.UseVisualStyleBackColor = False
    '
    'btnCancel
    '
    Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnCancel.BackColor = System.Drawing.Color.DeepSkyBlue
    Me.btnCancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnCancel.Location = New System.Drawing.Point(209, 175)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(70, 30)
    Me.btnCancel.TabIndex = 12
    Me.btnCancel.Text = "Cancel"
    Me.btnCancel.UseVisualStyleBackColor = False
    '
    'Label42
    '
    Me.Label42.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label42.BackColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
    Me.Label42.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label42.ForeColor = System.Drawing.Color.White
    Me.Label42.Location = New System.Drawing.Point(-70, 168)
    Me.Label42.Name = "Label42"
    Me.Label42.Size = New System.Drawing.Size(359, 44)
    Me.Label42.TabIndex = 128
    Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'fMatchAbandon
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.White
    Me.ClientSize = New System.Drawing.Size(292, 214)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnOK)
    Me.Controls.Add(Me.chkKhaddaBets)
    Me.Controls.Add(Me.chkMeterBets)
    Me.Controls.Add(Me.chkPlayerBets)
    Me.Controls.Add(Me.lblNo)
    Me.Controls.Add(Me.chkSessionBets)
    Me.Controls.Add(Me.Label42)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "fMatchAbandon"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Tag = "LKPlayerBets"
    Me.Text = "Abandon"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents chkSessionBets As System.Windows.Forms.CheckBox
  Friend WithEvents lblNo As System.Windows.Forms.Label
  Friend WithEvents chkPlayerBets As System.Windows.Forms.CheckBox
  Friend WithEvents chkKhaddaBets As System.Windows.Forms.CheckBox
  Friend WithEvents chkMeterBets As System.Windows.Forms.CheckBox
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents Label42 As System.Windows.Forms.Label
End Class
