<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fCupSummary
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.lblWonBy = New System.Windows.Forms.Label
        Me.lblCupName = New System.Windows.Forms.Label
        Me.Grid = New System.Windows.Forms.DataGridView
        Me.lblCup1 = New System.Windows.Forms.Label
        Me.lblNo = New System.Windows.Forms.Label
        Me.lblPL = New System.Windows.Forms.Label
        Me.lblPLName = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbGroups = New System.Windows.Forms.ComboBox
        Me.uba1 = New CalmeZo.UBtnArray
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblWonBy
        '
        Me.lblWonBy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWonBy.BackColor = System.Drawing.Color.White
        Me.lblWonBy.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWonBy.ForeColor = System.Drawing.Color.Black
        Me.lblWonBy.Location = New System.Drawing.Point(609, 31)
        Me.lblWonBy.Name = "lblWonBy"
        Me.lblWonBy.Size = New System.Drawing.Size(121, 18)
        Me.lblWonBy.TabIndex = 112
        Me.lblWonBy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCupName
        '
        Me.lblCupName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCupName.BackColor = System.Drawing.Color.White
        Me.lblCupName.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCupName.ForeColor = System.Drawing.Color.Black
        Me.lblCupName.Location = New System.Drawing.Point(372, 31)
        Me.lblCupName.Name = "lblCupName"
        Me.lblCupName.Size = New System.Drawing.Size(231, 18)
        Me.lblCupName.TabIndex = 111
        Me.lblCupName.Text = "15 Overs"
        Me.lblCupName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Grid.DefaultCellStyle = DataGridViewCellStyle1
        Me.Grid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.Grid.Location = New System.Drawing.Point(10, 61)
        Me.Grid.Name = "Grid"
        Me.Grid.RowHeadersVisible = False
        Me.Grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.Grid.Size = New System.Drawing.Size(1000, 329)
        Me.Grid.TabIndex = 110
        '
        'lblCup1
        '
        Me.lblCup1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCup1.BackColor = System.Drawing.Color.FromArgb(CType(CType(5, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(5, Byte), Integer))
        Me.lblCup1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCup1.ForeColor = System.Drawing.Color.White
        Me.lblCup1.Location = New System.Drawing.Point(372, 12)
        Me.lblCup1.Name = "lblCup1"
        Me.lblCup1.Size = New System.Drawing.Size(231, 18)
        Me.lblCup1.TabIndex = 107
        Me.lblCup1.Text = "Cup"
        Me.lblCup1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNo
        '
        Me.lblNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(5, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(5, Byte), Integer))
        Me.lblNo.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNo.ForeColor = System.Drawing.Color.White
        Me.lblNo.Location = New System.Drawing.Point(609, 12)
        Me.lblNo.Name = "lblNo"
        Me.lblNo.Size = New System.Drawing.Size(121, 18)
        Me.lblNo.TabIndex = 108
        Me.lblNo.Text = "Won By"
        Me.lblNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPL
        '
        Me.lblPL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPL.BackColor = System.Drawing.Color.White
        Me.lblPL.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPL.ForeColor = System.Drawing.Color.Black
        Me.lblPL.Location = New System.Drawing.Point(736, 31)
        Me.lblPL.Name = "lblPL"
        Me.lblPL.Size = New System.Drawing.Size(128, 18)
        Me.lblPL.TabIndex = 118
        Me.lblPL.Text = "0.00"
        Me.lblPL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPLName
        '
        Me.lblPLName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPLName.BackColor = System.Drawing.Color.FromArgb(CType(CType(5, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(5, Byte), Integer))
        Me.lblPLName.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPLName.ForeColor = System.Drawing.Color.White
        Me.lblPLName.Location = New System.Drawing.Point(736, 12)
        Me.lblPLName.Name = "lblPLName"
        Me.lblPLName.Size = New System.Drawing.Size(128, 18)
        Me.lblPLName.TabIndex = 117
        Me.lblPLName.Text = "Profit/Loss"
        Me.lblPLName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(5, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(5, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(870, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(138, 18)
        Me.Label1.TabIndex = 119
        Me.Label1.Text = "Groups"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbGroups
        '
        Me.cmbGroups.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbGroups.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGroups.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbGroups.FormattingEnabled = True
        Me.cmbGroups.Location = New System.Drawing.Point(870, 30)
        Me.cmbGroups.Name = "cmbGroups"
        Me.cmbGroups.Size = New System.Drawing.Size(138, 22)
        Me.cmbGroups.TabIndex = 120
        '
        'uba1
        '
        Me.uba1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uba1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.uba1.Location = New System.Drawing.Point(10, 10)
        Me.uba1.Name = "uba1"
        Me.uba1.Size = New System.Drawing.Size(1008, 42)
        Me.uba1.TabIndex = 88903
        '
        'fCupSummary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1020, 401)
        Me.Controls.Add(Me.cmbGroups)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblPL)
        Me.Controls.Add(Me.lblPLName)
        Me.Controls.Add(Me.lblWonBy)
        Me.Controls.Add(Me.lblCupName)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.lblCup1)
        Me.Controls.Add(Me.lblNo)
        Me.Controls.Add(Me.uba1)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fCupSummary"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cup Summary Report"
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblWonBy As System.Windows.Forms.Label
    Friend WithEvents lblCupName As System.Windows.Forms.Label
    Friend WithEvents Grid As System.Windows.Forms.DataGridView
    Friend WithEvents lblCup1 As System.Windows.Forms.Label
    Friend WithEvents lblNo As System.Windows.Forms.Label
    Friend WithEvents lblPL As System.Windows.Forms.Label
    Friend WithEvents lblPLName As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbGroups As System.Windows.Forms.ComboBox
    Friend WithEvents uba1 As CalmeZo.UBtnArray
End Class
