<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Advanced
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_Advanced))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.txtResources = New System.Windows.Forms.TextBox()
        Me.cbxMilestone = New System.Windows.Forms.CheckBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.cboProgress = New System.Windows.Forms.ComboBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.cboPriority = New System.Windows.Forms.ComboBox()
        Me.cboDateType = New System.Windows.Forms.ComboBox()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.nudDuration = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.cboDurationUnit = New System.Windows.Forms.ComboBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.llClearClipboard = New System.Windows.Forms.LinkLabel()
        Me.llNotesPreview = New System.Windows.Forms.LinkLabel()
        Me.cbxSendHyperlink = New System.Windows.Forms.CheckBox()
        Me.cbxSendNotes = New System.Windows.Forms.CheckBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.pbRemoveTargetMap = New System.Windows.Forms.PictureBox()
        Me.pbAddTargetMap = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.cboTargetMap = New System.Windows.Forms.ComboBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnSend = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.llSettings = New System.Windows.Forms.LinkLabel()
        Me.txtTaskName = New System.Windows.Forms.TextBox()
        Me.ilPriority = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblWaitingTasks = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDuration, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.pbRemoveTargetMap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbAddTargetMap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox5)
        Me.GroupBox1.Controls.Add(Me.PictureBox6)
        Me.GroupBox1.Controls.Add(Me.txtResources)
        Me.GroupBox1.Controls.Add(Me.cbxMilestone)
        Me.GroupBox1.Controls.Add(Me.PictureBox10)
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.GroupBox1.Controls.Add(Me.PictureBox9)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.PictureBox8)
        Me.GroupBox1.Controls.Add(Me.cboProgress)
        Me.GroupBox1.Controls.Add(Me.PictureBox7)
        Me.GroupBox1.Controls.Add(Me.cboPriority)
        Me.GroupBox1.Controls.Add(Me.cboDateType)
        Me.GroupBox1.Controls.Add(Me.dtpDate)
        Me.GroupBox1.Controls.Add(Me.nudDuration)
        Me.GroupBox1.Controls.Add(Me.cboDurationUnit)
        Me.GroupBox1.Location = New System.Drawing.Point(19, 78)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox1.Size = New System.Drawing.Size(447, 232)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Customize Task Elements"
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(22, 157)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 15
        Me.PictureBox5.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox5, "Add/update Resources for the current Task.")
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(22, 197)
        Me.PictureBox6.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox6.TabIndex = 8
        Me.PictureBox6.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox6, "Mark this Task as a Milestone.")
        '
        'txtResources
        '
        Me.txtResources.Location = New System.Drawing.Point(56, 157)
        Me.txtResources.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtResources.Name = "txtResources"
        Me.txtResources.Size = New System.Drawing.Size(370, 26)
        Me.txtResources.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtResources, "ENter Resources for the Task")
        '
        'cbxMilestone
        '
        Me.cbxMilestone.AutoSize = True
        Me.cbxMilestone.Location = New System.Drawing.Point(56, 197)
        Me.cbxMilestone.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cbxMilestone.Name = "cbxMilestone"
        Me.cbxMilestone.Size = New System.Drawing.Size(22, 21)
        Me.cbxMilestone.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.cbxMilestone, "Set this Task as a Milestone")
        Me.cbxMilestone.UseVisualStyleBackColor = True
        '
        'PictureBox10
        '
        Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
        Me.PictureBox10.Location = New System.Drawing.Point(230, 117)
        Me.PictureBox10.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox10.TabIndex = 8
        Me.PictureBox10.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox10, "Select/update the Duration Unit to be used with this Task.")
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(230, 35)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 5
        Me.PictureBox2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox2, "Update the Progress for this Task")
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
        Me.PictureBox9.Location = New System.Drawing.Point(22, 117)
        Me.PictureBox9.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox9.TabIndex = 8
        Me.PictureBox9.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox9, "Select/update the Duration to be used with this Task.")
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(22, 35)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "Update the Priority for this Task")
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(230, 77)
        Me.PictureBox8.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox8.TabIndex = 8
        Me.PictureBox8.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox8, "Select the Date to be used with this Task.")
        '
        'cboProgress
        '
        Me.cboProgress.FormattingEnabled = True
        Me.cboProgress.Items.AddRange(New Object() {"None", "0 % - not started", "10 %", "25 %", "35 %", "50 %", "65 %", "75 %", "90 %", "100 % - finished"})
        Me.cboProgress.Location = New System.Drawing.Point(262, 32)
        Me.cboProgress.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboProgress.Name = "cboProgress"
        Me.cboProgress.Size = New System.Drawing.Size(163, 28)
        Me.cboProgress.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cboProgress, "Set the Progress value")
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(22, 77)
        Me.PictureBox7.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox7.TabIndex = 8
        Me.PictureBox7.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox7, "Select the Date Type for this Task.")
        '
        'cboPriority
        '
        Me.cboPriority.FormattingEnabled = True
        Me.cboPriority.Items.AddRange(New Object() {"None", "Priority 1", "Priority 2", "Priority 3", "Priority 4", "Priority 5", "Priority 6", "Priority 7", "Priority 8", "Priority 9"})
        Me.cboPriority.Location = New System.Drawing.Point(56, 32)
        Me.cboPriority.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboPriority.Name = "cboPriority"
        Me.cboPriority.Size = New System.Drawing.Size(163, 28)
        Me.cboPriority.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cboPriority, "Set the Priority value")
        '
        'cboDateType
        '
        Me.cboDateType.FormattingEnabled = True
        Me.cboDateType.Items.AddRange(New Object() {"None", "Start", "Due"})
        Me.cboDateType.Location = New System.Drawing.Point(56, 74)
        Me.cboDateType.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboDateType.Name = "cboDateType"
        Me.cboDateType.Size = New System.Drawing.Size(163, 28)
        Me.cboDateType.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.cboDateType, "Select the type of Date to use from None, Start or Due")
        '
        'dtpDate
        '
        Me.dtpDate.Enabled = False
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.Location = New System.Drawing.Point(262, 75)
        Me.dtpDate.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(163, 26)
        Me.dtpDate.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.dtpDate, "Set the Date for the chosen Date Type")
        '
        'nudDuration
        '
        Me.nudDuration.BeforeTouchSize = New System.Drawing.Size(164, 26)
        Me.nudDuration.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.nudDuration.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nudDuration.Location = New System.Drawing.Point(56, 115)
        Me.nudDuration.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.nudDuration.Name = "nudDuration"
        Me.nudDuration.Size = New System.Drawing.Size(164, 26)
        Me.nudDuration.TabIndex = 3
        Me.nudDuration.ThemeName = "Metro"
        Me.ToolTip1.SetToolTip(Me.nudDuration, "Select the Duration Value")
        Me.nudDuration.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'cboDurationUnit
        '
        Me.cboDurationUnit.FormattingEnabled = True
        Me.cboDurationUnit.Items.AddRange(New Object() {"Minute(s)", "Hour(s)", "Day(s)", "Week(s)", "Month(s)"})
        Me.cboDurationUnit.Location = New System.Drawing.Point(262, 115)
        Me.cboDurationUnit.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboDurationUnit.Name = "cboDurationUnit"
        Me.cboDurationUnit.Size = New System.Drawing.Size(163, 28)
        Me.cboDurationUnit.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.cboDurationUnit, "Choose the Duration Unit type")
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.llClearClipboard)
        Me.GroupBox5.Controls.Add(Me.llNotesPreview)
        Me.GroupBox5.Controls.Add(Me.cbxSendHyperlink)
        Me.GroupBox5.Controls.Add(Me.cbxSendNotes)
        Me.GroupBox5.Controls.Add(Me.PictureBox11)
        Me.GroupBox5.Location = New System.Drawing.Point(19, 320)
        Me.GroupBox5.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox5.Size = New System.Drawing.Size(447, 95)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Clipboard Action"
        '
        'llClearClipboard
        '
        Me.llClearClipboard.AutoSize = True
        Me.llClearClipboard.Location = New System.Drawing.Point(154, 62)
        Me.llClearClipboard.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.llClearClipboard.Name = "llClearClipboard"
        Me.llClearClipboard.Size = New System.Drawing.Size(46, 20)
        Me.llClearClipboard.TabIndex = 12
        Me.llClearClipboard.TabStop = True
        Me.llClearClipboard.Text = "Clear"
        Me.ToolTip1.SetToolTip(Me.llClearClipboard, "Clear the current contents of the Clipboard")
        '
        'llNotesPreview
        '
        Me.llNotesPreview.AutoSize = True
        Me.llNotesPreview.Location = New System.Drawing.Point(81, 62)
        Me.llNotesPreview.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.llNotesPreview.Name = "llNotesPreview"
        Me.llNotesPreview.Size = New System.Drawing.Size(63, 20)
        Me.llNotesPreview.TabIndex = 11
        Me.llNotesPreview.TabStop = True
        Me.llNotesPreview.Text = "Preview"
        Me.ToolTip1.SetToolTip(Me.llNotesPreview, "Preview the current content of the Clipboard")
        '
        'cbxSendHyperlink
        '
        Me.cbxSendHyperlink.AutoSize = True
        Me.cbxSendHyperlink.Location = New System.Drawing.Point(206, 30)
        Me.cbxSendHyperlink.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cbxSendHyperlink.Name = "cbxSendHyperlink"
        Me.cbxSendHyperlink.Size = New System.Drawing.Size(160, 24)
        Me.cbxSendHyperlink.TabIndex = 10
        Me.cbxSendHyperlink.Text = "Send to Hyperlink"
        Me.ToolTip1.SetToolTip(Me.cbxSendHyperlink, "Send the current Clipboard content as a Hyperlink")
        Me.cbxSendHyperlink.UseVisualStyleBackColor = True
        '
        'cbxSendNotes
        '
        Me.cbxSendNotes.AutoSize = True
        Me.cbxSendNotes.Location = New System.Drawing.Point(56, 30)
        Me.cbxSendNotes.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cbxSendNotes.Name = "cbxSendNotes"
        Me.cbxSendNotes.Size = New System.Drawing.Size(137, 24)
        Me.cbxSendNotes.TabIndex = 9
        Me.cbxSendNotes.Text = "Send to Notes"
        Me.ToolTip1.SetToolTip(Me.cbxSendNotes, "Send the current Clipboard content as Text Notes")
        Me.cbxSendNotes.UseVisualStyleBackColor = True
        '
        'PictureBox11
        '
        Me.PictureBox11.Image = CType(resources.GetObject("PictureBox11.Image"), System.Drawing.Image)
        Me.PictureBox11.Location = New System.Drawing.Point(22, 30)
        Me.PictureBox11.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox11.TabIndex = 8
        Me.PictureBox11.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox11, "Send Clipboard contents to this Task as Topic Notes or a Topic Hyperlink.")
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.pbRemoveTargetMap)
        Me.GroupBox6.Controls.Add(Me.pbAddTargetMap)
        Me.GroupBox6.Controls.Add(Me.PictureBox3)
        Me.GroupBox6.Controls.Add(Me.cboTargetMap)
        Me.GroupBox6.Location = New System.Drawing.Point(19, 425)
        Me.GroupBox6.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox6.Size = New System.Drawing.Size(447, 78)
        Me.GroupBox6.TabIndex = 6
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Target Map"
        '
        'pbRemoveTargetMap
        '
        Me.pbRemoveTargetMap.Image = CType(resources.GetObject("pbRemoveTargetMap.Image"), System.Drawing.Image)
        Me.pbRemoveTargetMap.Location = New System.Drawing.Point(405, 35)
        Me.pbRemoveTargetMap.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pbRemoveTargetMap.Name = "pbRemoveTargetMap"
        Me.pbRemoveTargetMap.Size = New System.Drawing.Size(16, 16)
        Me.pbRemoveTargetMap.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbRemoveTargetMap.TabIndex = 8
        Me.pbRemoveTargetMap.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbRemoveTargetMap, "Remove the selected Target Map from the Target Map List.")
        '
        'pbAddTargetMap
        '
        Me.pbAddTargetMap.Image = CType(resources.GetObject("pbAddTargetMap.Image"), System.Drawing.Image)
        Me.pbAddTargetMap.Location = New System.Drawing.Point(372, 35)
        Me.pbAddTargetMap.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pbAddTargetMap.Name = "pbAddTargetMap"
        Me.pbAddTargetMap.Size = New System.Drawing.Size(16, 16)
        Me.pbAddTargetMap.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbAddTargetMap.TabIndex = 3
        Me.pbAddTargetMap.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbAddTargetMap, "Add a New Target Map to the list of Target Maps for Task-Q.")
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(22, 35)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 2
        Me.PictureBox3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox3, "Chnage the Target Map for this Task.")
        '
        'cboTargetMap
        '
        Me.cboTargetMap.FormattingEnabled = True
        Me.cboTargetMap.Location = New System.Drawing.Point(56, 32)
        Me.cboTargetMap.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboTargetMap.Name = "cboTargetMap"
        Me.cboTargetMap.Size = New System.Drawing.Size(306, 28)
        Me.cboTargetMap.TabIndex = 0
        '
        'btnSend
        '
        Me.btnSend.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnSend.BackColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnSend.BeforeTouchSize = New System.Drawing.Size(112, 35)
        Me.btnSend.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnSend.ForeColor = System.Drawing.Color.White
        Me.btnSend.Location = New System.Drawing.Point(731, 512)
        Me.btnSend.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(112, 35)
        Me.btnSend.TabIndex = 7
        Me.btnSend.Text = "Queue"
        Me.btnSend.ThemeName = "Metro"
        Me.ToolTip1.SetToolTip(Me.btnSend, "Send the current task to the Target Map including the updated settings.")
        Me.btnSend.UseVisualStyle = True
        '
        'TreeView1
        '
        Me.TreeView1.ImageIndex = 0
        Me.TreeView1.ImageList = Me.ImageList1
        Me.TreeView1.Location = New System.Drawing.Point(4, 32)
        Me.TreeView1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.SelectedImageIndex = 0
        Me.TreeView1.Size = New System.Drawing.Size(364, 381)
        Me.TreeView1.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.TreeView1, "Select a different Task Map Part to use with this Task.")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "folder.ico")
        Me.ImageList1.Images.SetKeyName(1, "elements_branch.ico")
        '
        'llSettings
        '
        Me.llSettings.AutoSize = True
        Me.llSettings.Location = New System.Drawing.Point(37, 512)
        Me.llSettings.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.llSettings.Name = "llSettings"
        Me.llSettings.Size = New System.Drawing.Size(123, 20)
        Me.llSettings.TabIndex = 9
        Me.llSettings.TabStop = True
        Me.llSettings.Text = "Task-Q Settings"
        Me.ToolTip1.SetToolTip(Me.llSettings, "Access the Task-Q Settings")
        '
        'txtTaskName
        '
        Me.txtTaskName.Location = New System.Drawing.Point(22, 24)
        Me.txtTaskName.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtTaskName.Name = "txtTaskName"
        Me.txtTaskName.Size = New System.Drawing.Size(404, 26)
        Me.txtTaskName.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtTaskName, "Edit the Task Description")
        '
        'ilPriority
        '
        Me.ilPriority.ImageStream = CType(resources.GetObject("ilPriority.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilPriority.TransparentColor = System.Drawing.Color.Transparent
        Me.ilPriority.Images.SetKeyName(0, "P1.png")
        Me.ilPriority.Images.SetKeyName(1, "P2.png")
        Me.ilPriority.Images.SetKeyName(2, "P3.png")
        Me.ilPriority.Images.SetKeyName(3, "P4.png")
        Me.ilPriority.Images.SetKeyName(4, "P5.png")
        Me.ilPriority.Images.SetKeyName(5, "P6.png")
        Me.ilPriority.Images.SetKeyName(6, "P7.png")
        Me.ilPriority.Images.SetKeyName(7, "P8.png")
        Me.ilPriority.Images.SetKeyName(8, "P9.png")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TreeView1)
        Me.GroupBox2.Location = New System.Drawing.Point(475, 78)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox2.Size = New System.Drawing.Size(375, 425)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Task Map Part"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblWaitingTasks)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txtTaskName)
        Me.GroupBox3.Location = New System.Drawing.Point(19, 10)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox3.Size = New System.Drawing.Size(831, 62)
        Me.GroupBox3.TabIndex = 10
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Task Name"
        '
        'lblWaitingTasks
        '
        Me.lblWaitingTasks.AutoSize = True
        Me.lblWaitingTasks.Location = New System.Drawing.Point(577, 26)
        Me.lblWaitingTasks.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblWaitingTasks.Name = "lblWaitingTasks"
        Me.lblWaitingTasks.Size = New System.Drawing.Size(57, 20)
        Me.lblWaitingTasks.TabIndex = 2
        Me.lblWaitingTasks.Text = "Label2"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(452, 26)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Waiting Tasks: "
        '
        'F_Advanced
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Info
        Me.ClientSize = New System.Drawing.Size(863, 568)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.llSettings)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnSend)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "F_Advanced"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Advanced Options"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDuration, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.pbRemoveTargetMap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbAddTargetMap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboDurationUnit As System.Windows.Forms.ComboBox
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents cbxMilestone As System.Windows.Forms.CheckBox
    Friend WithEvents txtResources As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents cboProgress As System.Windows.Forms.ComboBox
    Friend WithEvents cboPriority As System.Windows.Forms.ComboBox
    Friend WithEvents nudDuration As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents cboTargetMap As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnSend As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents ilPriority As System.Windows.Forms.ImageList
    Friend WithEvents cboDateType As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents pbAddTargetMap As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents pbRemoveTargetMap As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents llNotesPreview As System.Windows.Forms.LinkLabel
    Friend WithEvents cbxSendHyperlink As System.Windows.Forms.CheckBox
    Friend WithEvents cbxSendNotes As System.Windows.Forms.CheckBox
    Friend WithEvents llSettings As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblWaitingTasks As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTaskName As System.Windows.Forms.TextBox
    Friend WithEvents llClearClipboard As System.Windows.Forms.LinkLabel
End Class
