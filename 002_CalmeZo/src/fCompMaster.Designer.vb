<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fCompMaster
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
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.pgGeneral = New System.Windows.Forms.TabPage()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCompCode = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCompName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GridTitle = New System.Windows.Forms.Label()
        Me.RGrid = New System.Windows.Forms.DataGridView()
        Me.uba1 = New CalmeZo.UBtnArray()
        Me.RLabel = New System.Windows.Forms.Label()
        Me.RScroll = New System.Windows.Forms.HScrollBar()
        Me.TabControl.SuspendLayout()
        Me.pgGeneral.SuspendLayout()
        CType(Me.RGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl
        '
        Me.TabControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl.Controls.Add(Me.pgGeneral)
        Me.TabControl.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl.HotTrack = True
        Me.TabControl.Location = New System.Drawing.Point(307, 59)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(823, 567)
        Me.TabControl.TabIndex = 88892
        '
        'pgGeneral
        '
        Me.pgGeneral.BackColor = System.Drawing.Color.White
        Me.pgGeneral.Controls.Add(Me.txtCity)
        Me.pgGeneral.Controls.Add(Me.Label3)
        Me.pgGeneral.Controls.Add(Me.txtCompCode)
        Me.pgGeneral.Controls.Add(Me.Label1)
        Me.pgGeneral.Controls.Add(Me.txtCompName)
        Me.pgGeneral.Controls.Add(Me.Label2)
        Me.pgGeneral.Location = New System.Drawing.Point(4, 27)
        Me.pgGeneral.Name = "pgGeneral"
        Me.pgGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pgGeneral.Size = New System.Drawing.Size(815, 536)
        Me.pgGeneral.TabIndex = 0
        Me.pgGeneral.Text = "Party Master"
        '
        'txtCity
        '
        Me.txtCity.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCity.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCity.Location = New System.Drawing.Point(12, 91)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(145, 26)
        Me.txtCity.TabIndex = 6
        Me.txtCity.Tag = "CompCity"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(28, 15)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "City"
        '
        'txtCompCode
        '
        Me.txtCompCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCompCode.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompCode.Location = New System.Drawing.Point(200, 91)
        Me.txtCompCode.Name = "txtCompCode"
        Me.txtCompCode.Size = New System.Drawing.Size(141, 26)
        Me.txtCompCode.TabIndex = 4
        Me.txtCompCode.Tag = "CompCode"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(197, 69)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 15)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Code:"
        '
        'txtCompName
        '
        Me.txtCompName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCompName.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompName.Location = New System.Drawing.Point(12, 31)
        Me.txtCompName.Name = "txtCompName"
        Me.txtCompName.Size = New System.Drawing.Size(329, 26)
        Me.txtCompName.TabIndex = 2
        Me.txtCompName.Tag = "CompName"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 15)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Name:"
        '
        'GridTitle
        '
        Me.GridTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.GridTitle.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridTitle.ForeColor = System.Drawing.Color.White
        Me.GridTitle.Location = New System.Drawing.Point(12, 9)
        Me.GridTitle.Name = "GridTitle"
        Me.GridTitle.Size = New System.Drawing.Size(290, 42)
        Me.GridTitle.TabIndex = 88903
        Me.GridTitle.Text = "List of Party Master"
        Me.GridTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RGrid
        '
        Me.RGrid.AllowUserToAddRows = False
        Me.RGrid.AllowUserToDeleteRows = False
        Me.RGrid.AllowUserToResizeColumns = False
        Me.RGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.White
        Me.RGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle17
        Me.RGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RGrid.BackgroundColor = System.Drawing.Color.White
        Me.RGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.RGrid.DefaultCellStyle = DataGridViewCellStyle18
        Me.RGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.RGrid.Location = New System.Drawing.Point(12, 59)
        Me.RGrid.Name = "RGrid"
        Me.RGrid.RowHeadersVisible = False
        Me.RGrid.Size = New System.Drawing.Size(290, 567)
        Me.RGrid.TabIndex = 88902
        '
        'uba1
        '
        Me.uba1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uba1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.uba1.Location = New System.Drawing.Point(307, 9)
        Me.uba1.Name = "uba1"
        Me.uba1.Size = New System.Drawing.Size(823, 42)
        Me.uba1.TabIndex = 88906
        '
        'RLabel
        '
        Me.RLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RLabel.BackColor = System.Drawing.Color.Gold
        Me.RLabel.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RLabel.Location = New System.Drawing.Point(953, 32)
        Me.RLabel.Name = "RLabel"
        Me.RLabel.Size = New System.Drawing.Size(173, 17)
        Me.RLabel.TabIndex = 88908
        Me.RLabel.Text = "0 / 0"
        Me.RLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RScroll
        '
        Me.RScroll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RScroll.LargeChange = 1
        Me.RScroll.Location = New System.Drawing.Point(953, 12)
        Me.RScroll.Name = "RScroll"
        Me.RScroll.Size = New System.Drawing.Size(173, 18)
        Me.RScroll.TabIndex = 88907
        '
        'fCompMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1142, 638)
        Me.Controls.Add(Me.RLabel)
        Me.Controls.Add(Me.RScroll)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.uba1)
        Me.Controls.Add(Me.GridTitle)
        Me.Controls.Add(Me.RGrid)
        Me.Name = "fCompMaster"
        Me.Text = "fCompMaster"
        Me.TabControl.ResumeLayout(False)
        Me.pgGeneral.ResumeLayout(False)
        Me.pgGeneral.PerformLayout()
        CType(Me.RGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents pgGeneral As System.Windows.Forms.TabPage
    Friend WithEvents txtCompCode As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCompName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents uba1 As CalmeZo.UBtnArray
    Friend WithEvents GridTitle As System.Windows.Forms.Label
    Friend WithEvents RGrid As System.Windows.Forms.DataGridView
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents RLabel As System.Windows.Forms.Label
    Friend WithEvents RScroll As System.Windows.Forms.HScrollBar
End Class
