<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Settings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_Settings))
        Me.cbxStartTaskQWithMindManager = New System.Windows.Forms.CheckBox()
        Me.cbxStartTaskQWithWindows = New System.Windows.Forms.CheckBox()
        Me.cbxCheckTasksWhenMindManagerStarts = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.btnBrowse = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.btnClose = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.llClearTaskQ = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDefaultMap = New System.Windows.Forms.TextBox()
        Me.gbHotKeySettings = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbExit = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbShow = New System.Windows.Forms.ComboBox()
        Me.cbHide = New System.Windows.Forms.ComboBox()
        Me.cbxMinimize = New System.Windows.Forms.CheckBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbHotKeySettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'cbxStartTaskQWithMindManager
        '
        Me.cbxStartTaskQWithMindManager.AutoSize = True
        Me.cbxStartTaskQWithMindManager.Location = New System.Drawing.Point(18, 65)
        Me.cbxStartTaskQWithMindManager.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cbxStartTaskQWithMindManager.Name = "cbxStartTaskQWithMindManager"
        Me.cbxStartTaskQWithMindManager.Size = New System.Drawing.Size(258, 24)
        Me.cbxStartTaskQWithMindManager.TabIndex = 0
        Me.cbxStartTaskQWithMindManager.Text = "Start Task-Q with MindManager"
        Me.cbxStartTaskQWithMindManager.UseVisualStyleBackColor = True
        '
        'cbxStartTaskQWithWindows
        '
        Me.cbxStartTaskQWithWindows.AutoSize = True
        Me.cbxStartTaskQWithWindows.Location = New System.Drawing.Point(18, 100)
        Me.cbxStartTaskQWithWindows.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cbxStartTaskQWithWindows.Name = "cbxStartTaskQWithWindows"
        Me.cbxStartTaskQWithWindows.Size = New System.Drawing.Size(225, 24)
        Me.cbxStartTaskQWithWindows.TabIndex = 1
        Me.cbxStartTaskQWithWindows.Text = "Start Task-Q with Windows"
        Me.cbxStartTaskQWithWindows.UseVisualStyleBackColor = True
        '
        'cbxCheckTasksWhenMindManagerStarts
        '
        Me.cbxCheckTasksWhenMindManagerStarts.AutoSize = True
        Me.cbxCheckTasksWhenMindManagerStarts.Location = New System.Drawing.Point(18, 136)
        Me.cbxCheckTasksWhenMindManagerStarts.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cbxCheckTasksWhenMindManagerStarts.Name = "cbxCheckTasksWhenMindManagerStarts"
        Me.cbxCheckTasksWhenMindManagerStarts.Size = New System.Drawing.Size(343, 24)
        Me.cbxCheckTasksWhenMindManagerStarts.TabIndex = 2
        Me.cbxCheckTasksWhenMindManagerStarts.Text = "Distribute Tasks when MindManager Opens"
        Me.cbxCheckTasksWhenMindManagerStarts.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(516, 65)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(24, 25)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "Check this option to have Task-Q Capture start whenever you open MindManager")
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(516, 100)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(24, 25)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 5
        Me.PictureBox2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox2, "Check this option to have Task-Q Capture start whenever you start Windows")
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(516, 135)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(24, 25)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3.TabIndex = 6
        Me.PictureBox3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox3, "Check this option to automatically promt you when MindManager is opened and Tasks" & _
        " are awaiting distribution")
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(517, 310)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(24, 25)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox4.TabIndex = 9
        Me.PictureBox4.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox4, "Clears the Tasks for the Task-Q queue")
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(516, 31)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(24, 25)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox5.TabIndex = 12
        Me.PictureBox5.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox5, "Click the Browse button to select a different Map to act as the default Inbox Map" & _
        " for Task-Q")
        '
        'btnBrowse
        '
        Me.btnBrowse.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnBrowse.BackColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnBrowse.BeforeTouchSize = New System.Drawing.Size(87, 35)
        Me.btnBrowse.ForeColor = System.Drawing.Color.White
        Me.btnBrowse.Location = New System.Drawing.Point(421, 31)
        Me.btnBrowse.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(87, 35)
        Me.btnBrowse.TabIndex = 14
        Me.btnBrowse.Text = "Browse"
        Me.btnBrowse.ThemeName = "Metro"
        Me.ToolTip1.SetToolTip(Me.btnBrowse, "Browse for new Map")
        Me.btnBrowse.UseVisualStyle = True
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(516, 222)
        Me.PictureBox6.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(24, 25)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox6.TabIndex = 17
        Me.PictureBox6.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox6, "Select the key to be used with Ctrl + Alt to Display, Hide or Exit the TaskQ Capt" & _
        "ure App.")
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(516, 169)
        Me.PictureBox7.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(24, 25)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox7.TabIndex = 19
        Me.PictureBox7.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox7, "Check this option to have the TaskQ capture window open in a minimized state on s" & _
        "tart-up")
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnClose.BeforeTouchSize = New System.Drawing.Size(112, 35)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnClose.ForeColor = System.Drawing.Color.White
        Me.btnClose.Location = New System.Drawing.Point(396, 354)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(112, 35)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "Close"
        Me.btnClose.ThemeName = "Metro"
        Me.btnClose.UseVisualStyle = True
        '
        'llClearTaskQ
        '
        Me.llClearTaskQ.AutoSize = True
        Me.llClearTaskQ.Location = New System.Drawing.Point(16, 316)
        Me.llClearTaskQ.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.llClearTaskQ.Name = "llClearTaskQ"
        Me.llClearTaskQ.Size = New System.Drawing.Size(101, 20)
        Me.llClearTaskQ.TabIndex = 10
        Me.llClearTaskQ.TabStop = True
        Me.llClearTaskQ.Text = "Clear Task-Q"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 10)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(139, 20)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Default Inbox Map"
        '
        'txtDefaultMap
        '
        Me.txtDefaultMap.Location = New System.Drawing.Point(18, 32)
        Me.txtDefaultMap.Margin = New System.Windows.Forms.Padding(2)
        Me.txtDefaultMap.Name = "txtDefaultMap"
        Me.txtDefaultMap.Size = New System.Drawing.Size(396, 26)
        Me.txtDefaultMap.TabIndex = 15
        '
        'gbHotKeySettings
        '
        Me.gbHotKeySettings.Controls.Add(Me.Label4)
        Me.gbHotKeySettings.Controls.Add(Me.cbExit)
        Me.gbHotKeySettings.Controls.Add(Me.Label3)
        Me.gbHotKeySettings.Controls.Add(Me.Label2)
        Me.gbHotKeySettings.Controls.Add(Me.cbShow)
        Me.gbHotKeySettings.Controls.Add(Me.cbHide)
        Me.gbHotKeySettings.Location = New System.Drawing.Point(23, 212)
        Me.gbHotKeySettings.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.gbHotKeySettings.Name = "gbHotKeySettings"
        Me.gbHotKeySettings.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.gbHotKeySettings.Size = New System.Drawing.Size(485, 91)
        Me.gbHotKeySettings.TabIndex = 16
        Me.gbHotKeySettings.TabStop = False
        Me.gbHotKeySettings.Text = "HotKey Settings"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(334, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 20)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Exit TaskQ"
        '
        'cbExit
        '
        Me.cbExit.FormattingEnabled = True
        Me.cbExit.Items.AddRange(New Object() {"A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", "X", "Y", "Z"})
        Me.cbExit.Location = New System.Drawing.Point(426, 36)
        Me.cbExit.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cbExit.Name = "cbExit"
        Me.cbExit.Size = New System.Drawing.Size(44, 28)
        Me.cbExit.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(182, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(92, 20)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Hide TaskQ"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(114, 20)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = " Display TaskQ"
        '
        'cbShow
        '
        Me.cbShow.FormattingEnabled = True
        Me.cbShow.Items.AddRange(New Object() {"A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", "X", "Y", "Z"})
        Me.cbShow.Location = New System.Drawing.Point(130, 36)
        Me.cbShow.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cbShow.Name = "cbShow"
        Me.cbShow.Size = New System.Drawing.Size(44, 28)
        Me.cbShow.TabIndex = 0
        '
        'cbHide
        '
        Me.cbHide.FormattingEnabled = True
        Me.cbHide.Items.AddRange(New Object() {"A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", "X", "Y", "Z"})
        Me.cbHide.Location = New System.Drawing.Point(282, 36)
        Me.cbHide.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cbHide.Name = "cbHide"
        Me.cbHide.Size = New System.Drawing.Size(44, 28)
        Me.cbHide.TabIndex = 1
        '
        'cbxMinimize
        '
        Me.cbxMinimize.AutoSize = True
        Me.cbxMinimize.Location = New System.Drawing.Point(18, 170)
        Me.cbxMinimize.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cbxMinimize.Name = "cbxMinimize"
        Me.cbxMinimize.Size = New System.Drawing.Size(348, 24)
        Me.cbxMinimize.TabIndex = 18
        Me.cbxMinimize.Text = "Minimize TaskQ Capture Window on start-up"
        Me.cbxMinimize.UseVisualStyleBackColor = True
        '
        'F_Settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Info
        Me.ClientSize = New System.Drawing.Size(554, 403)
        Me.Controls.Add(Me.PictureBox7)
        Me.Controls.Add(Me.cbxMinimize)
        Me.Controls.Add(Me.PictureBox6)
        Me.Controls.Add(Me.gbHotKeySettings)
        Me.Controls.Add(Me.txtDefaultMap)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.llClearTaskQ)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.cbxCheckTasksWhenMindManagerStarts)
        Me.Controls.Add(Me.cbxStartTaskQWithWindows)
        Me.Controls.Add(Me.cbxStartTaskQWithMindManager)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "F_Settings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Task-Q Settings"
        Me.TopMost = True
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbHotKeySettings.ResumeLayout(False)
        Me.gbHotKeySettings.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cbxStartTaskQWithMindManager As System.Windows.Forms.CheckBox
    Friend WithEvents cbxStartTaskQWithWindows As System.Windows.Forms.CheckBox
    Friend WithEvents cbxCheckTasksWhenMindManagerStarts As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents btnClose As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents llClearTaskQ As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnBrowse As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents txtDefaultMap As System.Windows.Forms.TextBox
    Friend WithEvents gbHotKeySettings As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbExit As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbShow As System.Windows.Forms.ComboBox
    Friend WithEvents cbHide As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents cbxMinimize As System.Windows.Forms.CheckBox
End Class
