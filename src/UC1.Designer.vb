<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UC1
	Inherits System.Windows.Forms.UserControl
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		UserControl_Initialize()
	End Sub
	'UserControl overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			UserControl_Terminate()
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Friend WithEvents optFilteringRule As System.Windows.Forms.RadioButton
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UC1))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdDelete = New C1.Win.C1Input.C1Button()
        Me.cmdEdit = New C1.Win.C1Input.C1Button()
        Me.cmdAdd = New C1.Win.C1Input.C1Button()
        Me.cmdOutlookFolder = New C1.Win.C1Input.C1Button()
        Me.txtMonitorOutlookFolder = New System.Windows.Forms.TextBox()
        Me.chkTimerEnabled = New System.Windows.Forms.CheckBox()
        Me.txtTimerGranularity = New System.Windows.Forms.TextBox()
        Me.chkRepliesFromThisMachineWanted = New System.Windows.Forms.CheckBox()
        Me.chkDeleteMissivesWanted = New System.Windows.Forms.CheckBox()
        Me.chkPlaySound = New System.Windows.Forms.CheckBox()
        Me.txtEmailTo = New C1.Win.C1Input.C1TextBox()
        Me.cmdChooseTo = New C1.Win.C1Input.C1Button()
        Me.chkDisplayNotification = New System.Windows.Forms.CheckBox()
        Me.chkSendEmailTo = New System.Windows.Forms.CheckBox()
        Me.cmdPlay = New C1.Win.C1Input.C1Button()
        Me.optFilteringRule = New System.Windows.Forms.RadioButton()
        Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab()
        Me.C1DockingTabPage1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.grdMissives = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblConditions = New C1.Win.C1SuperTooltip.C1SuperLabel()
        Me.C1DockingTabPage2 = New C1.Win.C1Command.C1DockingTabPage()
        Me.grpMonitorOutlookFolder = New System.Windows.Forms.GroupBox()
        Me.lblMonitorOutlookFolderInstructions = New C1.Win.C1SuperTooltip.C1SuperLabel()
        Me.grpTimerControl = New System.Windows.Forms.GroupBox()
        Me.lblTimerGranularityUnits = New C1.Win.C1SuperTooltip.C1SuperLabel()
        Me.lblTimerGranularity = New C1.Win.C1SuperTooltip.C1SuperLabel()
        Me.grpMissiveActions = New System.Windows.Forms.GroupBox()
        Me.cmdFind = New C1.Win.C1Input.C1Button()
        Me.txtWavFile = New System.Windows.Forms.TextBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdOutlookFolder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmailTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdChooseTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdPlay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1DockingTab1.SuspendLayout()
        Me.C1DockingTabPage1.SuspendLayout()
        CType(Me.grdMissives, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1DockingTabPage2.SuspendLayout()
        Me.grpMonitorOutlookFolder.SuspendLayout()
        Me.grpTimerControl.SuspendLayout()
        Me.grpMissiveActions.SuspendLayout()
        CType(Me.cmdFind, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(368, 309)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(86, 22)
        Me.cmdDelete.TabIndex = 9
        Me.cmdDelete.Text = "&Delete"
        Me.ToolTip1.SetToolTip(Me.cmdDelete, "Delete the selected missive.")
        Me.cmdDelete.UseVisualStyleBackColor = True
        Me.cmdDelete.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'cmdEdit
        '
        Me.cmdEdit.Location = New System.Drawing.Point(276, 309)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(86, 22)
        Me.cmdEdit.TabIndex = 8
        Me.cmdEdit.Text = "&Edit"
        Me.ToolTip1.SetToolTip(Me.cmdEdit, "A new window allowing you to edit the details of the missive.")
        Me.cmdEdit.UseVisualStyleBackColor = True
        Me.cmdEdit.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(184, 309)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(86, 22)
        Me.cmdAdd.TabIndex = 7
        Me.cmdAdd.Text = "&Add"
        Me.ToolTip1.SetToolTip(Me.cmdAdd, "A new window allowing you to enter the details of the missive.")
        Me.cmdAdd.UseVisualStyleBackColor = True
        Me.cmdAdd.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'cmdOutlookFolder
        '
        Me.cmdOutlookFolder.Location = New System.Drawing.Point(362, 37)
        Me.cmdOutlookFolder.Name = "cmdOutlookFolder"
        Me.cmdOutlookFolder.Size = New System.Drawing.Size(70, 22)
        Me.cmdOutlookFolder.TabIndex = 20
        Me.cmdOutlookFolder.Text = "Folder..."
        Me.ToolTip1.SetToolTip(Me.cmdOutlookFolder, "Display chosse")
        Me.cmdOutlookFolder.UseVisualStyleBackColor = True
        '
        'txtMonitorOutlookFolder
        '
        Me.txtMonitorOutlookFolder.Location = New System.Drawing.Point(14, 39)
        Me.txtMonitorOutlookFolder.Name = "txtMonitorOutlookFolder"
        Me.txtMonitorOutlookFolder.Size = New System.Drawing.Size(335, 20)
        Me.txtMonitorOutlookFolder.TabIndex = 3
        Me.txtMonitorOutlookFolder.Text = "\\support@mailbox.example\Inbox"
        Me.ToolTip1.SetToolTip(Me.txtMonitorOutlookFolder, "Tells the add-in which folder to check for incoming MailBeat missive emails.")
        '
        'chkTimerEnabled
        '
        Me.chkTimerEnabled.AutoSize = True
        Me.chkTimerEnabled.Location = New System.Drawing.Point(13, 21)
        Me.chkTimerEnabled.Name = "chkTimerEnabled"
        Me.chkTimerEnabled.Size = New System.Drawing.Size(105, 18)
        Me.chkTimerEnabled.TabIndex = 3
        Me.chkTimerEnabled.Text = "Timer is running "
        Me.ToolTip1.SetToolTip(Me.chkTimerEnabled, "Turn off/on Mail Beat checking timer.")
        Me.chkTimerEnabled.UseVisualStyleBackColor = True
        '
        'txtTimerGranularity
        '
        Me.txtTimerGranularity.Location = New System.Drawing.Point(127, 42)
        Me.txtTimerGranularity.Name = "txtTimerGranularity"
        Me.txtTimerGranularity.Size = New System.Drawing.Size(24, 20)
        Me.txtTimerGranularity.TabIndex = 1
        Me.txtTimerGranularity.Text = "15"
        Me.ToolTip1.SetToolTip(Me.txtTimerGranularity, "How often Mail Beat wakes up to send and check for responses.")
        '
        'chkRepliesFromThisMachineWanted
        '
        Me.chkRepliesFromThisMachineWanted.AutoSize = True
        Me.chkRepliesFromThisMachineWanted.ForeColor = System.Drawing.Color.Black
        Me.chkRepliesFromThisMachineWanted.Location = New System.Drawing.Point(13, 65)
        Me.chkRepliesFromThisMachineWanted.Name = "chkRepliesFromThisMachineWanted"
        Me.chkRepliesFromThisMachineWanted.Size = New System.Drawing.Size(215, 18)
        Me.chkRepliesFromThisMachineWanted.TabIndex = 25
        Me.chkRepliesFromThisMachineWanted.Text = "This machine needs to generate replies"
        Me.ToolTip1.SetToolTip(Me.chkRepliesFromThisMachineWanted, "This machine needs to generate replies is used for situations where the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "same mailbox on two different" & _
                " machines is being monitored.")
        Me.chkRepliesFromThisMachineWanted.UseVisualStyleBackColor = True
        '
        'chkDeleteMissivesWanted
        '
        Me.chkDeleteMissivesWanted.AutoSize = True
        Me.chkDeleteMissivesWanted.ForeColor = System.Drawing.Color.Black
        Me.chkDeleteMissivesWanted.Location = New System.Drawing.Point(13, 90)
        Me.chkDeleteMissivesWanted.Name = "chkDeleteMissivesWanted"
        Me.chkDeleteMissivesWanted.Size = New System.Drawing.Size(202, 18)
        Me.chkDeleteMissivesWanted.TabIndex = 23
        Me.chkDeleteMissivesWanted.Text = "Delete the missives after processing"
        Me.ToolTip1.SetToolTip(Me.chkDeleteMissivesWanted, "delete email after sending them out, and after having processed the incoming missi" & _
                "ves.")
        Me.chkDeleteMissivesWanted.UseVisualStyleBackColor = True
        '
        'chkPlaySound
        '
        Me.chkPlaySound.AutoSize = True
        Me.chkPlaySound.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.chkPlaySound.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPlaySound.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPlaySound.ForeColor = System.Drawing.Color.Black
        Me.chkPlaySound.Location = New System.Drawing.Point(30, 102)
        Me.chkPlaySound.Name = "chkPlaySound"
        Me.chkPlaySound.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPlaySound.Size = New System.Drawing.Size(199, 17)
        Me.chkPlaySound.TabIndex = 23
        Me.chkPlaySound.Text = "Play a sound when a reminder is due"
        Me.ToolTip1.SetToolTip(Me.chkPlaySound, "Play sound on error.")
        Me.chkPlaySound.UseVisualStyleBackColor = False
        '
        'txtEmailTo
        '
        Me.txtEmailTo.BorderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.txtEmailTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEmailTo.Location = New System.Drawing.Point(56, 49)
        Me.txtEmailTo.Name = "txtEmailTo"
        Me.txtEmailTo.Size = New System.Drawing.Size(380, 18)
        Me.txtEmailTo.TabIndex = 21
        Me.txtEmailTo.Tag = Nothing
        Me.txtEmailTo.TextDetached = True
        Me.ToolTip1.SetToolTip(Me.txtEmailTo, "Missive Actions email address.")
        '
        'cmdChooseTo
        '
        Me.cmdChooseTo.Location = New System.Drawing.Point(142, 22)
        Me.cmdChooseTo.Name = "cmdChooseTo"
        Me.cmdChooseTo.Size = New System.Drawing.Size(70, 22)
        Me.cmdChooseTo.TabIndex = 19
        Me.cmdChooseTo.Text = "To..."
        Me.ToolTip1.SetToolTip(Me.cmdChooseTo, "Open address book.")
        Me.cmdChooseTo.UseVisualStyleBackColor = True
        '
        'chkDisplayNotification
        '
        Me.chkDisplayNotification.AutoSize = True
        Me.chkDisplayNotification.ForeColor = System.Drawing.Color.Black
        Me.chkDisplayNotification.Location = New System.Drawing.Point(30, 77)
        Me.chkDisplayNotification.Name = "chkDisplayNotification"
        Me.chkDisplayNotification.Size = New System.Drawing.Size(166, 18)
        Me.chkDisplayNotification.TabIndex = 22
        Me.chkDisplayNotification.Text = "Display a desktop notification"
        Me.ToolTip1.SetToolTip(Me.chkDisplayNotification, "Message box on error.")
        Me.chkDisplayNotification.UseVisualStyleBackColor = True
        '
        'chkSendEmailTo
        '
        Me.chkSendEmailTo.AutoSize = True
        Me.chkSendEmailTo.ForeColor = System.Drawing.Color.Black
        Me.chkSendEmailTo.Location = New System.Drawing.Point(31, 25)
        Me.chkSendEmailTo.Name = "chkSendEmailTo"
        Me.chkSendEmailTo.Size = New System.Drawing.Size(93, 18)
        Me.chkSendEmailTo.TabIndex = 20
        Me.chkSendEmailTo.Text = "Send an email"
        Me.ToolTip1.SetToolTip(Me.chkSendEmailTo, "Send an email to another email address on error")
        Me.chkSendEmailTo.UseVisualStyleBackColor = True
        '
        'cmdPlay
        '
        Me.cmdPlay.Image = CType(resources.GetObject("cmdPlay.Image"), System.Drawing.Image)
        Me.cmdPlay.Location = New System.Drawing.Point(411, 125)
        Me.cmdPlay.Name = "cmdPlay"
        Me.cmdPlay.Size = New System.Drawing.Size(30, 22)
        Me.cmdPlay.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.cmdPlay, "Play sound")
        Me.cmdPlay.UseVisualStyleBackColor = True
        Me.cmdPlay.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'optFilteringRule
        '
        Me.optFilteringRule.Location = New System.Drawing.Point(0, 0)
        Me.optFilteringRule.Name = "optFilteringRule"
        Me.optFilteringRule.Size = New System.Drawing.Size(104, 24)
        Me.optFilteringRule.TabIndex = 0
        '
        'C1DockingTab1
        '
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage1)
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage2)
        Me.C1DockingTab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1DockingTab1.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTab1.Name = "C1DockingTab1"
        Me.C1DockingTab1.SelectedIndex = 1
        Me.C1DockingTab1.Size = New System.Drawing.Size(480, 400)
        Me.C1DockingTab1.TabIndex = 5
        Me.C1DockingTab1.TabsSpacing = 5
        Me.C1DockingTab1.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2003
        Me.C1DockingTab1.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Blue
        Me.C1DockingTab1.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Blue
        '
        'C1DockingTabPage1
        '
        Me.C1DockingTabPage1.Controls.Add(Me.grdMissives)
        Me.C1DockingTabPage1.Controls.Add(Me.cmdDelete)
        Me.C1DockingTabPage1.Controls.Add(Me.cmdEdit)
        Me.C1DockingTabPage1.Controls.Add(Me.cmdAdd)
        Me.C1DockingTabPage1.Controls.Add(Me.lblConditions)
        Me.C1DockingTabPage1.Location = New System.Drawing.Point(1, 23)
        Me.C1DockingTabPage1.Name = "C1DockingTabPage1"
        Me.C1DockingTabPage1.Size = New System.Drawing.Size(478, 376)
        Me.C1DockingTabPage1.TabIndex = 0
        Me.C1DockingTabPage1.Text = "&Missives"
        '
        'grdMissives
        '
        Me.grdMissives.AllowEditing = False
        Me.grdMissives.ColumnInfo = "7,0,0,0,0,95,Columns:0{ShowSparkline:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{ShowSparkline:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{ShowSparkline:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{ShowSparkli" & _
    "ne:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & "4{ShowSparkline:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & "5{ShowSparkline:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & "6{ShowSparkline:False;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.grdMissives.ExtendLastCol = True
        Me.grdMissives.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.grdMissives.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.grdMissives.Location = New System.Drawing.Point(14, 23)
        Me.grdMissives.Name = "grdMissives"
        Me.grdMissives.Rows.DefaultSize = 19
        Me.grdMissives.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdMissives.Size = New System.Drawing.Size(444, 269)
        Me.grdMissives.StyleInfo = resources.GetString("grdMissives.StyleInfo")
        Me.grdMissives.TabIndex = 10
        Me.grdMissives.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
        '
        'lblConditions
        '
        Me.lblConditions.Location = New System.Drawing.Point(16, 3)
        Me.lblConditions.Name = "lblConditions"
        Me.lblConditions.Size = New System.Drawing.Size(174, 18)
        Me.lblConditions.TabIndex = 6
        Me.lblConditions.Text = "MailBeat missives list:"
        Me.lblConditions.UseMnemonic = True
        '
        'C1DockingTabPage2
        '
        Me.C1DockingTabPage2.Controls.Add(Me.grpMonitorOutlookFolder)
        Me.C1DockingTabPage2.Controls.Add(Me.grpTimerControl)
        Me.C1DockingTabPage2.Controls.Add(Me.grpMissiveActions)
        Me.C1DockingTabPage2.Location = New System.Drawing.Point(1, 23)
        Me.C1DockingTabPage2.Name = "C1DockingTabPage2"
        Me.C1DockingTabPage2.Size = New System.Drawing.Size(478, 376)
        Me.C1DockingTabPage2.TabIndex = 1
        Me.C1DockingTabPage2.Text = "&Settings"
        '
        'grpMonitorOutlookFolder
        '
        Me.grpMonitorOutlookFolder.Controls.Add(Me.chkRepliesFromThisMachineWanted)
        Me.grpMonitorOutlookFolder.Controls.Add(Me.chkDeleteMissivesWanted)
        Me.grpMonitorOutlookFolder.Controls.Add(Me.cmdOutlookFolder)
        Me.grpMonitorOutlookFolder.Controls.Add(Me.txtMonitorOutlookFolder)
        Me.grpMonitorOutlookFolder.Controls.Add(Me.lblMonitorOutlookFolderInstructions)
        Me.grpMonitorOutlookFolder.Location = New System.Drawing.Point(10, 75)
        Me.grpMonitorOutlookFolder.Name = "grpMonitorOutlookFolder"
        Me.grpMonitorOutlookFolder.Size = New System.Drawing.Size(449, 115)
        Me.grpMonitorOutlookFolder.TabIndex = 22
        Me.grpMonitorOutlookFolder.TabStop = False
        Me.grpMonitorOutlookFolder.Text = "Monitor Outlook Folder"
        '
        'lblMonitorOutlookFolderInstructions
        '
        Me.lblMonitorOutlookFolderInstructions.Location = New System.Drawing.Point(11, 18)
        Me.lblMonitorOutlookFolderInstructions.Name = "lblMonitorOutlookFolderInstructions"
        Me.lblMonitorOutlookFolderInstructions.Size = New System.Drawing.Size(235, 19)
        Me.lblMonitorOutlookFolderInstructions.TabIndex = 2
        Me.lblMonitorOutlookFolderInstructions.Text = "Check emails that arrive in this folder:"
        Me.lblMonitorOutlookFolderInstructions.UseMnemonic = True
        '
        'grpTimerControl
        '
        Me.grpTimerControl.Controls.Add(Me.txtTimerGranularity)
        Me.grpTimerControl.Controls.Add(Me.chkTimerEnabled)
        Me.grpTimerControl.Controls.Add(Me.lblTimerGranularityUnits)
        Me.grpTimerControl.Controls.Add(Me.lblTimerGranularity)
        Me.grpTimerControl.ForeColor = System.Drawing.Color.Black
        Me.grpTimerControl.Location = New System.Drawing.Point(9, 4)
        Me.grpTimerControl.Name = "grpTimerControl"
        Me.grpTimerControl.Size = New System.Drawing.Size(450, 69)
        Me.grpTimerControl.TabIndex = 21
        Me.grpTimerControl.TabStop = False
        Me.grpTimerControl.Text = "Timer Control"
        '
        'lblTimerGranularityUnits
        '
        Me.lblTimerGranularityUnits.Location = New System.Drawing.Point(154, 42)
        Me.lblTimerGranularityUnits.Name = "lblTimerGranularityUnits"
        Me.lblTimerGranularityUnits.Size = New System.Drawing.Size(107, 19)
        Me.lblTimerGranularityUnits.TabIndex = 2
        Me.lblTimerGranularityUnits.Text = "minutes"
        Me.lblTimerGranularityUnits.UseMnemonic = True
        '
        'lblTimerGranularity
        '
        Me.lblTimerGranularity.Location = New System.Drawing.Point(10, 42)
        Me.lblTimerGranularity.Name = "lblTimerGranularity"
        Me.lblTimerGranularity.Size = New System.Drawing.Size(126, 19)
        Me.lblTimerGranularity.TabIndex = 0
        Me.lblTimerGranularity.Text = "Send and check emails every"
        Me.lblTimerGranularity.UseMnemonic = True
        '
        'grpMissiveActions
        '
        Me.grpMissiveActions.Controls.Add(Me.cmdPlay)
        Me.grpMissiveActions.Controls.Add(Me.cmdFind)
        Me.grpMissiveActions.Controls.Add(Me.txtWavFile)
        Me.grpMissiveActions.Controls.Add(Me.chkPlaySound)
        Me.grpMissiveActions.Controls.Add(Me.txtEmailTo)
        Me.grpMissiveActions.Controls.Add(Me.cmdChooseTo)
        Me.grpMissiveActions.Controls.Add(Me.chkDisplayNotification)
        Me.grpMissiveActions.Controls.Add(Me.chkSendEmailTo)
        Me.grpMissiveActions.Location = New System.Drawing.Point(9, 203)
        Me.grpMissiveActions.Name = "grpMissiveActions"
        Me.grpMissiveActions.Size = New System.Drawing.Size(450, 153)
        Me.grpMissiveActions.TabIndex = 20
        Me.grpMissiveActions.TabStop = False
        Me.grpMissiveActions.Text = "Missive Actions"
        '
        'cmdFind
        '
        Me.cmdFind.Location = New System.Drawing.Point(337, 125)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(68, 22)
        Me.cmdFind.TabIndex = 25
        Me.cmdFind.Text = "Browse..."
        Me.cmdFind.UseVisualStyleBackColor = True
        Me.cmdFind.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'txtWavFile
        '
        Me.txtWavFile.AcceptsReturn = True
        Me.txtWavFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtWavFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWavFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWavFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWavFile.Location = New System.Drawing.Point(34, 127)
        Me.txtWavFile.MaxLength = 0
        Me.txtWavFile.Name = "txtWavFile"
        Me.txtWavFile.ReadOnly = True
        Me.txtWavFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWavFile.Size = New System.Drawing.Size(297, 20)
        Me.txtWavFile.TabIndex = 24
        Me.txtWavFile.Text = "Notify.wav"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'UC1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Controls.Add(Me.C1DockingTab1)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "UC1"
        Me.Size = New System.Drawing.Size(480, 400)
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdOutlookFolder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmailTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdChooseTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdPlay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1DockingTab1.ResumeLayout(False)
        Me.C1DockingTabPage1.ResumeLayout(False)
        CType(Me.grdMissives, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1DockingTabPage2.ResumeLayout(False)
        Me.grpMonitorOutlookFolder.ResumeLayout(False)
        Me.grpMonitorOutlookFolder.PerformLayout()
        Me.grpTimerControl.ResumeLayout(False)
        Me.grpTimerControl.PerformLayout()
        Me.grpMissiveActions.ResumeLayout(False)
        Me.grpMissiveActions.PerformLayout()
        CType(Me.cmdFind, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
	Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
	Friend WithEvents C1DockingTabPage1 As C1.Win.C1Command.C1DockingTabPage
	Friend WithEvents lblConditions As C1.Win.C1SuperTooltip.C1SuperLabel
	Friend WithEvents cmdDelete As C1.Win.C1Input.C1Button
	Friend WithEvents cmdEdit As C1.Win.C1Input.C1Button
	Friend WithEvents cmdAdd As C1.Win.C1Input.C1Button
	Friend WithEvents C1DockingTabPage2 As C1.Win.C1Command.C1DockingTabPage
	Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
	Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
	Friend WithEvents grpMonitorOutlookFolder As System.Windows.Forms.GroupBox
	Friend WithEvents cmdOutlookFolder As C1.Win.C1Input.C1Button
	Friend WithEvents txtMonitorOutlookFolder As System.Windows.Forms.TextBox
	Friend WithEvents lblMonitorOutlookFolderInstructions As C1.Win.C1SuperTooltip.C1SuperLabel
	Friend WithEvents grpTimerControl As System.Windows.Forms.GroupBox
	Friend WithEvents chkTimerEnabled As System.Windows.Forms.CheckBox
	Friend WithEvents lblTimerGranularityUnits As C1.Win.C1SuperTooltip.C1SuperLabel
	Friend WithEvents txtTimerGranularity As System.Windows.Forms.TextBox
	Friend WithEvents lblTimerGranularity As C1.Win.C1SuperTooltip.C1SuperLabel
	Friend WithEvents grpMissiveActions As System.Windows.Forms.GroupBox
	Friend WithEvents cmdPlay As C1.Win.C1Input.C1Button
	Friend WithEvents cmdFind As C1.Win.C1Input.C1Button
	Friend WithEvents txtWavFile As System.Windows.Forms.TextBox
	Public WithEvents chkPlaySound As System.Windows.Forms.CheckBox
	Friend WithEvents txtEmailTo As C1.Win.C1Input.C1TextBox
	Friend WithEvents cmdChooseTo As C1.Win.C1Input.C1Button
	Friend WithEvents chkDisplayNotification As System.Windows.Forms.CheckBox
	Friend WithEvents chkSendEmailTo As System.Windows.Forms.CheckBox
	Friend WithEvents grdMissives As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents chkRepliesFromThisMachineWanted As System.Windows.Forms.CheckBox
	Friend WithEvents chkDeleteMissivesWanted As System.Windows.Forms.CheckBox
#End Region
End Class
