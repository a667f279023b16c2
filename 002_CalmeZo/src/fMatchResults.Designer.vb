<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fMatchResults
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
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.Grid = New System.Windows.Forms.DataGridView
        Me.uba1 = New CalmeZo.UBtnArray
        Me.lblToDt = New System.Windows.Forms.Label
        Me.lblToDttxt = New System.Windows.Forms.Label
        Me.lblFromDt = New System.Windows.Forms.Label
        Me.lblFromDttxt = New System.Windows.Forms.Label
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Grid
        '
        Me.Grid.AllowUserToAddRows = False
        Me.Grid.AllowUserToDeleteRows = False
        Me.Grid.AllowUserToResizeRows = False
        Me.Grid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Grid.DefaultCellStyle = DataGridViewCellStyle5
        Me.Grid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.Grid.Location = New System.Drawing.Point(10, 60)
        Me.Grid.Name = "Grid"
        Me.Grid.RowHeadersVisible = False
        Me.Grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.Grid.Size = New System.Drawing.Size(1010, 330)
        Me.Grid.TabIndex = 110
        '
        'uba1
        '
        Me.uba1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uba1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.uba1.Location = New System.Drawing.Point(7, 10)
        Me.uba1.Name = "uba1"
        Me.uba1.Size = New System.Drawing.Size(1018, 42)
        Me.uba1.TabIndex = 88902
        '
        'lblToDt
        '
        Me.lblToDt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblToDt.BackColor = System.Drawing.Color.White
        Me.lblToDt.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToDt.ForeColor = System.Drawing.Color.Black
        Me.lblToDt.Location = New System.Drawing.Point(888, 32)
        Me.lblToDt.Name = "lblToDt"
        Me.lblToDt.Size = New System.Drawing.Size(128, 18)
        Me.lblToDt.TabIndex = 88909
        Me.lblToDt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblToDttxt
        '
        Me.lblToDttxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblToDttxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(5, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(5, Byte), Integer))
        Me.lblToDttxt.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToDttxt.ForeColor = System.Drawing.Color.White
        Me.lblToDttxt.Location = New System.Drawing.Point(888, 12)
        Me.lblToDttxt.Name = "lblToDttxt"
        Me.lblToDttxt.Size = New System.Drawing.Size(128, 18)
        Me.lblToDttxt.TabIndex = 88908
        Me.lblToDttxt.Text = "To Date"
        Me.lblToDttxt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFromDt
        '
        Me.lblFromDt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFromDt.BackColor = System.Drawing.Color.White
        Me.lblFromDt.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFromDt.ForeColor = System.Drawing.Color.Black
        Me.lblFromDt.Location = New System.Drawing.Point(754, 32)
        Me.lblFromDt.Name = "lblFromDt"
        Me.lblFromDt.Size = New System.Drawing.Size(128, 18)
        Me.lblFromDt.TabIndex = 88907
        Me.lblFromDt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFromDttxt
        '
        Me.lblFromDttxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFromDttxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(5, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(5, Byte), Integer))
        Me.lblFromDttxt.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFromDttxt.ForeColor = System.Drawing.Color.White
        Me.lblFromDttxt.Location = New System.Drawing.Point(754, 12)
        Me.lblFromDttxt.Name = "lblFromDttxt"
        Me.lblFromDttxt.Size = New System.Drawing.Size(128, 18)
        Me.lblFromDttxt.TabIndex = 88906
        Me.lblFromDttxt.Text = "From Date"
        Me.lblFromDttxt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fMatchResults
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1028, 401)
        Me.Controls.Add(Me.lblToDt)
        Me.Controls.Add(Me.lblToDttxt)
        Me.Controls.Add(Me.lblFromDt)
        Me.Controls.Add(Me.lblFromDttxt)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.uba1)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fMatchResults"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Profit Summary Report"
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Grid As System.Windows.Forms.DataGridView
    Friend WithEvents uba1 As CalmeZo.UBtnArray
    Friend WithEvents lblToDt As System.Windows.Forms.Label
    Friend WithEvents lblToDttxt As System.Windows.Forms.Label
    Friend WithEvents lblFromDt As System.Windows.Forms.Label
    Friend WithEvents lblFromDttxt As System.Windows.Forms.Label
End Class
