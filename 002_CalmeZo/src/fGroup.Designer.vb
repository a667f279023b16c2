<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fGroup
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
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txtGroup = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.RGrid = New System.Windows.Forms.DataGridView()
        Me.GridTitle = New System.Windows.Forms.Label()
        Me.RLabel = New System.Windows.Forms.Label()
        Me.RScroll = New System.Windows.Forms.HScrollBar()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.pgGeneral = New System.Windows.Forms.TabPage()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.uba1 = New CalmeZo.UBtnArray()
        CType(Me.RGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl.SuspendLayout()
        Me.pgGeneral.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtGroup
        '
        Me.txtGroup.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtGroup.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGroup.Location = New System.Drawing.Point(13, 33)
        Me.txtGroup.Name = "txtGroup"
        Me.txtGroup.Size = New System.Drawing.Size(328, 26)
        Me.txtGroup.TabIndex = 6
        Me.txtGroup.Tag = "GroupName"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 18)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Group Name:"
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
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.RGrid.DefaultCellStyle = DataGridViewCellStyle10
        Me.RGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.RGrid.Location = New System.Drawing.Point(12, 61)
        Me.RGrid.Name = "RGrid"
        Me.RGrid.RowHeadersVisible = False
        Me.RGrid.Size = New System.Drawing.Size(290, 554)
        Me.RGrid.TabIndex = 41
        '
        'GridTitle
        '
        Me.GridTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.GridTitle.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridTitle.ForeColor = System.Drawing.Color.White
        Me.GridTitle.Location = New System.Drawing.Point(12, 12)
        Me.GridTitle.Name = "GridTitle"
        Me.GridTitle.Size = New System.Drawing.Size(290, 42)
        Me.GridTitle.TabIndex = 83
        Me.GridTitle.Text = "List of Group Master"
        Me.GridTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RLabel
        '
        Me.RLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RLabel.BackColor = System.Drawing.Color.Gold
        Me.RLabel.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RLabel.ForeColor = System.Drawing.Color.Black
        Me.RLabel.Location = New System.Drawing.Point(992, 34)
        Me.RLabel.Name = "RLabel"
        Me.RLabel.Size = New System.Drawing.Size(173, 17)
        Me.RLabel.TabIndex = 82
        Me.RLabel.Text = "0 / 0"
        Me.RLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RScroll
        '
        Me.RScroll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RScroll.LargeChange = 1
        Me.RScroll.Location = New System.Drawing.Point(992, 14)
        Me.RScroll.Name = "RScroll"
        Me.RScroll.Size = New System.Drawing.Size(173, 18)
        Me.RScroll.TabIndex = 81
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
        Me.TabControl.TabIndex = 88893
        '
        'pgGeneral
        '
        Me.pgGeneral.BackColor = System.Drawing.Color.White
        Me.pgGeneral.Controls.Add(Me.Label3)
        Me.pgGeneral.Controls.Add(Me.txtGroup)
        Me.pgGeneral.Controls.Add(Me.Label2)
        Me.pgGeneral.Location = New System.Drawing.Point(4, 27)
        Me.pgGeneral.Name = "pgGeneral"
        Me.pgGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pgGeneral.Size = New System.Drawing.Size(853, 525)
        Me.pgGeneral.TabIndex = 0
        Me.pgGeneral.Text = "Group Master"
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(13, 89)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(826, 4)
        Me.Label3.TabIndex = 92
        '
        'uba1
        '
        Me.uba1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uba1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.uba1.Location = New System.Drawing.Point(308, 12)
        Me.uba1.Name = "uba1"
        Me.uba1.Size = New System.Drawing.Size(871, 42)
        Me.uba1.TabIndex = 88894
        '
        'fGroup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1181, 627)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.GridTitle)
        Me.Controls.Add(Me.RLabel)
        Me.Controls.Add(Me.RScroll)
        Me.Controls.Add(Me.RGrid)
        Me.Controls.Add(Me.uba1)
        Me.KeyPreview = True
        Me.Name = "fGroup"
        Me.Text = "Group Master"
        CType(Me.RGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl.ResumeLayout(False)
        Me.pgGeneral.ResumeLayout(False)
        Me.pgGeneral.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtGroup As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RGrid As System.Windows.Forms.DataGridView
    Friend WithEvents GridTitle As System.Windows.Forms.Label
    Friend WithEvents RLabel As System.Windows.Forms.Label
    Friend WithEvents RScroll As System.Windows.Forms.HScrollBar
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents pgGeneral As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents uba1 As CalmeZo.UBtnArray
End Class
