<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Capture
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_Capture))
        Me.btnAdd = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.txtTaskDescription = New System.Windows.Forms.TextBox()
        Me.llAdvancedOptions = New System.Windows.Forms.LinkLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboMapPart = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.ButtonAdv1 = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.ImageListMapPartExplorer = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        CType(Me.cboMapPart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnAdd.BeforeTouchSize = New System.Drawing.Size(112, 32)
        Me.btnAdd.Enabled = False
        Me.btnAdd.ForeColor = System.Drawing.Color.White
        Me.btnAdd.Location = New System.Drawing.Point(506, 106)
        Me.btnAdd.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(112, 32)
        Me.btnAdd.TabIndex = 4
        Me.btnAdd.Text = "Queue"
        Me.btnAdd.ThemeName = "Metro"
        Me.ToolTip1.SetToolTip(Me.btnAdd, "Send this Task to the Queue to be processed when MindManager is next opened.")
        Me.btnAdd.UseVisualStyle = True
        '
        'txtTaskDescription
        '
        Me.txtTaskDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTaskDescription.Location = New System.Drawing.Point(8, 8)
        Me.txtTaskDescription.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtTaskDescription.Name = "txtTaskDescription"
        Me.txtTaskDescription.Size = New System.Drawing.Size(610, 26)
        Me.txtTaskDescription.TabIndex = 1
        Me.txtTaskDescription.Text = "Enter Task Text"
        Me.ToolTip1.SetToolTip(Me.txtTaskDescription, "Enter the Task Text that will be used as the Tpic Text in the Target Map.")
        '
        'llAdvancedOptions
        '
        Me.llAdvancedOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.llAdvancedOptions.AutoSize = True
        Me.llAdvancedOptions.Location = New System.Drawing.Point(12, 106)
        Me.llAdvancedOptions.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.llAdvancedOptions.Name = "llAdvancedOptions"
        Me.llAdvancedOptions.Size = New System.Drawing.Size(161, 20)
        Me.llAdvancedOptions.TabIndex = 5
        Me.llAdvancedOptions.TabStop = True
        Me.llAdvancedOptions.Text = "Advanced Options >>"
        Me.ToolTip1.SetToolTip(Me.llAdvancedOptions, "Access advanced settings such as Priority, Progress, Resources etc.")
        '
        'cboMapPart
        '
        Me.cboMapPart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMapPart.BackColor = System.Drawing.Color.White
        Me.cboMapPart.BeforeTouchSize = New System.Drawing.Size(610, 26)
        Me.cboMapPart.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.cboMapPart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMapPart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMapPart.Location = New System.Drawing.Point(8, 44)
        Me.cboMapPart.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboMapPart.MaxDropDownItems = 20
        Me.cboMapPart.Name = "cboMapPart"
        Me.cboMapPart.Size = New System.Drawing.Size(610, 26)
        Me.cboMapPart.Sorted = True
        Me.cboMapPart.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
        Me.cboMapPart.TabIndex = 6
        Me.cboMapPart.ThemeName = "Metro"
        Me.ToolTip1.SetToolTip(Me.cboMapPart, "Select the Task Map Part to use for this Task.")
        '
        'ButtonAdv1
        '
        Me.ButtonAdv1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonAdv1.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.ButtonAdv1.BackColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.ButtonAdv1.BeforeTouchSize = New System.Drawing.Size(112, 32)
        Me.ButtonAdv1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonAdv1.ForeColor = System.Drawing.Color.White
        Me.ButtonAdv1.Location = New System.Drawing.Point(386, 106)
        Me.ButtonAdv1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ButtonAdv1.Name = "ButtonAdv1"
        Me.ButtonAdv1.Size = New System.Drawing.Size(112, 32)
        Me.ButtonAdv1.TabIndex = 7
        Me.ButtonAdv1.Text = "Hide"
        Me.ButtonAdv1.ThemeName = "Metro"
        Me.ToolTip1.SetToolTip(Me.ButtonAdv1, "Send this Task to the Queue to be processed when MindManager is next opened.")
        Me.ButtonAdv1.UseVisualStyle = True
        '
        'ImageListMapPartExplorer
        '
        Me.ImageListMapPartExplorer.ImageStream = CType(resources.GetObject("ImageListMapPartExplorer.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListMapPartExplorer.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListMapPartExplorer.Images.SetKeyName(0, "folder.ico")
        Me.ImageListMapPartExplorer.Images.SetKeyName(1, "elements_branch.ico")
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Info
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.ButtonAdv1)
        Me.Panel1.Controls.Add(Me.btnAdd)
        Me.Panel1.Controls.Add(Me.cboMapPart)
        Me.Panel1.Controls.Add(Me.llAdvancedOptions)
        Me.Panel1.Controls.Add(Me.txtTaskDescription)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(628, 160)
        Me.Panel1.TabIndex = 7
        '
        'F_Capture
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(144.0!, 144.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.ButtonAdv1
        Me.ClientSize = New System.Drawing.Size(628, 160)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_Capture"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Task-Q"
        CType(Me.cboMapPart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnAdd As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents txtTaskDescription As System.Windows.Forms.TextBox
    Friend WithEvents llAdvancedOptions As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cboMapPart As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents ImageListMapPartExplorer As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonAdv1 As Syncfusion.Windows.Forms.ButtonAdv

End Class
