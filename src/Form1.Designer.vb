Partial Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して修正します。  
    'コード エディタを使って修正しないでください。
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents tbxTest As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents tbxSaving As System.Windows.Forms.TextBox
    Friend WithEvents tbxCash As System.Windows.Forms.TextBox
    Friend WithEvents tbxInvisibleDay As System.Windows.Forms.TextBox
    Friend WithEvents tbxStepWalkDay As System.Windows.Forms.TextBox
    Friend WithEvents cmbGod As System.Windows.Forms.ComboBox
    Friend WithEvents tbxDirection As System.Windows.Forms.TextBox
    Friend WithEvents tbxLocation As System.Windows.Forms.TextBox
    Friend WithEvents grpCardHold As System.Windows.Forms.GroupBox
    Friend WithEvents cmbChar As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPlayer As System.Windows.Forms.ComboBox
    Friend WithEvents tbxPoints As System.Windows.Forms.TextBox
    Friend WithEvents tbxGodDay As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents tbxLoan As System.Windows.Forms.TextBox
    Friend WithEvents grpPlayerInfo As System.Windows.Forms.GroupBox
    Friend WithEvents lblDirection As System.Windows.Forms.Label
    Friend WithEvents lblLoan As System.Windows.Forms.Label
    Friend WithEvents lblSaving As System.Windows.Forms.Label
    Friend WithEvents lblCash As System.Windows.Forms.Label
    Friend WithEvents lblSelectPlayer As System.Windows.Forms.Label
    Friend WithEvents lblPoints As System.Windows.Forms.Label
    Friend WithEvents grpStatus As System.Windows.Forms.GroupBox
    Friend WithEvents lblDiceNo As System.Windows.Forms.Label
    Friend WithEvents grpStockHold As System.Windows.Forms.GroupBox
    Friend WithEvents lblTransport As System.Windows.Forms.Label
    Friend WithEvents lblInvisible As System.Windows.Forms.Label
    Friend WithEvents lblStepWalk As System.Windows.Forms.Label
    Friend WithEvents lblGodEffectDay As System.Windows.Forms.Label
    Friend WithEvents lblChar As System.Windows.Forms.Label
    Friend WithEvents lblGodBelong As System.Windows.Forms.Label
    Friend WithEvents lblCtrlType As System.Windows.Forms.Label
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileSave As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileBackup As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAboutEditor As System.Windows.Forms.MenuItem
    Friend WithEvents tbxSecuDay As System.Windows.Forms.TextBox
    Friend WithEvents lblSecu As System.Windows.Forms.Label
    Friend WithEvents lblStyle As System.Windows.Forms.Label
    Friend WithEvents cmbStyle As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCtrlType As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTransport As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDiceNo As System.Windows.Forms.ComboBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuFileOpen = New System.Windows.Forms.MenuItem
        Me.mnuFileSave = New System.Windows.Forms.MenuItem
        Me.mnuFileBackup = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.mnuAboutEditor = New System.Windows.Forms.MenuItem
        Me.tbxTest = New System.Windows.Forms.TextBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Button1 = New System.Windows.Forms.Button
        Me.grpPlayerInfo = New System.Windows.Forms.GroupBox
        Me.cmbCtrlType = New System.Windows.Forms.ComboBox
        Me.cmbStyle = New System.Windows.Forms.ComboBox
        Me.lblStyle = New System.Windows.Forms.Label
        Me.tbxLoan = New System.Windows.Forms.TextBox
        Me.lblLoan = New System.Windows.Forms.Label
        Me.tbxSaving = New System.Windows.Forms.TextBox
        Me.lblSaving = New System.Windows.Forms.Label
        Me.tbxCash = New System.Windows.Forms.TextBox
        Me.lblCash = New System.Windows.Forms.Label
        Me.lblPoints = New System.Windows.Forms.Label
        Me.tbxPoints = New System.Windows.Forms.TextBox
        Me.grpStatus = New System.Windows.Forms.GroupBox
        Me.cmbDiceNo = New System.Windows.Forms.ComboBox
        Me.cmbTransport = New System.Windows.Forms.ComboBox
        Me.tbxSecuDay = New System.Windows.Forms.TextBox
        Me.lblSecu = New System.Windows.Forms.Label
        Me.lblDiceNo = New System.Windows.Forms.Label
        Me.lblTransport = New System.Windows.Forms.Label
        Me.tbxInvisibleDay = New System.Windows.Forms.TextBox
        Me.lblInvisible = New System.Windows.Forms.Label
        Me.tbxStepWalkDay = New System.Windows.Forms.TextBox
        Me.lblStepWalk = New System.Windows.Forms.Label
        Me.tbxGodDay = New System.Windows.Forms.TextBox
        Me.lblGodEffectDay = New System.Windows.Forms.Label
        Me.cmbGod = New System.Windows.Forms.ComboBox
        Me.lblGodBelong = New System.Windows.Forms.Label
        Me.tbxDirection = New System.Windows.Forms.TextBox
        Me.lblDirection = New System.Windows.Forms.Label
        Me.tbxLocation = New System.Windows.Forms.TextBox
        Me.lblLocation = New System.Windows.Forms.Label
        Me.lblCtrlType = New System.Windows.Forms.Label
        Me.lblChar = New System.Windows.Forms.Label
        Me.cmbChar = New System.Windows.Forms.ComboBox
        Me.grpStockHold = New System.Windows.Forms.GroupBox
        Me.lblSelectPlayer = New System.Windows.Forms.Label
        Me.cmbPlayer = New System.Windows.Forms.ComboBox
        Me.grpCardHold = New System.Windows.Forms.GroupBox
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.grpPlayerInfo.SuspendLayout()
        Me.grpStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuAbout})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFileOpen, Me.mnuFileSave, Me.mnuFileBackup, Me.MenuItem5, Me.mnuExit})
        Me.mnuFile.Text = "檔案(&F)"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Index = 0
        Me.mnuFileOpen.Text = "開啟(&O)"
        '
        'mnuFileSave
        '
        Me.mnuFileSave.Enabled = False
        Me.mnuFileSave.Index = 1
        Me.mnuFileSave.Text = "儲存 (&S)"
        '
        'mnuFileBackup
        '
        Me.mnuFileBackup.Enabled = False
        Me.mnuFileBackup.Index = 2
        Me.mnuFileBackup.Text = "備份 (&B)"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 3
        Me.MenuItem5.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 4
        Me.mnuExit.Text = "離開 (&X)"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 1
        Me.mnuAbout.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAboutEditor})
        Me.mnuAbout.Text = "關於"
        '
        'mnuAboutEditor
        '
        Me.mnuAboutEditor.Index = 0
        Me.mnuAboutEditor.Text = "關於修改器"
        '
        'tbxTest
        '
        Me.tbxTest.Location = New System.Drawing.Point(560, 8)
        Me.tbxTest.Multiline = True
        Me.tbxTest.Name = "tbxTest"
        Me.tbxTest.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbxTest.Size = New System.Drawing.Size(240, 472)
        Me.tbxTest.TabIndex = 1
        Me.tbxTest.Text = ""
        Me.tbxTest.Visible = False
        '
        'Button1
        '
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(688, 488)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(72, 24)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Button1"
        Me.Button1.Visible = False
        '
        'grpPlayerInfo
        '
        Me.grpPlayerInfo.Controls.Add(Me.cmbCtrlType)
        Me.grpPlayerInfo.Controls.Add(Me.cmbStyle)
        Me.grpPlayerInfo.Controls.Add(Me.lblStyle)
        Me.grpPlayerInfo.Controls.Add(Me.tbxLoan)
        Me.grpPlayerInfo.Controls.Add(Me.lblLoan)
        Me.grpPlayerInfo.Controls.Add(Me.tbxSaving)
        Me.grpPlayerInfo.Controls.Add(Me.lblSaving)
        Me.grpPlayerInfo.Controls.Add(Me.tbxCash)
        Me.grpPlayerInfo.Controls.Add(Me.lblCash)
        Me.grpPlayerInfo.Controls.Add(Me.lblPoints)
        Me.grpPlayerInfo.Controls.Add(Me.tbxPoints)
        Me.grpPlayerInfo.Controls.Add(Me.grpStatus)
        Me.grpPlayerInfo.Controls.Add(Me.lblCtrlType)
        Me.grpPlayerInfo.Controls.Add(Me.lblChar)
        Me.grpPlayerInfo.Controls.Add(Me.cmbChar)
        Me.grpPlayerInfo.Location = New System.Drawing.Point(16, 32)
        Me.grpPlayerInfo.Name = "grpPlayerInfo"
        Me.grpPlayerInfo.Size = New System.Drawing.Size(512, 240)
        Me.grpPlayerInfo.TabIndex = 8
        Me.grpPlayerInfo.TabStop = False
        Me.grpPlayerInfo.Text = "角色資料"
        '
        'cmbCtrlType
        '
        Me.cmbCtrlType.ItemHeight = 12
        Me.cmbCtrlType.Items.AddRange(New Object() {"玩家", "電腦"})
        Me.cmbCtrlType.Location = New System.Drawing.Point(64, 72)
        Me.cmbCtrlType.Name = "cmbCtrlType"
        Me.cmbCtrlType.Size = New System.Drawing.Size(121, 20)
        Me.cmbCtrlType.TabIndex = 21
        '
        'cmbStyle
        '
        Me.cmbStyle.ItemHeight = 12
        Me.cmbStyle.Items.AddRange(New Object() {"1", "2", "3", "4", "泳裝"})
        Me.cmbStyle.Location = New System.Drawing.Point(64, 48)
        Me.cmbStyle.Name = "cmbStyle"
        Me.cmbStyle.Size = New System.Drawing.Size(121, 20)
        Me.cmbStyle.TabIndex = 20
        '
        'lblStyle
        '
        Me.lblStyle.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblStyle.Location = New System.Drawing.Point(24, 48)
        Me.lblStyle.Name = "lblStyle"
        Me.lblStyle.Size = New System.Drawing.Size(40, 23)
        Me.lblStyle.TabIndex = 19
        Me.lblStyle.Text = "服飾"
        '
        'tbxLoan
        '
        Me.tbxLoan.Location = New System.Drawing.Point(64, 208)
        Me.tbxLoan.Name = "tbxLoan"
        Me.tbxLoan.Size = New System.Drawing.Size(120, 22)
        Me.tbxLoan.TabIndex = 18
        Me.tbxLoan.Text = ""
        '
        'lblLoan
        '
        Me.lblLoan.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblLoan.Location = New System.Drawing.Point(24, 208)
        Me.lblLoan.Name = "lblLoan"
        Me.lblLoan.Size = New System.Drawing.Size(32, 23)
        Me.lblLoan.TabIndex = 17
        Me.lblLoan.Text = "貸款"
        '
        'tbxSaving
        '
        Me.tbxSaving.Enabled = False
        Me.tbxSaving.Location = New System.Drawing.Point(64, 176)
        Me.tbxSaving.Name = "tbxSaving"
        Me.tbxSaving.Size = New System.Drawing.Size(120, 22)
        Me.tbxSaving.TabIndex = 16
        Me.tbxSaving.Text = ""
        '
        'lblSaving
        '
        Me.lblSaving.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSaving.Location = New System.Drawing.Point(24, 176)
        Me.lblSaving.Name = "lblSaving"
        Me.lblSaving.Size = New System.Drawing.Size(32, 23)
        Me.lblSaving.TabIndex = 15
        Me.lblSaving.Text = "儲存"
        '
        'tbxCash
        '
        Me.tbxCash.Enabled = False
        Me.tbxCash.Location = New System.Drawing.Point(64, 144)
        Me.tbxCash.Name = "tbxCash"
        Me.tbxCash.Size = New System.Drawing.Size(120, 22)
        Me.tbxCash.TabIndex = 14
        Me.tbxCash.Text = ""
        '
        'lblCash
        '
        Me.lblCash.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCash.Location = New System.Drawing.Point(24, 144)
        Me.lblCash.Name = "lblCash"
        Me.lblCash.Size = New System.Drawing.Size(40, 23)
        Me.lblCash.TabIndex = 13
        Me.lblCash.Text = "現金"
        '
        'lblPoints
        '
        Me.lblPoints.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPoints.Location = New System.Drawing.Point(24, 112)
        Me.lblPoints.Name = "lblPoints"
        Me.lblPoints.Size = New System.Drawing.Size(40, 23)
        Me.lblPoints.TabIndex = 12
        Me.lblPoints.Text = "點數"
        '
        'tbxPoints
        '
        Me.tbxPoints.Enabled = False
        Me.tbxPoints.Location = New System.Drawing.Point(64, 112)
        Me.tbxPoints.Name = "tbxPoints"
        Me.tbxPoints.Size = New System.Drawing.Size(120, 22)
        Me.tbxPoints.TabIndex = 11
        Me.tbxPoints.Text = ""
        '
        'grpStatus
        '
        Me.grpStatus.Controls.Add(Me.cmbDiceNo)
        Me.grpStatus.Controls.Add(Me.cmbTransport)
        Me.grpStatus.Controls.Add(Me.tbxSecuDay)
        Me.grpStatus.Controls.Add(Me.lblSecu)
        Me.grpStatus.Controls.Add(Me.lblDiceNo)
        Me.grpStatus.Controls.Add(Me.lblTransport)
        Me.grpStatus.Controls.Add(Me.tbxInvisibleDay)
        Me.grpStatus.Controls.Add(Me.lblInvisible)
        Me.grpStatus.Controls.Add(Me.tbxStepWalkDay)
        Me.grpStatus.Controls.Add(Me.lblStepWalk)
        Me.grpStatus.Controls.Add(Me.tbxGodDay)
        Me.grpStatus.Controls.Add(Me.lblGodEffectDay)
        Me.grpStatus.Controls.Add(Me.cmbGod)
        Me.grpStatus.Controls.Add(Me.lblGodBelong)
        Me.grpStatus.Controls.Add(Me.tbxDirection)
        Me.grpStatus.Controls.Add(Me.lblDirection)
        Me.grpStatus.Controls.Add(Me.tbxLocation)
        Me.grpStatus.Controls.Add(Me.lblLocation)
        Me.grpStatus.Location = New System.Drawing.Point(224, 16)
        Me.grpStatus.Name = "grpStatus"
        Me.grpStatus.Size = New System.Drawing.Size(272, 216)
        Me.grpStatus.TabIndex = 10
        Me.grpStatus.TabStop = False
        Me.grpStatus.Text = "狀態"
        '
        'cmbDiceNo
        '
        Me.cmbDiceNo.ItemHeight = 12
        Me.cmbDiceNo.Items.AddRange(New Object() {"1", "2", "3"})
        Me.cmbDiceNo.Location = New System.Drawing.Point(136, 192)
        Me.cmbDiceNo.Name = "cmbDiceNo"
        Me.cmbDiceNo.Size = New System.Drawing.Size(104, 20)
        Me.cmbDiceNo.TabIndex = 42
        '
        'cmbTransport
        '
        Me.cmbTransport.ItemHeight = 12
        Me.cmbTransport.Items.AddRange(New Object() {"步行", "單車", "汽車"})
        Me.cmbTransport.Location = New System.Drawing.Point(24, 192)
        Me.cmbTransport.Name = "cmbTransport"
        Me.cmbTransport.Size = New System.Drawing.Size(104, 20)
        Me.cmbTransport.TabIndex = 41
        '
        'tbxSecuDay
        '
        Me.tbxSecuDay.Enabled = False
        Me.tbxSecuDay.Location = New System.Drawing.Point(24, 152)
        Me.tbxSecuDay.Name = "tbxSecuDay"
        Me.tbxSecuDay.Size = New System.Drawing.Size(104, 22)
        Me.tbxSecuDay.TabIndex = 40
        Me.tbxSecuDay.Text = ""
        '
        'lblSecu
        '
        Me.lblSecu.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSecu.Location = New System.Drawing.Point(24, 136)
        Me.lblSecu.Name = "lblSecu"
        Me.lblSecu.TabIndex = 39
        Me.lblSecu.Text = "保鑣有效日數"
        '
        'lblDiceNo
        '
        Me.lblDiceNo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDiceNo.Location = New System.Drawing.Point(136, 176)
        Me.lblDiceNo.Name = "lblDiceNo"
        Me.lblDiceNo.Size = New System.Drawing.Size(72, 23)
        Me.lblDiceNo.TabIndex = 36
        Me.lblDiceNo.Text = "擲骰數量"
        '
        'lblTransport
        '
        Me.lblTransport.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTransport.Location = New System.Drawing.Point(24, 176)
        Me.lblTransport.Name = "lblTransport"
        Me.lblTransport.Size = New System.Drawing.Size(56, 23)
        Me.lblTransport.TabIndex = 34
        Me.lblTransport.Text = "交通工具"
        '
        'tbxInvisibleDay
        '
        Me.tbxInvisibleDay.Enabled = False
        Me.tbxInvisibleDay.Location = New System.Drawing.Point(136, 112)
        Me.tbxInvisibleDay.Name = "tbxInvisibleDay"
        Me.tbxInvisibleDay.Size = New System.Drawing.Size(104, 22)
        Me.tbxInvisibleDay.TabIndex = 32
        Me.tbxInvisibleDay.Text = ""
        '
        'lblInvisible
        '
        Me.lblInvisible.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInvisible.Location = New System.Drawing.Point(136, 96)
        Me.lblInvisible.Name = "lblInvisible"
        Me.lblInvisible.TabIndex = 33
        Me.lblInvisible.Text = "隱形有效日數"
        '
        'tbxStepWalkDay
        '
        Me.tbxStepWalkDay.Enabled = False
        Me.tbxStepWalkDay.Location = New System.Drawing.Point(24, 112)
        Me.tbxStepWalkDay.Name = "tbxStepWalkDay"
        Me.tbxStepWalkDay.Size = New System.Drawing.Size(104, 22)
        Me.tbxStepWalkDay.TabIndex = 31
        Me.tbxStepWalkDay.Text = ""
        '
        'lblStepWalk
        '
        Me.lblStepWalk.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblStepWalk.Location = New System.Drawing.Point(24, 96)
        Me.lblStepWalk.Name = "lblStepWalk"
        Me.lblStepWalk.TabIndex = 30
        Me.lblStepWalk.Text = "龜行有效日數"
        '
        'tbxGodDay
        '
        Me.tbxGodDay.Enabled = False
        Me.tbxGodDay.Location = New System.Drawing.Point(136, 72)
        Me.tbxGodDay.Name = "tbxGodDay"
        Me.tbxGodDay.Size = New System.Drawing.Size(104, 22)
        Me.tbxGodDay.TabIndex = 29
        Me.tbxGodDay.Text = ""
        '
        'lblGodEffectDay
        '
        Me.lblGodEffectDay.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGodEffectDay.Location = New System.Drawing.Point(136, 56)
        Me.lblGodEffectDay.Name = "lblGodEffectDay"
        Me.lblGodEffectDay.Size = New System.Drawing.Size(64, 23)
        Me.lblGodEffectDay.TabIndex = 28
        Me.lblGodEffectDay.Text = "有效日數"
        '
        'cmbGod
        '
        Me.cmbGod.Enabled = False
        Me.cmbGod.ItemHeight = 12
        Me.cmbGod.Location = New System.Drawing.Point(24, 72)
        Me.cmbGod.Name = "cmbGod"
        Me.cmbGod.Size = New System.Drawing.Size(104, 20)
        Me.cmbGod.TabIndex = 27
        '
        'lblGodBelong
        '
        Me.lblGodBelong.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGodBelong.Location = New System.Drawing.Point(24, 56)
        Me.lblGodBelong.Name = "lblGodBelong"
        Me.lblGodBelong.Size = New System.Drawing.Size(40, 23)
        Me.lblGodBelong.TabIndex = 26
        Me.lblGodBelong.Text = "附神"
        '
        'tbxDirection
        '
        Me.tbxDirection.Enabled = False
        Me.tbxDirection.Location = New System.Drawing.Point(136, 32)
        Me.tbxDirection.Name = "tbxDirection"
        Me.tbxDirection.Size = New System.Drawing.Size(104, 22)
        Me.tbxDirection.TabIndex = 25
        Me.tbxDirection.Text = ""
        '
        'lblDirection
        '
        Me.lblDirection.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDirection.Location = New System.Drawing.Point(136, 16)
        Me.lblDirection.Name = "lblDirection"
        Me.lblDirection.Size = New System.Drawing.Size(32, 23)
        Me.lblDirection.TabIndex = 24
        Me.lblDirection.Text = "方向"
        '
        'tbxLocation
        '
        Me.tbxLocation.Enabled = False
        Me.tbxLocation.Location = New System.Drawing.Point(24, 32)
        Me.tbxLocation.Name = "tbxLocation"
        Me.tbxLocation.Size = New System.Drawing.Size(104, 22)
        Me.tbxLocation.TabIndex = 23
        Me.tbxLocation.Text = ""
        '
        'lblLocation
        '
        Me.lblLocation.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblLocation.Location = New System.Drawing.Point(24, 16)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(32, 23)
        Me.lblLocation.TabIndex = 22
        Me.lblLocation.Text = "位置"
        '
        'lblCtrlType
        '
        Me.lblCtrlType.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCtrlType.Location = New System.Drawing.Point(24, 72)
        Me.lblCtrlType.Name = "lblCtrlType"
        Me.lblCtrlType.Size = New System.Drawing.Size(40, 23)
        Me.lblCtrlType.TabIndex = 8
        Me.lblCtrlType.Text = "操控"
        '
        'lblChar
        '
        Me.lblChar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblChar.Location = New System.Drawing.Point(24, 24)
        Me.lblChar.Name = "lblChar"
        Me.lblChar.Size = New System.Drawing.Size(40, 23)
        Me.lblChar.TabIndex = 7
        Me.lblChar.Text = "角色"
        '
        'cmbChar
        '
        Me.cmbChar.Enabled = False
        Me.cmbChar.ItemHeight = 12
        Me.cmbChar.Location = New System.Drawing.Point(64, 24)
        Me.cmbChar.Name = "cmbChar"
        Me.cmbChar.Size = New System.Drawing.Size(120, 20)
        Me.cmbChar.TabIndex = 6
        '
        'grpStockHold
        '
        Me.grpStockHold.Location = New System.Drawing.Point(192, 280)
        Me.grpStockHold.Name = "grpStockHold"
        Me.grpStockHold.Size = New System.Drawing.Size(336, 224)
        Me.grpStockHold.TabIndex = 7
        Me.grpStockHold.TabStop = False
        Me.grpStockHold.Text = "持有股票"
        '
        'lblSelectPlayer
        '
        Me.lblSelectPlayer.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSelectPlayer.Location = New System.Drawing.Point(16, 8)
        Me.lblSelectPlayer.Name = "lblSelectPlayer"
        Me.lblSelectPlayer.Size = New System.Drawing.Size(56, 23)
        Me.lblSelectPlayer.TabIndex = 9
        Me.lblSelectPlayer.Text = "修改角色"
        '
        'cmbPlayer
        '
        Me.cmbPlayer.Enabled = False
        Me.cmbPlayer.ItemHeight = 12
        Me.cmbPlayer.Location = New System.Drawing.Point(80, 8)
        Me.cmbPlayer.Name = "cmbPlayer"
        Me.cmbPlayer.Size = New System.Drawing.Size(121, 20)
        Me.cmbPlayer.TabIndex = 10
        '
        'grpCardHold
        '
        Me.grpCardHold.Location = New System.Drawing.Point(16, 280)
        Me.grpCardHold.Name = "grpCardHold"
        Me.grpCardHold.Size = New System.Drawing.Size(160, 224)
        Me.grpCardHold.TabIndex = 6
        Me.grpCardHold.TabStop = False
        Me.grpCardHold.Text = "持有卡片"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 15)
        Me.ClientSize = New System.Drawing.Size(544, 521)
        Me.Controls.Add(Me.cmbPlayer)
        Me.Controls.Add(Me.lblSelectPlayer)
        Me.Controls.Add(Me.grpPlayerInfo)
        Me.Controls.Add(Me.grpStockHold)
        Me.Controls.Add(Me.grpCardHold)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.tbxTest)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.Name = "Form1"
        Me.Text = "大富翁八存檔修改器 1.22"
        Me.grpPlayerInfo.ResumeLayout(False)
        Me.grpStatus.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
