<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fPartyLedger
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
        Me.uba1 = New CalmeZo.UBtnArray()
        Me.lblFromDttxt = New System.Windows.Forms.Label()
        Me.lblFromDt = New System.Windows.Forms.Label()
        Me.lblToDttxt = New System.Windows.Forms.Label()
        Me.lblToDt = New System.Windows.Forms.Label()
        Me.lblTotalName = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.lblParty = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Grid = New System.Windows.Forms.DataGridView()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uba1
        '
        Me.uba1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uba1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.uba1.Location = New System.Drawing.Point(12, 11)
        Me.uba1.Name = "uba1"
        Me.uba1.Size = New System.Drawing.Size(1044, 42)
        Me.uba1.TabIndex = 0
        '
        'lblFromDttxt
        '
        Me.lblFromDttxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFromDttxt.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFromDttxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(5, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(5, Byte), Integer))
        Me.lblFromDttxt.ForeColor = System.Drawing.Color.White
        Me.lblFromDttxt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblFromDttxt.Location = New System.Drawing.Point(664, 58)
        Me.lblFromDttxt.Name = "lblFromDttxt"
        Me.lblFromDttxt.Size = New System.Drawing.Size(128, 18)
        Me.lblFromDttxt.TabIndex = 1
        Me.lblFromDttxt.Text = "From Date"
        '
        'lblFromDt
        '
        Me.lblFromDt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFromDt.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFromDt.BackColor = System.Drawing.Color.White
        Me.lblFromDt.ForeColor = System.Drawing.Color.Black
        Me.lblFromDt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblFromDt.Location = New System.Drawing.Point(664, 78)
        Me.lblFromDt.Name = "lblFromDt"
        Me.lblFromDt.Size = New System.Drawing.Size(128, 18)
        Me.lblFromDt.TabIndex = 2
        '
        'lblToDttxt
        '
        Me.lblToDttxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblToDttxt.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToDttxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(5, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(5, Byte), Integer))
        Me.lblToDttxt.ForeColor = System.Drawing.Color.White
        Me.lblToDttxt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblToDttxt.Location = New System.Drawing.Point(796, 58)
        Me.lblToDttxt.Name = "lblToDttxt"
        Me.lblToDttxt.Size = New System.Drawing.Size(128, 18)
        Me.lblToDttxt.TabIndex = 3
        Me.lblToDttxt.Text = "To Date"
        '
        'lblToDt
        '
        Me.lblToDt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblToDt.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToDt.BackColor = System.Drawing.Color.White
        Me.lblToDt.ForeColor = System.Drawing.Color.Black
        Me.lblToDt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblToDt.Location = New System.Drawing.Point(796, 78)
        Me.lblToDt.Name = "lblToDt"
        Me.lblToDt.Size = New System.Drawing.Size(128, 18)
        Me.lblToDt.TabIndex = 4
        '
        'lblTotalName
        '
        Me.lblTotalName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalName.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTotalName.ForeColor = System.Drawing.Color.White
        Me.lblTotalName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTotalName.Location = New System.Drawing.Point(928, 58)
        Me.lblTotalName.Name = "lblTotalName"
        Me.lblTotalName.Size = New System.Drawing.Size(128, 18)
        Me.lblTotalName.TabIndex = 5
        Me.lblTotalName.Text = "Balance"
        '
        'lblTotal
        '
        Me.lblTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotal.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.BackColor = System.Drawing.Color.White
        Me.lblTotal.ForeColor = System.Drawing.Color.Black
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTotal.Location = New System.Drawing.Point(928, 78)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(128, 18)
        Me.lblTotal.TabIndex = 6
        Me.lblTotal.Text = "0.00"
        '
        'lblParty
        '
        Me.lblParty.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParty.Location = New System.Drawing.Point(12, 68)
        Me.lblParty.Name = "lblParty"
        Me.lblParty.Size = New System.Drawing.Size(640, 18)
        Me.lblParty.TabIndex = 7
        '
        'Label22
        '
        Me.Label22.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Location = New System.Drawing.Point(12, 100)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(1044, 4)
        Me.Label22.TabIndex = 8
        '
        'Grid
        '
        Me.Grid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid.AllowUserToAddRows = False
        Me.Grid.AllowUserToDeleteRows = False
        Me.Grid.AllowUserToResizeRows = False
        Me.Grid.BackgroundColor = System.Drawing.Color.White
        Me.Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.Grid.ReadOnly = True
        Me.Grid.RowHeadersVisible = False
        Me.Grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grid.Location = New System.Drawing.Point(12, 108)
        Me.Grid.Name = "Grid"
        Me.Grid.Size = New System.Drawing.Size(1044, 515)
        Me.Grid.TabIndex = 9
        '
        'fPartyLedger
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1068, 635)
        Me.Controls.Add(Me.uba1)
        Me.Controls.Add(Me.lblFromDttxt)
        Me.Controls.Add(Me.lblFromDt)
        Me.Controls.Add(Me.lblToDttxt)
        Me.Controls.Add(Me.lblToDt)
        Me.Controls.Add(Me.lblTotalName)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.lblParty)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Grid)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.KeyPreview = True
        Me.Name = "fPartyLedger"
        Me.Text = "Party Ledger"
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uba1 As CalmeZo.UBtnArray
    Friend WithEvents lblFromDttxt As System.Windows.Forms.Label
    Friend WithEvents lblFromDt As System.Windows.Forms.Label
    Friend WithEvents lblToDttxt As System.Windows.Forms.Label
    Friend WithEvents lblToDt As System.Windows.Forms.Label
    Friend WithEvents lblTotalName As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents lblParty As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Grid As System.Windows.Forms.DataGridView
End Class
