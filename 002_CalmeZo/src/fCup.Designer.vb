<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fCup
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.RGrid = New System.Windows.Forms.DataGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCupName = New System.Windows.Forms.TextBox()
        Me.RScroll = New System.Windows.Forms.HScrollBar()
        Me.RLabel = New System.Windows.Forms.Label()
        Me.txtDate = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cmbGroup = New System.Windows.Forms.ComboBox()
        Me.lv1 = New System.Windows.Forms.ListView()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GridTitle = New System.Windows.Forms.Label()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.pgGeneral = New System.Windows.Forms.TabPage()
        Me.uba1 = New CalmeZo.UBtnArray()
        CType(Me.RGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl.SuspendLayout()
        Me.pgGeneral.SuspendLayout()
        Me.SuspendLayout()
        '
        'RGrid
        '
        Me.RGrid.AllowUserToAddRows = False
        Me.RGrid.AllowUserToDeleteRows = False
        Me.RGrid.AllowUserToResizeColumns = False
        Me.RGrid.AllowUserToResizeRows = False
        Me.RGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RGrid.BackgroundColor = System.Drawing.Color.White
        Me.RGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.RGrid.DefaultCellStyle = DataGridViewCellStyle1
        Me.RGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.RGrid.Location = New System.Drawing.Point(12, 61)
        Me.RGrid.Name = "RGrid"
        Me.RGrid.RowHeadersVisible = False
        Me.RGrid.Size = New System.Drawing.Size(290, 556)
        Me.RGrid.TabIndex = 19
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(18, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 18)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Cup Name:"
        '
        'txtCupName
        '
        Me.txtCupName.BackColor = System.Drawing.Color.White
        Me.txtCupName.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCupName.Location = New System.Drawing.Point(17, 32)
        Me.txtCupName.Name = "txtCupName"
        Me.txtCupName.Size = New System.Drawing.Size(342, 26)
        Me.txtCupName.TabIndex = 9
        Me.txtCupName.Tag = "CupName"
        '
        'RScroll
        '
        Me.RScroll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RScroll.LargeChange = 1
        Me.RScroll.Location = New System.Drawing.Point(993, 12)
        Me.RScroll.Name = "RScroll"
        Me.RScroll.Size = New System.Drawing.Size(173, 18)
        Me.RScroll.TabIndex = 5
        '
        'RLabel
        '
        Me.RLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.RLabel.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RLabel.Location = New System.Drawing.Point(993, 32)
        Me.RLabel.Name = "RLabel"
        Me.RLabel.Size = New System.Drawing.Size(173, 18)
        Me.RLabel.TabIndex = 6
        Me.RLabel.Text = "0 / 0"
        Me.RLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtDate
        '
        Me.txtDate.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDate.Location = New System.Drawing.Point(17, 146)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(168, 26)
        Me.txtDate.TabIndex = 13
        Me.txtDate.Tag = "CupDate"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label10.Location = New System.Drawing.Point(18, 125)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(41, 18)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "Date:"
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(193, 146)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(168, 26)
        Me.TextBox2.TabIndex = 15
        Me.TextBox2.Tag = "Country"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label7.Location = New System.Drawing.Point(195, 125)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(61, 18)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Country:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label15.Location = New System.Drawing.Point(18, 67)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(51, 18)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "Group:"
        '
        'cmbGroup
        '
        Me.cmbGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGroup.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbGroup.FormattingEnabled = True
        Me.cmbGroup.Location = New System.Drawing.Point(17, 88)
        Me.cmbGroup.Name = "cmbGroup"
        Me.cmbGroup.Size = New System.Drawing.Size(344, 26)
        Me.cmbGroup.TabIndex = 11
        '
        'lv1
        '
        Me.lv1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lv1.CheckBoxes = True
        Me.lv1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lv1.HideSelection = False
        Me.lv1.Location = New System.Drawing.Point(551, 32)
        Me.lv1.Name = "lv1"
        Me.lv1.Size = New System.Drawing.Size(281, 472)
        Me.lv1.TabIndex = 17
        Me.lv1.UseCompatibleStateImageBehavior = False
        Me.lv1.View = System.Windows.Forms.View.Details
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(548, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 18)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Teams:"
        '
        'GridTitle
        '
        Me.GridTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.GridTitle.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridTitle.ForeColor = System.Drawing.Color.White
        Me.GridTitle.Location = New System.Drawing.Point(12, 10)
        Me.GridTitle.Name = "GridTitle"
        Me.GridTitle.Size = New System.Drawing.Size(290, 42)
        Me.GridTitle.TabIndex = 78
        Me.GridTitle.Text = "List of Cup Master"
        Me.GridTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabControl
        '
        Me.TabControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl.Controls.Add(Me.pgGeneral)
        Me.TabControl.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl.HotTrack = True
        Me.TabControl.Location = New System.Drawing.Point(308, 61)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(861, 556)
        Me.TabControl.TabIndex = 88894
        '
        'pgGeneral
        '
        Me.pgGeneral.BackColor = System.Drawing.Color.White
        Me.pgGeneral.Controls.Add(Me.Label3)
        Me.pgGeneral.Controls.Add(Me.lv1)
        Me.pgGeneral.Controls.Add(Me.Label15)
        Me.pgGeneral.Controls.Add(Me.txtCupName)
        Me.pgGeneral.Controls.Add(Me.cmbGroup)
        Me.pgGeneral.Controls.Add(Me.Label2)
        Me.pgGeneral.Controls.Add(Me.TextBox2)
        Me.pgGeneral.Controls.Add(Me.Label10)
        Me.pgGeneral.Controls.Add(Me.Label7)
        Me.pgGeneral.Controls.Add(Me.txtDate)
        Me.pgGeneral.Location = New System.Drawing.Point(4, 27)
        Me.pgGeneral.Name = "pgGeneral"
        Me.pgGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pgGeneral.Size = New System.Drawing.Size(853, 525)
        Me.pgGeneral.TabIndex = 0
        Me.pgGeneral.Text = "CUP Master"
        '
        'uba1
        '
        Me.uba1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uba1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.uba1.Location = New System.Drawing.Point(308, 10)
        Me.uba1.Name = "uba1"
        Me.uba1.Size = New System.Drawing.Size(872, 42)
        Me.uba1.TabIndex = 88897
        '
        'fCup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1181, 627)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.RLabel)
        Me.Controls.Add(Me.RScroll)
        Me.Controls.Add(Me.RGrid)
        Me.Controls.Add(Me.GridTitle)
        Me.Controls.Add(Me.uba1)
        Me.KeyPreview = True
        Me.Name = "fCup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cup Master"
        CType(Me.RGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl.ResumeLayout(False)
        Me.pgGeneral.ResumeLayout(False)
        Me.pgGeneral.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RGrid As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCupName As System.Windows.Forms.TextBox
    Friend WithEvents RScroll As System.Windows.Forms.HScrollBar
    Friend WithEvents RLabel As System.Windows.Forms.Label
    Friend WithEvents txtDate As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmbGroup As System.Windows.Forms.ComboBox
    Friend WithEvents lv1 As System.Windows.Forms.ListView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GridTitle As System.Windows.Forms.Label
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents pgGeneral As System.Windows.Forms.TabPage
    Friend WithEvents uba1 As CalmeZo.UBtnArray
End Class
