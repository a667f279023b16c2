<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fCashBook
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
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Grid = New System.Windows.Forms.DataGridView()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.lblTotalName = New System.Windows.Forms.Label()
        Me.uba1 = New CalmeZo.UBtnArray()
        Me.lblToDt = New System.Windows.Forms.Label()
        Me.lblToDttxt = New System.Windows.Forms.Label()
        Me.lblFromDt = New System.Windows.Forms.Label()
        Me.lblFromDttxt = New System.Windows.Forms.Label()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Grid
        '
        Me.Grid.AllowUserToAddRows = False
        Me.Grid.AllowUserToDeleteRows = False
        Me.Grid.AllowUserToResizeRows = False
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.Grid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Grid.DefaultCellStyle = DataGridViewCellStyle6
        Me.Grid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.Grid.ReadOnly = True
        Me.Grid.Location = New System.Drawing.Point(12, 84)
        Me.Grid.Name = "Grid"
        Me.Grid.RowHeadersVisible = False
        Me.Grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grid.Size = New System.Drawing.Size(1001, 539)
        Me.Grid.TabIndex = 3
        '
        'Label22
        '
        Me.Label22.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Location = New System.Drawing.Point(12, 74)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(1001, 4)
        Me.Label22.TabIndex = 14
        '
        'lblTotal
        '
        Me.lblTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotal.BackColor = System.Drawing.Color.White
        Me.lblTotal.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.Black
        Me.lblTotal.Location = New System.Drawing.Point(881, 32)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(128, 18)
        Me.lblTotal.TabIndex = 13
        Me.lblTotal.Text = "0.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTotalName
        '
        Me.lblTotalName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalName.BackColor = System.Drawing.Color.Gold
        Me.lblTotalName.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalName.ForeColor = System.Drawing.Color.White
        Me.lblTotalName.Location = New System.Drawing.Point(881, 13)
        Me.lblTotalName.Name = "lblTotalName"
        Me.lblTotalName.Size = New System.Drawing.Size(128, 18)
        Me.lblTotalName.TabIndex = 12
        Me.lblTotalName.Text = "Total Balance"
        Me.lblTotalName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'uba1
        '
        Me.uba1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uba1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.uba1.Location = New System.Drawing.Point(12, 11)
        Me.uba1.Name = "uba1"
        Me.uba1.Size = New System.Drawing.Size(1012, 42)
        Me.uba1.TabIndex = 88901
        '
        'lblToDt
        '
        Me.lblToDt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblToDt.BackColor = System.Drawing.Color.White
        Me.lblToDt.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToDt.ForeColor = System.Drawing.Color.Black
        Me.lblToDt.Location = New System.Drawing.Point(747, 33)
        Me.lblToDt.Name = "lblToDt"
        Me.lblToDt.Size = New System.Drawing.Size(128, 18)
        Me.lblToDt.TabIndex = 88905
        Me.lblToDt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblToDttxt
        '
        Me.lblToDttxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblToDttxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(5, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(5, Byte), Integer))
        Me.lblToDttxt.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToDttxt.ForeColor = System.Drawing.Color.White
        Me.lblToDttxt.Location = New System.Drawing.Point(747, 13)
        Me.lblToDttxt.Name = "lblToDttxt"
        Me.lblToDttxt.Size = New System.Drawing.Size(128, 18)
        Me.lblToDttxt.TabIndex = 88904
        Me.lblToDttxt.Text = "To Date"
        Me.lblToDttxt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFromDt
        '
        Me.lblFromDt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFromDt.BackColor = System.Drawing.Color.White
        Me.lblFromDt.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFromDt.ForeColor = System.Drawing.Color.Black
        Me.lblFromDt.Location = New System.Drawing.Point(613, 33)
        Me.lblFromDt.Name = "lblFromDt"
        Me.lblFromDt.Size = New System.Drawing.Size(128, 18)
        Me.lblFromDt.TabIndex = 88903
        Me.lblFromDt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFromDttxt
        '
        Me.lblFromDttxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFromDttxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(5, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(5, Byte), Integer))
        Me.lblFromDttxt.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFromDttxt.ForeColor = System.Drawing.Color.White
        Me.lblFromDttxt.Location = New System.Drawing.Point(613, 13)
        Me.lblFromDttxt.Name = "lblFromDttxt"
        Me.lblFromDttxt.Size = New System.Drawing.Size(128, 18)
        Me.lblFromDttxt.TabIndex = 88902
        Me.lblFromDttxt.Text = "From Date"
        Me.lblFromDttxt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fCashBook
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1028, 635)
        Me.Controls.Add(Me.lblToDt)
        Me.Controls.Add(Me.lblToDttxt)
        Me.Controls.Add(Me.lblFromDt)
        Me.Controls.Add(Me.lblFromDttxt)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.lblTotalName)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.uba1)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fCashBook"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cash Book"
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Grid As System.Windows.Forms.DataGridView
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents lblTotalName As System.Windows.Forms.Label
    Friend WithEvents uba1 As CalmeZo.UBtnArray
    Friend WithEvents lblToDt As System.Windows.Forms.Label
    Friend WithEvents lblToDttxt As System.Windows.Forms.Label
    Friend WithEvents lblFromDt As System.Windows.Forms.Label
    Friend WithEvents lblFromDttxt As System.Windows.Forms.Label
End Class
