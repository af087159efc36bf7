Option Strict Off
Option Explicit On
Imports System.Threading
Imports System.Data.OleDb

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
	
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.MainMenu = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuOnTop = New System.Windows.Forms.MenuItem
        Me.mnuActivate = New System.Windows.Forms.MenuItem
        Me.mnuOnlineHelp = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.GuageAudioLevel = New System.Windows.Forms.ProgressBar
        Me.txtSayThis = New System.Windows.Forms.TextBox
        Me.EventTextField = New System.Windows.Forms.TextBox
        Me.txtNoun = New System.Windows.Forms.TextBox
        Me.txtVerb = New System.Windows.Forms.TextBox
        Me.txtPhrase = New System.Windows.Forms.TextBox
        Me.txtHeard = New System.Windows.Forms.TextBox
        Me.Frame5 = New System.Windows.Forms.GroupBox
        Me.optStatusC = New System.Windows.Forms.RadioButton
        Me.optStatusI = New System.Windows.Forms.RadioButton
        Me.optStatusA = New System.Windows.Forms.RadioButton
        Me.chkMisc = New System.Windows.Forms.CheckBox
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.cmdGetFileName = New System.Windows.Forms.Button
        Me.optCTypeE = New System.Windows.Forms.RadioButton
        Me.optCTypeL = New System.Windows.Forms.RadioButton
        Me.optCTypeD = New System.Windows.Forms.RadioButton
        Me.optCTypeS = New System.Windows.Forms.RadioButton
        Me.optCTypeK = New System.Windows.Forms.RadioButton
        Me.optCTypeM = New System.Windows.Forms.RadioButton
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdUpdate = New System.Windows.Forms.Button
        Me.chkRecordNavigation = New System.Windows.Forms.CheckBox
        Me.optMicrophoneOff = New System.Windows.Forms.RadioButton
        Me.optMicrophoneOn = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.cmdNew = New System.Windows.Forms.Button
        Me.odlgTextFile = New System.Windows.Forms.OpenFileDialog
        Me.Frame6 = New System.Windows.Forms.GroupBox
        Me.chkSayThis = New System.Windows.Forms.CheckBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabEditPage = New System.Windows.Forms.TabPage
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.lnkHelpCommands = New System.Windows.Forms.LinkLabel
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.optScopeGlobal = New System.Windows.Forms.RadioButton
        Me.chkDirectX = New System.Windows.Forms.CheckBox
        Me.txtActiveApp = New System.Windows.Forms.TextBox
        Me.optScopeSpecific = New System.Windows.Forms.RadioButton
        Me.lstApps = New System.Windows.Forms.ComboBox
        Me.lblPhrase = New System.Windows.Forms.Label
        Me.TabImportPage = New System.Windows.Forms.TabPage
        Me.cmdRetrieveGames = New System.Windows.Forms.Button
        Me.cmdRetrieveList = New System.Windows.Forms.Button
        Me.Label20 = New System.Windows.Forms.Label
        Me.lnkHelpImport = New System.Windows.Forms.LinkLabel
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.lstImported = New System.Windows.Forms.ListBox
        Me.lstImportApps = New System.Windows.Forms.ListBox
        Me.cmdImportCommands = New System.Windows.Forms.Button
        Me.TabDialogPage = New System.Windows.Forms.TabPage
        Me.lnkHelpDialogs = New System.Windows.Forms.LinkLabel
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmdDialogAdd = New System.Windows.Forms.Button
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.txtActiveApp2 = New System.Windows.Forms.TextBox
        Me.btnDialogSpecific = New System.Windows.Forms.RadioButton
        Me.btnDialogGlobal = New System.Windows.Forms.RadioButton
        Me.lstDialogItems = New System.Windows.Forms.ListBox
        Me.TabOptionsPage = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkMouseClock = New System.Windows.Forms.CheckBox
        Me.chkMouseJumpTo = New System.Windows.Forms.CheckBox
        Me.optMouseFast = New System.Windows.Forms.RadioButton
        Me.optMouseSlow = New System.Windows.Forms.RadioButton
        Me.optMouseMedium = New System.Windows.Forms.RadioButton
        Me.chkMouseButtons = New System.Windows.Forms.CheckBox
        Me.chkMouseMovement = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optToggle = New System.Windows.Forms.RadioButton
        Me.optPushToTalk = New System.Windows.Forms.RadioButton
        Me.Label23 = New System.Windows.Forms.Label
        Me.numAttentionSpan = New System.Windows.Forms.NumericUpDown
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtAttentionResponse = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtAttentionCommand = New System.Windows.Forms.TextBox
        Me.optVoiceToTalk = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.lnkHelpOptions = New System.Windows.Forms.LinkLabel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnScopeErrorLog = New System.Windows.Forms.Button
        Me.txtNoCommandsIn = New System.Windows.Forms.TextBox
        Me.lblNoCommands = New System.Windows.Forms.Label
        Me.chkMove = New System.Windows.Forms.CheckBox
        Me.lblPctSign = New System.Windows.Forms.Label
        Me.txtFadePercent = New System.Windows.Forms.TextBox
        Me.chkAudioFeedback = New System.Windows.Forms.CheckBox
        Me.txtInvalidScope = New System.Windows.Forms.TextBox
        Me.txtStandbySay = New System.Windows.Forms.TextBox
        Me.chkStandbySay = New System.Windows.Forms.CheckBox
        Me.chkStartupSay = New System.Windows.Forms.CheckBox
        Me.chkInvalidScope = New System.Windows.Forms.CheckBox
        Me.txtStartupMessage = New System.Windows.Forms.TextBox
        Me.chkStartupTips = New System.Windows.Forms.CheckBox
        Me.chkPhoneticAlphabet = New System.Windows.Forms.CheckBox
        Me.chkFade = New System.Windows.Forms.CheckBox
        Me.chkOnTop = New System.Windows.Forms.CheckBox
        Me.TabSkinsPage = New System.Windows.Forms.TabPage
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.cmdApplySkin = New System.Windows.Forms.Button
        Me.lblDesigner = New System.Windows.Forms.Label
        Me.lblDesignedBy = New System.Windows.Forms.Label
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.lstSkins = New System.Windows.Forms.ListBox
        Me.lnkHelpSkins = New System.Windows.Forms.LinkLabel
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.pictSkin = New System.Windows.Forms.PictureBox
        Me.TabSpeechPage = New System.Windows.Forms.TabPage
        Me.grpTTS = New System.Windows.Forms.GroupBox
        Me.chkReadDialogButtons = New System.Windows.Forms.CheckBox
        Me.txtReadDialogSize = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.chkReadDialogs = New System.Windows.Forms.CheckBox
        Me.grpDictation = New System.Windows.Forms.GroupBox
        Me.chkVcInDictMode = New System.Windows.Forms.CheckBox
        Me.txtDoneDictatingSay = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtStopDictationCommand = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtDictationResponse = New System.Windows.Forms.TextBox
        Me.txtDictationCommand = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.optVoiceToDictate = New System.Windows.Forms.RadioButton
        Me.optPushToDictate = New System.Windows.Forms.RadioButton
        Me.optToggleDictate = New System.Windows.Forms.RadioButton
        Me.grpSAPIControl = New System.Windows.Forms.GroupBox
        Me.cmdVoiceTraining = New System.Windows.Forms.Button
        Me.btnSpeech = New System.Windows.Forms.Button
        Me.Label19 = New System.Windows.Forms.Label
        Me.lnkTTS = New System.Windows.Forms.LinkLabel
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.TabAboutPage = New System.Windows.Forms.TabPage
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.lblDescription = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.pbIcon = New System.Windows.Forms.PictureBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.btnUpgrade = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.lblSelectTutorial = New System.Windows.Forms.Label
        Me.lblOnTheWeb = New System.Windows.Forms.Label
        Me.cmdTutorial = New System.Windows.Forms.Button
        Me.linkSupport = New System.Windows.Forms.LinkLabel
        Me.btnExit = New System.Windows.Forms.PictureBox
        Me.btnMenu = New System.Windows.Forms.PictureBox
        Me.cmdFullWindow = New System.Windows.Forms.Button
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Frame5.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame6.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabEditPage.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.TabImportPage.SuspendLayout()
        Me.TabDialogPage.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.TabOptionsPage.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.numAttentionSpan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.TabSkinsPage.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.TabSpeechPage.SuspendLayout()
        Me.grpTTS.SuspendLayout()
        Me.grpDictation.SuspendLayout()
        Me.grpSAPIControl.SuspendLayout()
        Me.TabAboutPage.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu
        '
        Me.MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOnTop, Me.mnuActivate, Me.mnuOnlineHelp, Me.mnuAbout, Me.mnuExit})
        Me.MenuItem1.Text = "File"
        Me.MenuItem1.Visible = False
        '
        'mnuOnTop
        '
        Me.mnuOnTop.Index = 0
        Me.mnuOnTop.Text = "Always On Top"
        '
        'mnuActivate
        '
        Me.mnuActivate.Index = 1
        Me.mnuActivate.Text = "Activate Functions"
        '
        'mnuOnlineHelp
        '
        Me.mnuOnlineHelp.Index = 2
        Me.mnuOnlineHelp.Text = "On-line Help"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 3
        Me.mnuAbout.Text = "About"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 4
        Me.mnuExit.Text = "Exit"
        '
        'GuageAudioLevel
        '
        Me.GuageAudioLevel.Location = New System.Drawing.Point(275, 13)
        Me.GuageAudioLevel.Name = "GuageAudioLevel"
        Me.GuageAudioLevel.Size = New System.Drawing.Size(20, 14)
        Me.GuageAudioLevel.Step = 1
        Me.GuageAudioLevel.TabIndex = 73
        '
        'txtSayThis
        '
        Me.txtSayThis.AcceptsReturn = True
        Me.txtSayThis.AutoSize = False
        Me.txtSayThis.BackColor = System.Drawing.SystemColors.Window
        Me.txtSayThis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSayThis.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.txtSayThis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSayThis.Location = New System.Drawing.Point(108, 76)
        Me.txtSayThis.MaxLength = 0
        Me.txtSayThis.Name = "txtSayThis"
        Me.txtSayThis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSayThis.Size = New System.Drawing.Size(84, 19)
        Me.txtSayThis.TabIndex = 7
        Me.txtSayThis.Text = ""
        '
        'EventTextField
        '
        Me.EventTextField.AcceptsReturn = True
        Me.EventTextField.AutoSize = False
        Me.EventTextField.BackColor = System.Drawing.SystemColors.Window
        Me.EventTextField.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EventTextField.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.EventTextField.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EventTextField.Location = New System.Drawing.Point(8, 16)
        Me.EventTextField.MaxLength = 0
        Me.EventTextField.Multiline = True
        Me.EventTextField.Name = "EventTextField"
        Me.EventTextField.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EventTextField.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.EventTextField.Size = New System.Drawing.Size(184, 40)
        Me.EventTextField.TabIndex = 6
        Me.EventTextField.Text = ""
        '
        'txtNoun
        '
        Me.txtNoun.AcceptsReturn = True
        Me.txtNoun.AutoSize = False
        Me.txtNoun.BackColor = System.Drawing.SystemColors.Window
        Me.txtNoun.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNoun.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNoun.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNoun.Location = New System.Drawing.Point(376, 128)
        Me.txtNoun.MaxLength = 0
        Me.txtNoun.Name = "txtNoun"
        Me.txtNoun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNoun.Size = New System.Drawing.Size(104, 19)
        Me.txtNoun.TabIndex = 6
        Me.txtNoun.Text = ""
        Me.txtNoun.Visible = False
        '
        'txtVerb
        '
        Me.txtVerb.AcceptsReturn = True
        Me.txtVerb.AutoSize = False
        Me.txtVerb.BackColor = System.Drawing.SystemColors.Window
        Me.txtVerb.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVerb.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVerb.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVerb.Location = New System.Drawing.Point(376, 96)
        Me.txtVerb.MaxLength = 0
        Me.txtVerb.Name = "txtVerb"
        Me.txtVerb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVerb.Size = New System.Drawing.Size(104, 19)
        Me.txtVerb.TabIndex = 5
        Me.txtVerb.Text = ""
        Me.txtVerb.Visible = False
        '
        'txtPhrase
        '
        Me.txtPhrase.AcceptsReturn = True
        Me.txtPhrase.AutoSize = False
        Me.txtPhrase.BackColor = System.Drawing.SystemColors.Window
        Me.txtPhrase.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPhrase.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhrase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPhrase.Location = New System.Drawing.Point(176, 3)
        Me.txtPhrase.MaxLength = 0
        Me.txtPhrase.Name = "txtPhrase"
        Me.txtPhrase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPhrase.Size = New System.Drawing.Size(104, 20)
        Me.txtPhrase.TabIndex = 1
        Me.txtPhrase.Text = ""
        '
        'txtHeard
        '
        Me.txtHeard.AcceptsReturn = True
        Me.txtHeard.AutoSize = False
        Me.txtHeard.BackColor = System.Drawing.SystemColors.Window
        Me.txtHeard.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHeard.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHeard.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHeard.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHeard.Location = New System.Drawing.Point(136, 14)
        Me.txtHeard.MaxLength = 0
        Me.txtHeard.Name = "txtHeard"
        Me.txtHeard.ReadOnly = True
        Me.txtHeard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHeard.Size = New System.Drawing.Size(136, 12)
        Me.txtHeard.TabIndex = 53
        Me.txtHeard.Text = ""
        '
        'Frame5
        '
        Me.Frame5.BackColor = System.Drawing.SystemColors.Window
        Me.Frame5.Controls.Add(Me.optStatusC)
        Me.Frame5.Controls.Add(Me.optStatusI)
        Me.Frame5.Controls.Add(Me.optStatusA)
        Me.Frame5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame5.Location = New System.Drawing.Point(264, 22)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame5.Size = New System.Drawing.Size(72, 90)
        Me.Frame5.TabIndex = 68
        Me.Frame5.TabStop = False
        Me.Frame5.Text = "Status"
        '
        'optStatusC
        '
        Me.optStatusC.BackColor = System.Drawing.SystemColors.Window
        Me.optStatusC.Cursor = System.Windows.Forms.Cursors.Default
        Me.optStatusC.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.optStatusC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optStatusC.Location = New System.Drawing.Point(8, 32)
        Me.optStatusC.Name = "optStatusC"
        Me.optStatusC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optStatusC.Size = New System.Drawing.Size(72, 13)
        Me.optStatusC.TabIndex = 70
        Me.optStatusC.TabStop = True
        Me.optStatusC.Text = "Confirm"
        '
        'optStatusI
        '
        Me.optStatusI.BackColor = System.Drawing.SystemColors.Window
        Me.optStatusI.Cursor = System.Windows.Forms.Cursors.Default
        Me.optStatusI.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.optStatusI.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optStatusI.Location = New System.Drawing.Point(8, 48)
        Me.optStatusI.Name = "optStatusI"
        Me.optStatusI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optStatusI.Size = New System.Drawing.Size(64, 13)
        Me.optStatusI.TabIndex = 12
        Me.optStatusI.TabStop = True
        Me.optStatusI.Text = "Inactive"
        '
        'optStatusA
        '
        Me.optStatusA.BackColor = System.Drawing.SystemColors.Window
        Me.optStatusA.Cursor = System.Windows.Forms.Cursors.Default
        Me.optStatusA.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.optStatusA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optStatusA.Location = New System.Drawing.Point(8, 16)
        Me.optStatusA.Name = "optStatusA"
        Me.optStatusA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optStatusA.Size = New System.Drawing.Size(53, 13)
        Me.optStatusA.TabIndex = 11
        Me.optStatusA.TabStop = True
        Me.optStatusA.Text = "Active"
        '
        'chkMisc
        '
        Me.chkMisc.BackColor = System.Drawing.SystemColors.Window
        Me.chkMisc.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMisc.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMisc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMisc.Location = New System.Drawing.Point(376, 32)
        Me.chkMisc.Name = "chkMisc"
        Me.chkMisc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMisc.Size = New System.Drawing.Size(49, 25)
        Me.chkMisc.TabIndex = 16
        Me.chkMisc.Text = "..."
        Me.chkMisc.Visible = False
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Window
        Me.Frame3.Controls.Add(Me.cmdGetFileName)
        Me.Frame3.Controls.Add(Me.optCTypeE)
        Me.Frame3.Controls.Add(Me.optCTypeL)
        Me.Frame3.Controls.Add(Me.optCTypeD)
        Me.Frame3.Controls.Add(Me.optCTypeS)
        Me.Frame3.Controls.Add(Me.optCTypeK)
        Me.Frame3.Controls.Add(Me.optCTypeM)
        Me.Frame3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(136, 22)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(128, 87)
        Me.Frame3.TabIndex = 2
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Type"
        '
        'cmdGetFileName
        '
        Me.cmdGetFileName.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGetFileName.Enabled = False
        Me.cmdGetFileName.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdGetFileName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdGetFileName.Location = New System.Drawing.Point(32, 62)
        Me.cmdGetFileName.Name = "cmdGetFileName"
        Me.cmdGetFileName.Size = New System.Drawing.Size(88, 23)
        Me.cmdGetFileName.TabIndex = 5
        Me.cmdGetFileName.Text = "Select the File"
        '
        'optCTypeE
        '
        Me.optCTypeE.Location = New System.Drawing.Point(80, 64)
        Me.optCTypeE.Name = "optCTypeE"
        Me.optCTypeE.Size = New System.Drawing.Size(24, 16)
        Me.optCTypeE.TabIndex = 100
        Me.optCTypeE.Text = "E"
        '
        'optCTypeL
        '
        Me.optCTypeL.Location = New System.Drawing.Point(32, 64)
        Me.optCTypeL.Name = "optCTypeL"
        Me.optCTypeL.Size = New System.Drawing.Size(26, 16)
        Me.optCTypeL.TabIndex = 99
        Me.optCTypeL.Text = "L"
        Me.optCTypeL.Visible = False
        '
        'optCTypeD
        '
        Me.optCTypeD.BackColor = System.Drawing.SystemColors.Window
        Me.optCTypeD.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCTypeD.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.optCTypeD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCTypeD.Location = New System.Drawing.Point(8, 47)
        Me.optCTypeD.Name = "optCTypeD"
        Me.optCTypeD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCTypeD.Size = New System.Drawing.Size(115, 16)
        Me.optCTypeD.TabIndex = 4
        Me.optCTypeD.TabStop = True
        Me.optCTypeD.Text = "Media / Document"
        '
        'optCTypeS
        '
        Me.optCTypeS.BackColor = System.Drawing.SystemColors.Window
        Me.optCTypeS.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCTypeS.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.optCTypeS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCTypeS.Location = New System.Drawing.Point(8, 31)
        Me.optCTypeS.Name = "optCTypeS"
        Me.optCTypeS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCTypeS.Size = New System.Drawing.Size(115, 16)
        Me.optCTypeS.TabIndex = 3
        Me.optCTypeS.TabStop = True
        Me.optCTypeS.Text = "Website/ Program"
        '
        'optCTypeK
        '
        Me.optCTypeK.BackColor = System.Drawing.SystemColors.Window
        Me.optCTypeK.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCTypeK.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.optCTypeK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCTypeK.Location = New System.Drawing.Point(8, 15)
        Me.optCTypeK.Name = "optCTypeK"
        Me.optCTypeK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCTypeK.Size = New System.Drawing.Size(115, 16)
        Me.optCTypeK.TabIndex = 2
        Me.optCTypeK.TabStop = True
        Me.optCTypeK.Text = "Keyboard / Mouse"
        '
        'optCTypeM
        '
        Me.optCTypeM.Location = New System.Drawing.Point(56, 64)
        Me.optCTypeM.Name = "optCTypeM"
        Me.optCTypeM.Size = New System.Drawing.Size(28, 16)
        Me.optCTypeM.TabIndex = 99
        Me.optCTypeM.Text = "M"
        Me.optCTypeM.Visible = False
        '
        'cmdAdd
        '
        Me.cmdAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdd.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAdd.Location = New System.Drawing.Point(136, 256)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdd.Size = New System.Drawing.Size(48, 25)
        Me.cmdAdd.TabIndex = 8
        Me.cmdAdd.Text = "&Add"
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelete.Location = New System.Drawing.Point(232, 256)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete.Size = New System.Drawing.Size(48, 25)
        Me.cmdDelete.TabIndex = 10
        Me.cmdDelete.Text = "&Delete"
        '
        'cmdUpdate
        '
        Me.cmdUpdate.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUpdate.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUpdate.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdUpdate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUpdate.Location = New System.Drawing.Point(280, 256)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUpdate.Size = New System.Drawing.Size(56, 25)
        Me.cmdUpdate.TabIndex = 11
        Me.cmdUpdate.Text = "&Update"
        '
        'chkRecordNavigation
        '
        Me.chkRecordNavigation.BackColor = System.Drawing.SystemColors.Window
        Me.chkRecordNavigation.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRecordNavigation.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.chkRecordNavigation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRecordNavigation.Location = New System.Drawing.Point(9, 56)
        Me.chkRecordNavigation.Name = "chkRecordNavigation"
        Me.chkRecordNavigation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRecordNavigation.Size = New System.Drawing.Size(179, 18)
        Me.chkRecordNavigation.TabIndex = 17
        Me.chkRecordNavigation.TabStop = False
        Me.chkRecordNavigation.Text = "Record navigation/function keys"
        '
        'optMicrophoneOff
        '
        Me.optMicrophoneOff.BackColor = System.Drawing.Color.Transparent
        Me.optMicrophoneOff.Cursor = System.Windows.Forms.Cursors.Default
        Me.optMicrophoneOff.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.optMicrophoneOff.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMicrophoneOff.Location = New System.Drawing.Point(88, 19)
        Me.optMicrophoneOff.Name = "optMicrophoneOff"
        Me.optMicrophoneOff.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optMicrophoneOff.Size = New System.Drawing.Size(41, 17)
        Me.optMicrophoneOff.TabIndex = 2
        Me.optMicrophoneOff.Text = "Off"
        '
        'optMicrophoneOn
        '
        Me.optMicrophoneOn.BackColor = System.Drawing.Color.Transparent
        Me.optMicrophoneOn.Checked = True
        Me.optMicrophoneOn.Cursor = System.Windows.Forms.Cursors.Default
        Me.optMicrophoneOn.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.optMicrophoneOn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMicrophoneOn.Location = New System.Drawing.Point(88, 5)
        Me.optMicrophoneOn.Name = "optMicrophoneOn"
        Me.optMicrophoneOn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optMicrophoneOn.Size = New System.Drawing.Size(38, 17)
        Me.optMicrophoneOn.TabIndex = 1
        Me.optMicrophoneOn.TabStop = True
        Me.optMicrophoneOn.Text = "On"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Window
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(-34, -19)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(34, 19)
        Me.Label2.TabIndex = 63
        Me.Label2.Text = "Mic:"
        '
        'TreeView1
        '
        Me.TreeView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TreeView1.CausesValidation = False
        Me.TreeView1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.TreeView1.FullRowSelect = True
        Me.TreeView1.HideSelection = False
        Me.TreeView1.ImageIndex = -1
        Me.TreeView1.Indent = 15
        Me.TreeView1.ItemHeight = 14
        Me.TreeView1.Location = New System.Drawing.Point(0, 3)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("App Specific", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Any1"), New System.Windows.Forms.TreeNode("Any2")}), New System.Windows.Forms.TreeNode("Global", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Command1")})})
        Me.TreeView1.SelectedImageIndex = -1
        Me.TreeView1.Size = New System.Drawing.Size(136, 253)
        Me.TreeView1.Sorted = True
        Me.TreeView1.TabIndex = 9
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 10
        '
        'cmdNew
        '
        Me.cmdNew.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNew.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdNew.Location = New System.Drawing.Point(88, 256)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(48, 25)
        Me.cmdNew.TabIndex = 9
        Me.cmdNew.Text = "&New"
        '
        'Frame6
        '
        Me.Frame6.Controls.Add(Me.txtSayThis)
        Me.Frame6.Controls.Add(Me.chkSayThis)
        Me.Frame6.Controls.Add(Me.EventTextField)
        Me.Frame6.Controls.Add(Me.chkRecordNavigation)
        Me.Frame6.Location = New System.Drawing.Point(136, 152)
        Me.Frame6.Name = "Frame6"
        Me.Frame6.Size = New System.Drawing.Size(198, 104)
        Me.Frame6.TabIndex = 3
        Me.Frame6.TabStop = False
        Me.Frame6.Text = "Action"
        '
        'chkSayThis
        '
        Me.chkSayThis.Location = New System.Drawing.Point(8, 72)
        Me.chkSayThis.Name = "chkSayThis"
        Me.chkSayThis.Size = New System.Drawing.Size(110, 24)
        Me.chkSayThis.TabIndex = 18
        Me.chkSayThis.Text = "When done, say"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabEditPage)
        Me.TabControl1.Controls.Add(Me.TabImportPage)
        Me.TabControl1.Controls.Add(Me.TabDialogPage)
        Me.TabControl1.Controls.Add(Me.TabOptionsPage)
        Me.TabControl1.Controls.Add(Me.TabSkinsPage)
        Me.TabControl1.Controls.Add(Me.TabSpeechPage)
        Me.TabControl1.Controls.Add(Me.TabAboutPage)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(6, 42)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(344, 312)
        Me.TabControl1.TabIndex = 78
        '
        'TabEditPage
        '
        Me.TabEditPage.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TabEditPage.Controls.Add(Me.cmdPrint)
        Me.TabEditPage.Controls.Add(Me.lnkHelpCommands)
        Me.TabEditPage.Controls.Add(Me.GroupBox7)
        Me.TabEditPage.Controls.Add(Me.lblPhrase)
        Me.TabEditPage.Controls.Add(Me.Frame3)
        Me.TabEditPage.Controls.Add(Me.Frame6)
        Me.TabEditPage.Controls.Add(Me.cmdAdd)
        Me.TabEditPage.Controls.Add(Me.cmdDelete)
        Me.TabEditPage.Controls.Add(Me.cmdUpdate)
        Me.TabEditPage.Controls.Add(Me.cmdNew)
        Me.TabEditPage.Controls.Add(Me.TreeView1)
        Me.TabEditPage.Controls.Add(Me.Frame5)
        Me.TabEditPage.Controls.Add(Me.txtPhrase)
        Me.TabEditPage.Location = New System.Drawing.Point(4, 22)
        Me.TabEditPage.Name = "TabEditPage"
        Me.TabEditPage.Size = New System.Drawing.Size(336, 286)
        Me.TabEditPage.TabIndex = 1
        Me.TabEditPage.Text = "Commands"
        Me.TabEditPage.ToolTipText = "Allows you to view, add, edit, and delete voice commands."
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrint.Location = New System.Drawing.Point(184, 256)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(48, 25)
        Me.cmdPrint.TabIndex = 12
        Me.cmdPrint.Text = "&Print"
        '
        'lnkHelpCommands
        '
        Me.lnkHelpCommands.Location = New System.Drawing.Point(295, 8)
        Me.lnkHelpCommands.Name = "lnkHelpCommands"
        Me.lnkHelpCommands.Size = New System.Drawing.Size(30, 16)
        Me.lnkHelpCommands.TabIndex = 80
        Me.lnkHelpCommands.TabStop = True
        Me.lnkHelpCommands.Text = "Help"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.optScopeGlobal)
        Me.GroupBox7.Controls.Add(Me.chkDirectX)
        Me.GroupBox7.Controls.Add(Me.txtActiveApp)
        Me.GroupBox7.Controls.Add(Me.optScopeSpecific)
        Me.GroupBox7.Controls.Add(Me.lstApps)
        Me.GroupBox7.Location = New System.Drawing.Point(136, 108)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(198, 46)
        Me.GroupBox7.TabIndex = 79
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Scope"
        '
        'optScopeGlobal
        '
        Me.optScopeGlobal.BackColor = System.Drawing.Color.Transparent
        Me.optScopeGlobal.Location = New System.Drawing.Point(8, 26)
        Me.optScopeGlobal.Name = "optScopeGlobal"
        Me.optScopeGlobal.Size = New System.Drawing.Size(144, 16)
        Me.optScopeGlobal.TabIndex = 0
        Me.optScopeGlobal.Text = "Global - All Programs"
        '
        'chkDirectX
        '
        Me.chkDirectX.Location = New System.Drawing.Point(128, 24)
        Me.chkDirectX.Name = "chkDirectX"
        Me.chkDirectX.Size = New System.Drawing.Size(64, 18)
        Me.chkDirectX.TabIndex = 4
        Me.chkDirectX.Text = "DirectX"
        Me.chkDirectX.Visible = False
        '
        'txtActiveApp
        '
        Me.txtActiveApp.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtActiveApp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtActiveApp.Location = New System.Drawing.Point(25, 12)
        Me.txtActiveApp.Name = "txtActiveApp"
        Me.txtActiveApp.ReadOnly = True
        Me.txtActiveApp.Size = New System.Drawing.Size(160, 13)
        Me.txtActiveApp.TabIndex = 2
        Me.txtActiveApp.Text = "Global"
        '
        'optScopeSpecific
        '
        Me.optScopeSpecific.Location = New System.Drawing.Point(8, 12)
        Me.optScopeSpecific.Name = "optScopeSpecific"
        Me.optScopeSpecific.Size = New System.Drawing.Size(10, 12)
        Me.optScopeSpecific.TabIndex = 1
        '
        'lstApps
        '
        Me.lstApps.Location = New System.Drawing.Point(88, 12)
        Me.lstApps.Name = "lstApps"
        Me.lstApps.Size = New System.Drawing.Size(112, 21)
        Me.lstApps.TabIndex = 3
        Me.lstApps.Text = "Specific Application"
        Me.lstApps.Visible = False
        '
        'lblPhrase
        '
        Me.lblPhrase.Location = New System.Drawing.Point(136, 6)
        Me.lblPhrase.Name = "lblPhrase"
        Me.lblPhrase.Size = New System.Drawing.Size(40, 16)
        Me.lblPhrase.TabIndex = 78
        Me.lblPhrase.Text = "Phrase"
        '
        'TabImportPage
        '
        Me.TabImportPage.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TabImportPage.Controls.Add(Me.cmdRetrieveGames)
        Me.TabImportPage.Controls.Add(Me.cmdRetrieveList)
        Me.TabImportPage.Controls.Add(Me.Label20)
        Me.TabImportPage.Controls.Add(Me.lnkHelpImport)
        Me.TabImportPage.Controls.Add(Me.Label17)
        Me.TabImportPage.Controls.Add(Me.Label16)
        Me.TabImportPage.Controls.Add(Me.Label15)
        Me.TabImportPage.Controls.Add(Me.Label14)
        Me.TabImportPage.Controls.Add(Me.Label13)
        Me.TabImportPage.Controls.Add(Me.lstImported)
        Me.TabImportPage.Controls.Add(Me.lstImportApps)
        Me.TabImportPage.Controls.Add(Me.cmdImportCommands)
        Me.TabImportPage.Location = New System.Drawing.Point(4, 22)
        Me.TabImportPage.Name = "TabImportPage"
        Me.TabImportPage.Size = New System.Drawing.Size(336, 286)
        Me.TabImportPage.TabIndex = 6
        Me.TabImportPage.Text = "Import"
        '
        'cmdRetrieveGames
        '
        Me.cmdRetrieveGames.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRetrieveGames.Location = New System.Drawing.Point(200, 16)
        Me.cmdRetrieveGames.Name = "cmdRetrieveGames"
        Me.cmdRetrieveGames.Size = New System.Drawing.Size(80, 24)
        Me.cmdRetrieveGames.TabIndex = 12
        Me.cmdRetrieveGames.Text = "&Games"
        '
        'cmdRetrieveList
        '
        Me.cmdRetrieveList.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRetrieveList.Location = New System.Drawing.Point(88, 16)
        Me.cmdRetrieveList.Name = "cmdRetrieveList"
        Me.cmdRetrieveList.Size = New System.Drawing.Size(104, 24)
        Me.cmdRetrieveList.TabIndex = 4
        Me.cmdRetrieveList.Text = "&Office Programs"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(88, 4)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(176, 18)
        Me.Label20.TabIndex = 11
        Me.Label20.Text = "Retrieve List from Website"
        '
        'lnkHelpImport
        '
        Me.lnkHelpImport.Location = New System.Drawing.Point(295, 8)
        Me.lnkHelpImport.Name = "lnkHelpImport"
        Me.lnkHelpImport.Size = New System.Drawing.Size(30, 16)
        Me.lnkHelpImport.TabIndex = 10
        Me.lnkHelpImport.TabStop = True
        Me.lnkHelpImport.Text = "Help"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(88, 160)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(240, 16)
        Me.Label17.TabIndex = 9
        Me.Label17.Text = "Commands associated with this application:"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(8, 256)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(72, 24)
        Me.Label16.TabIndex = 8
        Me.Label16.Text = "Step 3:"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(88, 40)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(240, 16)
        Me.Label15.TabIndex = 7
        Me.Label15.Text = "Select one of the applications listed below"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(8, 40)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(72, 24)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "Step 2:"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(8, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, 24)
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "Step 1:"
        '
        'lstImported
        '
        Me.lstImported.Location = New System.Drawing.Point(88, 176)
        Me.lstImported.Name = "lstImported"
        Me.lstImported.Size = New System.Drawing.Size(240, 69)
        Me.lstImported.TabIndex = 3
        '
        'lstImportApps
        '
        Me.lstImportApps.Location = New System.Drawing.Point(88, 56)
        Me.lstImportApps.Name = "lstImportApps"
        Me.lstImportApps.Size = New System.Drawing.Size(240, 95)
        Me.lstImportApps.TabIndex = 2
        '
        'cmdImportCommands
        '
        Me.cmdImportCommands.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImportCommands.Location = New System.Drawing.Point(88, 256)
        Me.cmdImportCommands.Name = "cmdImportCommands"
        Me.cmdImportCommands.Size = New System.Drawing.Size(128, 24)
        Me.cmdImportCommands.TabIndex = 1
        Me.cmdImportCommands.Text = "Import &All Commands"
        '
        'TabDialogPage
        '
        Me.TabDialogPage.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TabDialogPage.Controls.Add(Me.lnkHelpDialogs)
        Me.TabDialogPage.Controls.Add(Me.Label12)
        Me.TabDialogPage.Controls.Add(Me.cmdDialogAdd)
        Me.TabDialogPage.Controls.Add(Me.GroupBox10)
        Me.TabDialogPage.Controls.Add(Me.lstDialogItems)
        Me.TabDialogPage.Location = New System.Drawing.Point(4, 22)
        Me.TabDialogPage.Name = "TabDialogPage"
        Me.TabDialogPage.Size = New System.Drawing.Size(336, 286)
        Me.TabDialogPage.TabIndex = 5
        Me.TabDialogPage.Text = "Dialogs"
        '
        'lnkHelpDialogs
        '
        Me.lnkHelpDialogs.Location = New System.Drawing.Point(295, 8)
        Me.lnkHelpDialogs.Name = "lnkHelpDialogs"
        Me.lnkHelpDialogs.Size = New System.Drawing.Size(30, 16)
        Me.lnkHelpDialogs.TabIndex = 81
        Me.lnkHelpDialogs.TabStop = True
        Me.lnkHelpDialogs.Text = "Help"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(128, 32)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(200, 176)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "This box lists the dialog box elements that were identified by the application. " & _
        " If the box is empty, then the application was unable to identify any dialog bo" & _
        "x elements.  You can add the dialog box elements as voice commands using the but" & _
        "ton below.  A dialog command is only active when the element is present in an ac" & _
        "tive dialog.  No key strokes are needed for these commands.  The dialog command " & _
        "will simply select that element from the active dialog."
        '
        'cmdDialogAdd
        '
        Me.cmdDialogAdd.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmdDialogAdd.Location = New System.Drawing.Point(208, 256)
        Me.cmdDialogAdd.Name = "cmdDialogAdd"
        Me.cmdDialogAdd.Size = New System.Drawing.Size(120, 24)
        Me.cmdDialogAdd.TabIndex = 2
        Me.cmdDialogAdd.Text = "Add to Commands"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.txtActiveApp2)
        Me.GroupBox10.Controls.Add(Me.btnDialogSpecific)
        Me.GroupBox10.Controls.Add(Me.btnDialogGlobal)
        Me.GroupBox10.Location = New System.Drawing.Point(128, 216)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(200, 40)
        Me.GroupBox10.TabIndex = 1
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Scope"
        '
        'txtActiveApp2
        '
        Me.txtActiveApp2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtActiveApp2.Location = New System.Drawing.Point(104, 16)
        Me.txtActiveApp2.Name = "txtActiveApp2"
        Me.txtActiveApp2.Size = New System.Drawing.Size(88, 13)
        Me.txtActiveApp2.TabIndex = 2
        Me.txtActiveApp2.Text = ""
        '
        'btnDialogSpecific
        '
        Me.btnDialogSpecific.Location = New System.Drawing.Point(88, 16)
        Me.btnDialogSpecific.Name = "btnDialogSpecific"
        Me.btnDialogSpecific.Size = New System.Drawing.Size(16, 16)
        Me.btnDialogSpecific.TabIndex = 1
        '
        'btnDialogGlobal
        '
        Me.btnDialogGlobal.Location = New System.Drawing.Point(8, 16)
        Me.btnDialogGlobal.Name = "btnDialogGlobal"
        Me.btnDialogGlobal.Size = New System.Drawing.Size(80, 16)
        Me.btnDialogGlobal.TabIndex = 0
        Me.btnDialogGlobal.Text = "All Dialogs"
        '
        'lstDialogItems
        '
        Me.lstDialogItems.Location = New System.Drawing.Point(8, 8)
        Me.lstDialogItems.Name = "lstDialogItems"
        Me.lstDialogItems.Size = New System.Drawing.Size(112, 264)
        Me.lstDialogItems.TabIndex = 0
        '
        'TabOptionsPage
        '
        Me.TabOptionsPage.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TabOptionsPage.Controls.Add(Me.GroupBox2)
        Me.TabOptionsPage.Controls.Add(Me.GroupBox1)
        Me.TabOptionsPage.Controls.Add(Me.lnkHelpOptions)
        Me.TabOptionsPage.Controls.Add(Me.GroupBox3)
        Me.TabOptionsPage.Location = New System.Drawing.Point(4, 22)
        Me.TabOptionsPage.Name = "TabOptionsPage"
        Me.TabOptionsPage.Size = New System.Drawing.Size(336, 286)
        Me.TabOptionsPage.TabIndex = 0
        Me.TabOptionsPage.Text = "Options"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.chkMouseClock)
        Me.GroupBox2.Controls.Add(Me.chkMouseJumpTo)
        Me.GroupBox2.Controls.Add(Me.optMouseFast)
        Me.GroupBox2.Controls.Add(Me.optMouseSlow)
        Me.GroupBox2.Controls.Add(Me.optMouseMedium)
        Me.GroupBox2.Controls.Add(Me.chkMouseButtons)
        Me.GroupBox2.Controls.Add(Me.chkMouseMovement)
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(8, 228)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(320, 56)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Mouse Commands"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(32, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Movement:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkMouseClock
        '
        Me.chkMouseClock.Location = New System.Drawing.Point(238, 16)
        Me.chkMouseClock.Name = "chkMouseClock"
        Me.chkMouseClock.Size = New System.Drawing.Size(52, 16)
        Me.chkMouseClock.TabIndex = 7
        Me.chkMouseClock.Text = "Clock"
        '
        'chkMouseJumpTo
        '
        Me.chkMouseJumpTo.Location = New System.Drawing.Point(168, 16)
        Me.chkMouseJumpTo.Name = "chkMouseJumpTo"
        Me.chkMouseJumpTo.Size = New System.Drawing.Size(66, 16)
        Me.chkMouseJumpTo.TabIndex = 6
        Me.chkMouseJumpTo.Text = "JumpTo"
        '
        'optMouseFast
        '
        Me.optMouseFast.Location = New System.Drawing.Point(240, 32)
        Me.optMouseFast.Name = "optMouseFast"
        Me.optMouseFast.Size = New System.Drawing.Size(48, 14)
        Me.optMouseFast.TabIndex = 3
        Me.optMouseFast.Text = "Fast"
        '
        'optMouseSlow
        '
        Me.optMouseSlow.Location = New System.Drawing.Point(128, 32)
        Me.optMouseSlow.Name = "optMouseSlow"
        Me.optMouseSlow.Size = New System.Drawing.Size(48, 14)
        Me.optMouseSlow.TabIndex = 5
        Me.optMouseSlow.Text = "Slow"
        '
        'optMouseMedium
        '
        Me.optMouseMedium.Location = New System.Drawing.Point(176, 32)
        Me.optMouseMedium.Name = "optMouseMedium"
        Me.optMouseMedium.Size = New System.Drawing.Size(64, 14)
        Me.optMouseMedium.TabIndex = 4
        Me.optMouseMedium.Text = "Medium"
        '
        'chkMouseButtons
        '
        Me.chkMouseButtons.Location = New System.Drawing.Point(16, 38)
        Me.chkMouseButtons.Name = "chkMouseButtons"
        Me.chkMouseButtons.Size = New System.Drawing.Size(104, 16)
        Me.chkMouseButtons.TabIndex = 1
        Me.chkMouseButtons.Text = "Mouse Buttons"
        '
        'chkMouseMovement
        '
        Me.chkMouseMovement.Location = New System.Drawing.Point(98, 16)
        Me.chkMouseMovement.Name = "chkMouseMovement"
        Me.chkMouseMovement.Size = New System.Drawing.Size(68, 16)
        Me.chkMouseMovement.TabIndex = 0
        Me.chkMouseMovement.Text = "Direction"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.SkyBlue
        Me.GroupBox1.Controls.Add(Me.optToggle)
        Me.GroupBox1.Controls.Add(Me.optPushToTalk)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.numAttentionSpan)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.txtAttentionResponse)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.txtAttentionCommand)
        Me.GroupBox1.Controls.Add(Me.optVoiceToTalk)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 130)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(320, 104)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Attention Modes"
        '
        'optToggle
        '
        Me.optToggle.Location = New System.Drawing.Point(16, 16)
        Me.optToggle.Name = "optToggle"
        Me.optToggle.Size = New System.Drawing.Size(130, 16)
        Me.optToggle.TabIndex = 17
        Me.optToggle.Text = "&Key to Toggle On/Off"
        '
        'optPushToTalk
        '
        Me.optPushToTalk.Location = New System.Drawing.Point(16, 32)
        Me.optPushToTalk.Name = "optPushToTalk"
        Me.optPushToTalk.Size = New System.Drawing.Size(112, 16)
        Me.optPushToTalk.TabIndex = 16
        Me.optPushToTalk.Text = "Key &Push to Talk"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(180, 80)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(64, 16)
        Me.Label23.TabIndex = 15
        Me.Label23.Text = "seconds."
        '
        'numAttentionSpan
        '
        Me.numAttentionSpan.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.numAttentionSpan.Location = New System.Drawing.Point(136, 80)
        Me.numAttentionSpan.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.numAttentionSpan.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numAttentionSpan.Name = "numAttentionSpan"
        Me.numAttentionSpan.Size = New System.Drawing.Size(40, 20)
        Me.numAttentionSpan.TabIndex = 14
        Me.numAttentionSpan.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(38, 80)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(96, 16)
        Me.Label22.TabIndex = 13
        Me.Label22.Text = "attention span of:"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAttentionResponse
        '
        Me.txtAttentionResponse.Location = New System.Drawing.Point(136, 64)
        Me.txtAttentionResponse.Name = "txtAttentionResponse"
        Me.txtAttentionResponse.Size = New System.Drawing.Size(112, 20)
        Me.txtAttentionResponse.TabIndex = 12
        Me.txtAttentionResponse.Text = ""
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(38, 64)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(96, 16)
        Me.Label21.TabIndex = 11
        Me.Label21.Text = "when &heard, say:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAttentionCommand
        '
        Me.txtAttentionCommand.Location = New System.Drawing.Point(136, 48)
        Me.txtAttentionCommand.Name = "txtAttentionCommand"
        Me.txtAttentionCommand.Size = New System.Drawing.Size(112, 20)
        Me.txtAttentionCommand.TabIndex = 10
        Me.txtAttentionCommand.Text = ""
        '
        'optVoiceToTalk
        '
        Me.optVoiceToTalk.Location = New System.Drawing.Point(16, 48)
        Me.optVoiceToTalk.Name = "optVoiceToTalk"
        Me.optVoiceToTalk.Size = New System.Drawing.Size(160, 16)
        Me.optVoiceToTalk.TabIndex = 9
        Me.optVoiceToTalk.Text = "&Listen for command:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(144, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 30)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "To use a different key, re-select the option."
        '
        'lnkHelpOptions
        '
        Me.lnkHelpOptions.Location = New System.Drawing.Point(288, 0)
        Me.lnkHelpOptions.Name = "lnkHelpOptions"
        Me.lnkHelpOptions.Size = New System.Drawing.Size(28, 16)
        Me.lnkHelpOptions.TabIndex = 81
        Me.lnkHelpOptions.TabStop = True
        Me.lnkHelpOptions.Text = "Help"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.PowderBlue
        Me.GroupBox3.Controls.Add(Me.btnScopeErrorLog)
        Me.GroupBox3.Controls.Add(Me.txtNoCommandsIn)
        Me.GroupBox3.Controls.Add(Me.lblNoCommands)
        Me.GroupBox3.Controls.Add(Me.chkMove)
        Me.GroupBox3.Controls.Add(Me.lblPctSign)
        Me.GroupBox3.Controls.Add(Me.txtFadePercent)
        Me.GroupBox3.Controls.Add(Me.chkAudioFeedback)
        Me.GroupBox3.Controls.Add(Me.txtInvalidScope)
        Me.GroupBox3.Controls.Add(Me.txtStandbySay)
        Me.GroupBox3.Controls.Add(Me.chkStandbySay)
        Me.GroupBox3.Controls.Add(Me.chkStartupSay)
        Me.GroupBox3.Controls.Add(Me.chkInvalidScope)
        Me.GroupBox3.Controls.Add(Me.txtStartupMessage)
        Me.GroupBox3.Controls.Add(Me.chkStartupTips)
        Me.GroupBox3.Controls.Add(Me.chkPhoneticAlphabet)
        Me.GroupBox3.Controls.Add(Me.chkFade)
        Me.GroupBox3.Controls.Add(Me.chkOnTop)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 2)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(320, 134)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "e-Speaking"
        '
        'btnScopeErrorLog
        '
        Me.btnScopeErrorLog.BackColor = System.Drawing.SystemColors.Control
        Me.btnScopeErrorLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.btnScopeErrorLog.Location = New System.Drawing.Point(280, 96)
        Me.btnScopeErrorLog.Name = "btnScopeErrorLog"
        Me.btnScopeErrorLog.Size = New System.Drawing.Size(32, 16)
        Me.btnScopeErrorLog.TabIndex = 17
        Me.btnScopeErrorLog.Text = "LOG"
        '
        'txtNoCommandsIn
        '
        Me.txtNoCommandsIn.Location = New System.Drawing.Point(192, 112)
        Me.txtNoCommandsIn.Name = "txtNoCommandsIn"
        Me.txtNoCommandsIn.Size = New System.Drawing.Size(120, 20)
        Me.txtNoCommandsIn.TabIndex = 16
        Me.txtNoCommandsIn.Text = "Registry"
        '
        'lblNoCommands
        '
        Me.lblNoCommands.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblNoCommands.Location = New System.Drawing.Point(8, 112)
        Me.lblNoCommands.Name = "lblNoCommands"
        Me.lblNoCommands.Size = New System.Drawing.Size(192, 16)
        Me.lblNoCommands.TabIndex = 15
        Me.lblNoCommands.Text = "Do not execute commands in Scope:"
        Me.lblNoCommands.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkMove
        '
        Me.chkMove.Location = New System.Drawing.Point(138, 32)
        Me.chkMove.Name = "chkMove"
        Me.chkMove.Size = New System.Drawing.Size(149, 16)
        Me.chkMove.TabIndex = 2
        Me.chkMove.Text = "Move on plasma screens"
        '
        'lblPctSign
        '
        Me.lblPctSign.Location = New System.Drawing.Point(218, 16)
        Me.lblPctSign.Name = "lblPctSign"
        Me.lblPctSign.Size = New System.Drawing.Size(74, 14)
        Me.lblPctSign.TabIndex = 14
        Me.lblPctSign.Text = "% if not active"
        '
        'txtFadePercent
        '
        Me.txtFadePercent.Location = New System.Drawing.Point(194, 12)
        Me.txtFadePercent.Name = "txtFadePercent"
        Me.txtFadePercent.Size = New System.Drawing.Size(24, 20)
        Me.txtFadePercent.TabIndex = 13
        Me.txtFadePercent.Text = ""
        '
        'chkAudioFeedback
        '
        Me.chkAudioFeedback.Location = New System.Drawing.Point(138, 48)
        Me.chkAudioFeedback.Name = "chkAudioFeedback"
        Me.chkAudioFeedback.Size = New System.Drawing.Size(148, 16)
        Me.chkAudioFeedback.TabIndex = 12
        Me.chkAudioFeedback.Text = "Reduce Audio Feedback"
        '
        'txtInvalidScope
        '
        Me.txtInvalidScope.Location = New System.Drawing.Point(104, 96)
        Me.txtInvalidScope.Name = "txtInvalidScope"
        Me.txtInvalidScope.Size = New System.Drawing.Size(176, 20)
        Me.txtInvalidScope.TabIndex = 7
        Me.txtInvalidScope.Text = ""
        '
        'txtStandbySay
        '
        Me.txtStandbySay.Location = New System.Drawing.Point(104, 80)
        Me.txtStandbySay.Name = "txtStandbySay"
        Me.txtStandbySay.Size = New System.Drawing.Size(208, 20)
        Me.txtStandbySay.TabIndex = 11
        Me.txtStandbySay.Text = ""
        '
        'chkStandbySay
        '
        Me.chkStandbySay.Location = New System.Drawing.Point(16, 80)
        Me.chkStandbySay.Name = "chkStandbySay"
        Me.chkStandbySay.Size = New System.Drawing.Size(104, 16)
        Me.chkStandbySay.TabIndex = 10
        Me.chkStandbySay.Text = "Sta&ndby say"
        '
        'chkStartupSay
        '
        Me.chkStartupSay.Location = New System.Drawing.Point(16, 64)
        Me.chkStartupSay.Name = "chkStartupSay"
        Me.chkStartupSay.Size = New System.Drawing.Size(84, 16)
        Me.chkStartupSay.TabIndex = 9
        Me.chkStartupSay.Text = "&Startup say"
        '
        'chkInvalidScope
        '
        Me.chkInvalidScope.Location = New System.Drawing.Point(16, 96)
        Me.chkInvalidScope.Name = "chkInvalidScope"
        Me.chkInvalidScope.Size = New System.Drawing.Size(88, 16)
        Me.chkInvalidScope.TabIndex = 8
        Me.chkInvalidScope.Text = "Scope &Error"
        '
        'txtStartupMessage
        '
        Me.txtStartupMessage.Location = New System.Drawing.Point(104, 64)
        Me.txtStartupMessage.Name = "txtStartupMessage"
        Me.txtStartupMessage.Size = New System.Drawing.Size(208, 20)
        Me.txtStartupMessage.TabIndex = 5
        Me.txtStartupMessage.Text = ""
        '
        'chkStartupTips
        '
        Me.chkStartupTips.Location = New System.Drawing.Point(16, 48)
        Me.chkStartupTips.Name = "chkStartupTips"
        Me.chkStartupTips.Size = New System.Drawing.Size(120, 16)
        Me.chkStartupTips.TabIndex = 4
        Me.chkStartupTips.Text = "Show Startup Tips"
        '
        'chkPhoneticAlphabet
        '
        Me.chkPhoneticAlphabet.Location = New System.Drawing.Point(16, 32)
        Me.chkPhoneticAlphabet.Name = "chkPhoneticAlphabet"
        Me.chkPhoneticAlphabet.Size = New System.Drawing.Size(120, 16)
        Me.chkPhoneticAlphabet.TabIndex = 3
        Me.chkPhoneticAlphabet.Text = "Phonetic &Alphabet"
        '
        'chkFade
        '
        Me.chkFade.Location = New System.Drawing.Point(138, 16)
        Me.chkFade.Name = "chkFade"
        Me.chkFade.Size = New System.Drawing.Size(64, 16)
        Me.chkFade.TabIndex = 1
        Me.chkFade.Text = "&Fade to"
        '
        'chkOnTop
        '
        Me.chkOnTop.Location = New System.Drawing.Point(16, 16)
        Me.chkOnTop.Name = "chkOnTop"
        Me.chkOnTop.Size = New System.Drawing.Size(104, 16)
        Me.chkOnTop.TabIndex = 0
        Me.chkOnTop.Text = "Always On &Top"
        '
        'TabSkinsPage
        '
        Me.TabSkinsPage.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TabSkinsPage.Controls.Add(Me.GroupBox12)
        Me.TabSkinsPage.Controls.Add(Me.GroupBox11)
        Me.TabSkinsPage.Controls.Add(Me.GroupBox9)
        Me.TabSkinsPage.Location = New System.Drawing.Point(4, 22)
        Me.TabSkinsPage.Name = "TabSkinsPage"
        Me.TabSkinsPage.Size = New System.Drawing.Size(336, 286)
        Me.TabSkinsPage.TabIndex = 4
        Me.TabSkinsPage.Text = "Skins"
        '
        'GroupBox12
        '
        Me.GroupBox12.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupBox12.Controls.Add(Me.cmdApplySkin)
        Me.GroupBox12.Controls.Add(Me.lblDesigner)
        Me.GroupBox12.Controls.Add(Me.lblDesignedBy)
        Me.GroupBox12.Location = New System.Drawing.Point(8, 240)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(320, 40)
        Me.GroupBox12.TabIndex = 16
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Apply"
        '
        'cmdApplySkin
        '
        Me.cmdApplySkin.BackColor = System.Drawing.SystemColors.Control
        Me.cmdApplySkin.Location = New System.Drawing.Point(48, 8)
        Me.cmdApplySkin.Name = "cmdApplySkin"
        Me.cmdApplySkin.Size = New System.Drawing.Size(88, 24)
        Me.cmdApplySkin.TabIndex = 1
        Me.cmdApplySkin.Text = "&Apply Skin"
        '
        'lblDesigner
        '
        Me.lblDesigner.Location = New System.Drawing.Point(208, 16)
        Me.lblDesigner.Name = "lblDesigner"
        Me.lblDesigner.Size = New System.Drawing.Size(104, 16)
        Me.lblDesigner.TabIndex = 14
        Me.lblDesigner.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDesignedBy
        '
        Me.lblDesignedBy.Location = New System.Drawing.Point(144, 16)
        Me.lblDesignedBy.Name = "lblDesignedBy"
        Me.lblDesignedBy.Size = New System.Drawing.Size(72, 16)
        Me.lblDesignedBy.TabIndex = 13
        Me.lblDesignedBy.Text = "Designed by: "
        Me.lblDesignedBy.Visible = False
        '
        'GroupBox11
        '
        Me.GroupBox11.BackColor = System.Drawing.Color.PowderBlue
        Me.GroupBox11.Controls.Add(Me.lstSkins)
        Me.GroupBox11.Controls.Add(Me.lnkHelpSkins)
        Me.GroupBox11.Location = New System.Drawing.Point(8, 4)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(320, 92)
        Me.GroupBox11.TabIndex = 15
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Select Skin"
        '
        'lstSkins
        '
        Me.lstSkins.Location = New System.Drawing.Point(56, 16)
        Me.lstSkins.Name = "lstSkins"
        Me.lstSkins.Size = New System.Drawing.Size(168, 69)
        Me.lstSkins.TabIndex = 0
        '
        'lnkHelpSkins
        '
        Me.lnkHelpSkins.Location = New System.Drawing.Point(272, 0)
        Me.lnkHelpSkins.Name = "lnkHelpSkins"
        Me.lnkHelpSkins.Size = New System.Drawing.Size(30, 16)
        Me.lnkHelpSkins.TabIndex = 4
        Me.lnkHelpSkins.TabStop = True
        Me.lnkHelpSkins.Text = "Help"
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.Color.SkyBlue
        Me.GroupBox9.Controls.Add(Me.pictSkin)
        Me.GroupBox9.Location = New System.Drawing.Point(8, 96)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(320, 144)
        Me.GroupBox9.TabIndex = 3
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Preview"
        '
        'pictSkin
        '
        Me.pictSkin.Location = New System.Drawing.Point(56, 16)
        Me.pictSkin.Name = "pictSkin"
        Me.pictSkin.Size = New System.Drawing.Size(232, 120)
        Me.pictSkin.TabIndex = 0
        Me.pictSkin.TabStop = False
        '
        'TabSpeechPage
        '
        Me.TabSpeechPage.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TabSpeechPage.Controls.Add(Me.grpTTS)
        Me.TabSpeechPage.Controls.Add(Me.grpDictation)
        Me.TabSpeechPage.Controls.Add(Me.grpSAPIControl)
        Me.TabSpeechPage.Location = New System.Drawing.Point(4, 22)
        Me.TabSpeechPage.Name = "TabSpeechPage"
        Me.TabSpeechPage.Size = New System.Drawing.Size(336, 286)
        Me.TabSpeechPage.TabIndex = 3
        Me.TabSpeechPage.Text = "Speech"
        '
        'grpTTS
        '
        Me.grpTTS.BackColor = System.Drawing.Color.LightSteelBlue
        Me.grpTTS.Controls.Add(Me.chkReadDialogButtons)
        Me.grpTTS.Controls.Add(Me.txtReadDialogSize)
        Me.grpTTS.Controls.Add(Me.Label10)
        Me.grpTTS.Controls.Add(Me.chkReadDialogs)
        Me.grpTTS.Location = New System.Drawing.Point(8, 231)
        Me.grpTTS.Name = "grpTTS"
        Me.grpTTS.Size = New System.Drawing.Size(320, 56)
        Me.grpTTS.TabIndex = 2
        Me.grpTTS.TabStop = False
        Me.grpTTS.Text = "Text to Speech"
        '
        'chkReadDialogButtons
        '
        Me.chkReadDialogButtons.Location = New System.Drawing.Point(8, 30)
        Me.chkReadDialogButtons.Name = "chkReadDialogButtons"
        Me.chkReadDialogButtons.Size = New System.Drawing.Size(144, 24)
        Me.chkReadDialogButtons.TabIndex = 3
        Me.chkReadDialogButtons.Text = "Read Dialog Buttons"
        '
        'txtReadDialogSize
        '
        Me.txtReadDialogSize.Location = New System.Drawing.Point(144, 12)
        Me.txtReadDialogSize.Name = "txtReadDialogSize"
        Me.txtReadDialogSize.Size = New System.Drawing.Size(30, 20)
        Me.txtReadDialogSize.TabIndex = 2
        Me.txtReadDialogSize.Text = ""
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(176, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(104, 16)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "characters or more."
        '
        'chkReadDialogs
        '
        Me.chkReadDialogs.Location = New System.Drawing.Point(8, 16)
        Me.chkReadDialogs.Name = "chkReadDialogs"
        Me.chkReadDialogs.Size = New System.Drawing.Size(144, 16)
        Me.chkReadDialogs.TabIndex = 0
        Me.chkReadDialogs.Text = "Read Dialog text that is"
        '
        'grpDictation
        '
        Me.grpDictation.BackColor = System.Drawing.Color.SkyBlue
        Me.grpDictation.Controls.Add(Me.chkVcInDictMode)
        Me.grpDictation.Controls.Add(Me.txtDoneDictatingSay)
        Me.grpDictation.Controls.Add(Me.Label9)
        Me.grpDictation.Controls.Add(Me.Label8)
        Me.grpDictation.Controls.Add(Me.txtStopDictationCommand)
        Me.grpDictation.Controls.Add(Me.Label6)
        Me.grpDictation.Controls.Add(Me.txtDictationResponse)
        Me.grpDictation.Controls.Add(Me.txtDictationCommand)
        Me.grpDictation.Controls.Add(Me.Label5)
        Me.grpDictation.Controls.Add(Me.optVoiceToDictate)
        Me.grpDictation.Controls.Add(Me.optPushToDictate)
        Me.grpDictation.Controls.Add(Me.optToggleDictate)
        Me.grpDictation.Location = New System.Drawing.Point(8, 100)
        Me.grpDictation.Name = "grpDictation"
        Me.grpDictation.Size = New System.Drawing.Size(320, 131)
        Me.grpDictation.TabIndex = 1
        Me.grpDictation.TabStop = False
        Me.grpDictation.Text = "Dictation Mode"
        '
        'chkVcInDictMode
        '
        Me.chkVcInDictMode.Location = New System.Drawing.Point(16, 112)
        Me.chkVcInDictMode.Name = "chkVcInDictMode"
        Me.chkVcInDictMode.Size = New System.Drawing.Size(280, 16)
        Me.chkVcInDictMode.TabIndex = 17
        Me.chkVcInDictMode.Text = "Check for voice commands when in Dictation Mode"
        '
        'txtDoneDictatingSay
        '
        Me.txtDoneDictatingSay.Location = New System.Drawing.Point(144, 92)
        Me.txtDoneDictatingSay.Name = "txtDoneDictatingSay"
        Me.txtDoneDictatingSay.Size = New System.Drawing.Size(152, 20)
        Me.txtDoneDictatingSay.TabIndex = 16
        Me.txtDoneDictatingSay.Text = ""
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 92)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(128, 16)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "when done, say:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(40, 76)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 16)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "dictate until I say:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtStopDictationCommand
        '
        Me.txtStopDictationCommand.Location = New System.Drawing.Point(144, 75)
        Me.txtStopDictationCommand.Name = "txtStopDictationCommand"
        Me.txtStopDictationCommand.Size = New System.Drawing.Size(152, 20)
        Me.txtStopDictationCommand.TabIndex = 13
        Me.txtStopDictationCommand.Text = ""
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(40, 60)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 16)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "when heard, say:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDictationResponse
        '
        Me.txtDictationResponse.Location = New System.Drawing.Point(144, 59)
        Me.txtDictationResponse.Name = "txtDictationResponse"
        Me.txtDictationResponse.Size = New System.Drawing.Size(152, 20)
        Me.txtDictationResponse.TabIndex = 11
        Me.txtDictationResponse.Text = ""
        '
        'txtDictationCommand
        '
        Me.txtDictationCommand.Location = New System.Drawing.Point(144, 43)
        Me.txtDictationCommand.Name = "txtDictationCommand"
        Me.txtDictationCommand.Size = New System.Drawing.Size(152, 20)
        Me.txtDictationCommand.TabIndex = 10
        Me.txtDictationCommand.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(168, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 30)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "To use a different key, re-select the option."
        '
        'optVoiceToDictate
        '
        Me.optVoiceToDictate.Location = New System.Drawing.Point(16, 44)
        Me.optVoiceToDictate.Name = "optVoiceToDictate"
        Me.optVoiceToDictate.Size = New System.Drawing.Size(128, 16)
        Me.optVoiceToDictate.TabIndex = 2
        Me.optVoiceToDictate.Text = "Listen for Command"
        '
        'optPushToDictate
        '
        Me.optPushToDictate.Location = New System.Drawing.Point(16, 28)
        Me.optPushToDictate.Name = "optPushToDictate"
        Me.optPushToDictate.Size = New System.Drawing.Size(128, 16)
        Me.optPushToDictate.TabIndex = 1
        Me.optPushToDictate.Text = "Key Push to Dictate"
        '
        'optToggleDictate
        '
        Me.optToggleDictate.Location = New System.Drawing.Point(16, 12)
        Me.optToggleDictate.Name = "optToggleDictate"
        Me.optToggleDictate.Size = New System.Drawing.Size(128, 16)
        Me.optToggleDictate.TabIndex = 0
        Me.optToggleDictate.Text = "Key to Toggle On/Off"
        '
        'grpSAPIControl
        '
        Me.grpSAPIControl.BackColor = System.Drawing.Color.PowderBlue
        Me.grpSAPIControl.Controls.Add(Me.cmdVoiceTraining)
        Me.grpSAPIControl.Controls.Add(Me.btnSpeech)
        Me.grpSAPIControl.Controls.Add(Me.Label19)
        Me.grpSAPIControl.Controls.Add(Me.lnkTTS)
        Me.grpSAPIControl.Controls.Add(Me.Label18)
        Me.grpSAPIControl.Controls.Add(Me.Label7)
        Me.grpSAPIControl.Location = New System.Drawing.Point(8, 5)
        Me.grpSAPIControl.Name = "grpSAPIControl"
        Me.grpSAPIControl.Size = New System.Drawing.Size(320, 96)
        Me.grpSAPIControl.TabIndex = 0
        Me.grpSAPIControl.TabStop = False
        Me.grpSAPIControl.Text = "SAPI Control Panel"
        '
        'cmdVoiceTraining
        '
        Me.cmdVoiceTraining.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoiceTraining.Location = New System.Drawing.Point(192, 65)
        Me.cmdVoiceTraining.Name = "cmdVoiceTraining"
        Me.cmdVoiceTraining.Size = New System.Drawing.Size(112, 22)
        Me.cmdVoiceTraining.TabIndex = 103
        Me.cmdVoiceTraining.Text = "Voice Training"
        '
        'btnSpeech
        '
        Me.btnSpeech.BackColor = System.Drawing.SystemColors.Control
        Me.btnSpeech.Location = New System.Drawing.Point(16, 65)
        Me.btnSpeech.Name = "btnSpeech"
        Me.btnSpeech.Size = New System.Drawing.Size(112, 22)
        Me.btnSpeech.TabIndex = 99
        Me.btnSpeech.Text = "Speech Properties"
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Location = New System.Drawing.Point(220, 50)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(76, 16)
        Me.Label19.TabIndex = 102
        Me.Label19.Text = ") options."
        '
        'lnkTTS
        '
        Me.lnkTTS.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkTTS.Location = New System.Drawing.Point(148, 50)
        Me.lnkTTS.Name = "lnkTTS"
        Me.lnkTTS.Size = New System.Drawing.Size(88, 16)
        Me.lnkTTS.TabIndex = 101
        Me.lnkTTS.TabStop = True
        Me.lnkTTS.Text = "Text-to-Speech"
        Me.lnkTTS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Location = New System.Drawing.Point(16, 50)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(168, 14)
        Me.Label18.TabIndex = 100
        Me.Label18.Text = "voice of your computer  ("
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(16, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(288, 43)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "You can change the Speech Properties of your Windows system including Recognition" & _
        " Accuracy, Voice Profiles, perform training to improve recognition accuracy, and"
        '
        'TabAboutPage
        '
        Me.TabAboutPage.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TabAboutPage.Controls.Add(Me.GroupBox6)
        Me.TabAboutPage.Controls.Add(Me.GroupBox5)
        Me.TabAboutPage.Controls.Add(Me.GroupBox4)
        Me.TabAboutPage.Location = New System.Drawing.Point(4, 22)
        Me.TabAboutPage.Name = "TabAboutPage"
        Me.TabAboutPage.Size = New System.Drawing.Size(336, 286)
        Me.TabAboutPage.TabIndex = 2
        Me.TabAboutPage.Text = "About"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.lblCopyright)
        Me.GroupBox6.Controls.Add(Me.lblDescription)
        Me.GroupBox6.Controls.Add(Me.lblTitle)
        Me.GroupBox6.Controls.Add(Me.lblVersion)
        Me.GroupBox6.Controls.Add(Me.pbIcon)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(320, 152)
        Me.GroupBox6.TabIndex = 14
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "This"
        '
        'lblCopyright
        '
        Me.lblCopyright.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCopyright.Location = New System.Drawing.Point(176, 80)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(136, 16)
        Me.lblCopyright.TabIndex = 11
        Me.lblCopyright.Text = "Application Copyright"
        Me.lblCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDescription
        '
        Me.lblDescription.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDescription.Location = New System.Drawing.Point(24, 96)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(288, 50)
        Me.lblDescription.TabIndex = 10
        Me.lblDescription.Text = "Application Description"
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitle.Location = New System.Drawing.Point(24, 16)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(248, 64)
        Me.lblTitle.TabIndex = 8
        Me.lblTitle.Text = "Application Title"
        '
        'lblVersion
        '
        Me.lblVersion.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblVersion.Location = New System.Drawing.Point(24, 80)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(144, 16)
        Me.lblVersion.TabIndex = 9
        Me.lblVersion.Text = "Application Version"
        '
        'pbIcon
        '
        Me.pbIcon.BackColor = System.Drawing.Color.Transparent
        Me.pbIcon.Image = CType(resources.GetObject("pbIcon.Image"), System.Drawing.Image)
        Me.pbIcon.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbIcon.Location = New System.Drawing.Point(280, 16)
        Me.pbIcon.Name = "pbIcon"
        Me.pbIcon.Size = New System.Drawing.Size(32, 32)
        Me.pbIcon.TabIndex = 7
        Me.pbIcon.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupBox5.Controls.Add(Me.btnUpgrade)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 240)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(320, 40)
        Me.GroupBox5.TabIndex = 13
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Enter Activation Codes"
        '
        'btnUpgrade
        '
        Me.btnUpgrade.BackColor = System.Drawing.SystemColors.Control
        Me.btnUpgrade.Location = New System.Drawing.Point(24, 16)
        Me.btnUpgrade.Name = "btnUpgrade"
        Me.btnUpgrade.Size = New System.Drawing.Size(80, 20)
        Me.btnUpgrade.TabIndex = 0
        Me.btnUpgrade.Text = "Activation"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.LightSkyBlue
        Me.GroupBox4.Controls.Add(Me.lblSelectTutorial)
        Me.GroupBox4.Controls.Add(Me.lblOnTheWeb)
        Me.GroupBox4.Controls.Add(Me.cmdTutorial)
        Me.GroupBox4.Controls.Add(Me.linkSupport)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 160)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(320, 80)
        Me.GroupBox4.TabIndex = 12
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Help and Assistance"
        '
        'lblSelectTutorial
        '
        Me.lblSelectTutorial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectTutorial.Location = New System.Drawing.Point(112, 56)
        Me.lblSelectTutorial.Name = "lblSelectTutorial"
        Me.lblSelectTutorial.Size = New System.Drawing.Size(176, 16)
        Me.lblSelectTutorial.TabIndex = 3
        Me.lblSelectTutorial.Text = "Or, select the Integrated Tutorial."
        '
        'lblOnTheWeb
        '
        Me.lblOnTheWeb.Location = New System.Drawing.Point(8, 16)
        Me.lblOnTheWeb.Name = "lblOnTheWeb"
        Me.lblOnTheWeb.Size = New System.Drawing.Size(88, 16)
        Me.lblOnTheWeb.TabIndex = 2
        Me.lblOnTheWeb.Text = "On the Web:"
        '
        'cmdTutorial
        '
        Me.cmdTutorial.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTutorial.Location = New System.Drawing.Point(24, 56)
        Me.cmdTutorial.Name = "cmdTutorial"
        Me.cmdTutorial.Size = New System.Drawing.Size(80, 20)
        Me.cmdTutorial.TabIndex = 1
        Me.cmdTutorial.Text = "Tutorial"
        '
        'linkSupport
        '
        Me.linkSupport.Location = New System.Drawing.Point(32, 32)
        Me.linkSupport.Name = "linkSupport"
        Me.linkSupport.Size = New System.Drawing.Size(256, 16)
        Me.linkSupport.TabIndex = 0
        Me.linkSupport.TabStop = True
        Me.linkSupport.Text = "http://www.support-portal.example/support.htm"
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.Transparent
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.Location = New System.Drawing.Point(315, 9)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(24, 24)
        Me.btnExit.TabIndex = 6
        Me.btnExit.TabStop = False
        '
        'btnMenu
        '
        Me.btnMenu.BackColor = System.Drawing.Color.Transparent
        Me.btnMenu.Image = CType(resources.GetObject("btnMenu.Image"), System.Drawing.Image)
        Me.btnMenu.Location = New System.Drawing.Point(14, 9)
        Me.btnMenu.Name = "btnMenu"
        Me.btnMenu.Size = New System.Drawing.Size(45, 24)
        Me.btnMenu.TabIndex = 79
        Me.btnMenu.TabStop = False
        '
        'cmdFullWindow
        '
        Me.cmdFullWindow.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFullWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFullWindow.Location = New System.Drawing.Point(400, 8)
        Me.cmdFullWindow.Name = "cmdFullWindow"
        Me.cmdFullWindow.Size = New System.Drawing.Size(36, 24)
        Me.cmdFullWindow.TabIndex = 80
        Me.cmdFullWindow.Text = ">>"
        Me.cmdFullWindow.Visible = False
        '
        'Timer2
        '
        '
        'frmMain
        '
        Me.AutoScale = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(357, 355)
        Me.Controls.Add(Me.cmdFullWindow)
        Me.Controls.Add(Me.btnMenu)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GuageAudioLevel)
        Me.Controls.Add(Me.txtNoun)
        Me.Controls.Add(Me.txtVerb)
        Me.Controls.Add(Me.txtHeard)
        Me.Controls.Add(Me.optMicrophoneOn)
        Me.Controls.Add(Me.optMicrophoneOff)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkMisc)
        Me.Controls.Add(Me.btnExit)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(600, 600)
        Me.Menu = Me.MainMenu
        Me.Name = "frmMain"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "e-Speaking"
        Me.TransparencyKey = System.Drawing.Color.Fuchsia
        Me.Frame5.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.Frame6.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabEditPage.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.TabImportPage.ResumeLayout(False)
        Me.TabDialogPage.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.TabOptionsPage.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.numAttentionSpan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.TabSkinsPage.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.TabSpeechPage.ResumeLayout(False)
        Me.grpTTS.ResumeLayout(False)
        Me.grpDictation.ResumeLayout(False)
        Me.grpSAPIControl.ResumeLayout(False)
        Me.TabAboutPage.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
