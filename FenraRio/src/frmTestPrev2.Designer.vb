<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTestPrev2
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTestPrev2))
        Me.panMsg = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblNextCount = New System.Windows.Forms.Label()
        Me.picNext = New System.Windows.Forms.PictureBox()
        Me.panMessge = New System.Windows.Forms.Panel()
        Me.picNextEnd = New System.Windows.Forms.PictureBox()
        Me.lblMessege = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.timQuStart = New System.Windows.Forms.Timer(Me.components)
        Me.timTimeA = New System.Windows.Forms.Timer(Me.components)
        Me.timGap = New System.Windows.Forms.Timer(Me.components)
        Me.timNext = New System.Windows.Forms.Timer(Me.components)
        Me.timVoice = New System.Windows.Forms.Timer(Me.components)
        Me.timTimeB = New System.Windows.Forms.Timer(Me.components)
        Me.timEnd = New System.Windows.Forms.Timer(Me.components)
        Me.picUserPhoto = New System.Windows.Forms.PictureBox()
        Me.lblKor_Name = New System.Windows.Forms.Label()
        Me.lblJumin = New System.Windows.Forms.Label()
        Me.lblTimer2 = New System.Windows.Forms.Label()
        Me.lblKind = New System.Windows.Forms.Label()
        Me.wmpExam = New AxWMPLib.AxWindowsMediaPlayer()
        Me.PreviewFrame = New System.Windows.Forms.PictureBox()
        Me.lblPart = New System.Windows.Forms.Label()
        Me.panPart = New System.Windows.Forms.Panel()
        Me.btnPart1 = New System.Windows.Forms.Button()
        Me.btnPart2 = New System.Windows.Forms.Button()
        Me.btnPart3 = New System.Windows.Forms.Button()
        Me.btnPart4 = New System.Windows.Forms.Button()
        Me.btnPart5 = New System.Windows.Forms.Button()
        Me.btnPart6 = New System.Windows.Forms.Button()
        Me.btnPart7 = New System.Windows.Forms.Button()
        Me.btnPart8 = New System.Windows.Forms.Button()
        Me.btnPart9 = New System.Windows.Forms.Button()
        Me.btnPart10 = New System.Windows.Forms.Button()
        Me.btnPart11 = New System.Windows.Forms.Button()
        Me.lblTimerA = New System.Windows.Forms.Label()
        Me.panFrame = New System.Windows.Forms.Panel()
        Me.panExam = New System.Windows.Forms.Panel()
        Me.btnQu18 = New System.Windows.Forms.Button()
        Me.btnQu17 = New System.Windows.Forms.Button()
        Me.btnQu16 = New System.Windows.Forms.Button()
        Me.btnQu15 = New System.Windows.Forms.Button()
        Me.btnQu14 = New System.Windows.Forms.Button()
        Me.btnQu13 = New System.Windows.Forms.Button()
        Me.btnQu12 = New System.Windows.Forms.Button()
        Me.btnQu11 = New System.Windows.Forms.Button()
        Me.btnQu10 = New System.Windows.Forms.Button()
        Me.btnQu9 = New System.Windows.Forms.Button()
        Me.btnQu8 = New System.Windows.Forms.Button()
        Me.btnQu7 = New System.Windows.Forms.Button()
        Me.btnQu6 = New System.Windows.Forms.Button()
        Me.btnQu5 = New System.Windows.Forms.Button()
        Me.btnQu4 = New System.Windows.Forms.Button()
        Me.btnQu3 = New System.Windows.Forms.Button()
        Me.btnQu2 = New System.Windows.Forms.Button()
        Me.btnQu1 = New System.Windows.Forms.Button()
        Me.wmpQuView = New AxWMPLib.AxWindowsMediaPlayer()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Web1 = New System.Windows.Forms.WebBrowser()
        Me.pBar2 = New System.Windows.Forms.ProgressBar()
        Me.pbar1 = New System.Windows.Forms.ProgressBar()
        Me.picPartNow = New System.Windows.Forms.PictureBox()
        Me.picPartOff = New System.Windows.Forms.PictureBox()
        Me.picPartOn = New System.Windows.Forms.PictureBox()
        Me.timPartTime = New System.Windows.Forms.Timer(Me.components)
        Me.picMicOn = New System.Windows.Forms.PictureBox()
        Me.picMicOff = New System.Windows.Forms.PictureBox()
        Me.picQuOff = New System.Windows.Forms.PictureBox()
        Me.picQuNow = New System.Windows.Forms.PictureBox()
        Me.picQuOn = New System.Windows.Forms.PictureBox()
        Me.panMsg.SuspendLayout()
        CType(Me.picNext, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panMessge.SuspendLayout()
        CType(Me.picNextEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picUserPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wmpExam, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PreviewFrame, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panPart.SuspendLayout()
        Me.panFrame.SuspendLayout()
        Me.panExam.SuspendLayout()
        CType(Me.wmpQuView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPartNow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPartOff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPartOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMicOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMicOff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picQuOff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picQuNow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picQuOn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panMsg
        '
        Me.panMsg.BackgroundImage = CType(resources.GetObject("panMsg.BackgroundImage"), System.Drawing.Image)
        Me.panMsg.Controls.Add(Me.Label2)
        Me.panMsg.Controls.Add(Me.lblNextCount)
        Me.panMsg.Controls.Add(Me.picNext)
        Me.panMsg.Location = New System.Drawing.Point(1031, 495)
        Me.panMsg.Name = "panMsg"
        Me.panMsg.Size = New System.Drawing.Size(256, 66)
        Me.panMsg.TabIndex = 123
        Me.panMsg.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("굴림", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(224, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 22)
        Me.Label2.TabIndex = 95
        Me.Label2.Text = "초"
        '
        'lblNextCount
        '
        Me.lblNextCount.BackColor = System.Drawing.Color.Transparent
        Me.lblNextCount.Font = New System.Drawing.Font("굴림", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblNextCount.ForeColor = System.Drawing.Color.White
        Me.lblNextCount.Location = New System.Drawing.Point(202, 26)
        Me.lblNextCount.Name = "lblNextCount"
        Me.lblNextCount.Size = New System.Drawing.Size(21, 22)
        Me.lblNextCount.TabIndex = 93
        Me.lblNextCount.Text = "0"
        Me.lblNextCount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'picNext
        '
        Me.picNext.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picNext.Image = CType(resources.GetObject("picNext.Image"), System.Drawing.Image)
        Me.picNext.Location = New System.Drawing.Point(62, 77)
        Me.picNext.Name = "picNext"
        Me.picNext.Size = New System.Drawing.Size(90, 23)
        Me.picNext.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picNext.TabIndex = 92
        Me.picNext.TabStop = False
        '
        'panMessge
        '
        Me.panMessge.BackgroundImage = CType(resources.GetObject("panMessge.BackgroundImage"), System.Drawing.Image)
        Me.panMessge.Controls.Add(Me.picNextEnd)
        Me.panMessge.Controls.Add(Me.lblMessege)
        Me.panMessge.Controls.Add(Me.Label1)
        Me.panMessge.Location = New System.Drawing.Point(1031, 308)
        Me.panMessge.Name = "panMessge"
        Me.panMessge.Size = New System.Drawing.Size(510, 120)
        Me.panMessge.TabIndex = 124
        Me.panMessge.Visible = False
        '
        'picNextEnd
        '
        Me.picNextEnd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picNextEnd.Image = CType(resources.GetObject("picNextEnd.Image"), System.Drawing.Image)
        Me.picNextEnd.Location = New System.Drawing.Point(428, 69)
        Me.picNextEnd.Name = "picNextEnd"
        Me.picNextEnd.Size = New System.Drawing.Size(63, 23)
        Me.picNextEnd.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picNextEnd.TabIndex = 92
        Me.picNextEnd.TabStop = False
        '
        'lblMessege
        '
        Me.lblMessege.BackColor = System.Drawing.Color.Transparent
        Me.lblMessege.Location = New System.Drawing.Point(12, 42)
        Me.lblMessege.Name = "lblMessege"
        Me.lblMessege.Size = New System.Drawing.Size(400, 70)
        Me.lblMessege.TabIndex = 94
        Me.lblMessege.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label1.Location = New System.Drawing.Point(23, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(14, 14)
        Me.Label1.TabIndex = 93
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'timQuStart
        '
        Me.timQuStart.Interval = 1000
        '
        'timGap
        '
        Me.timGap.Interval = 2000
        '
        'timNext
        '
        Me.timNext.Interval = 1000
        '
        'timVoice
        '
        Me.timVoice.Interval = 1000
        '
        'timEnd
        '
        Me.timEnd.Interval = 5000
        '
        'picUserPhoto
        '
        Me.picUserPhoto.Location = New System.Drawing.Point(26, 136)
        Me.picUserPhoto.Name = "picUserPhoto"
        Me.picUserPhoto.Size = New System.Drawing.Size(100, 130)
        Me.picUserPhoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picUserPhoto.TabIndex = 47
        Me.picUserPhoto.TabStop = False
        '
        'lblKor_Name
        '
        Me.lblKor_Name.Font = New System.Drawing.Font("돋움", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblKor_Name.Location = New System.Drawing.Point(196, 226)
        Me.lblKor_Name.Name = "lblKor_Name"
        Me.lblKor_Name.Size = New System.Drawing.Size(93, 14)
        Me.lblKor_Name.TabIndex = 48
        Me.lblKor_Name.Text = "홍길동"
        '
        'lblJumin
        '
        Me.lblJumin.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblJumin.Location = New System.Drawing.Point(196, 250)
        Me.lblJumin.Name = "lblJumin"
        Me.lblJumin.Size = New System.Drawing.Size(93, 14)
        Me.lblJumin.TabIndex = 49
        Me.lblJumin.Text = "900101-100****"
        '
        'lblTimer2
        '
        Me.lblTimer2.AutoSize = True
        Me.lblTimer2.Font = New System.Drawing.Font("돋움", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblTimer2.ForeColor = System.Drawing.Color.White
        Me.lblTimer2.Location = New System.Drawing.Point(508, 650)
        Me.lblTimer2.Name = "lblTimer2"
        Me.lblTimer2.Size = New System.Drawing.Size(63, 16)
        Me.lblTimer2.TabIndex = 64
        Me.lblTimer2.Text = "30 Sec"
        Me.lblTimer2.Visible = False
        '
        'lblKind
        '
        Me.lblKind.AutoSize = True
        Me.lblKind.Font = New System.Drawing.Font("돋움", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblKind.Location = New System.Drawing.Point(133, 167)
        Me.lblKind.Name = "lblKind"
        Me.lblKind.Size = New System.Drawing.Size(61, 14)
        Me.lblKind.TabIndex = 71
        Me.lblKind.Text = "Junior1"
        '
        'wmpExam
        '
        Me.wmpExam.Enabled = True
        Me.wmpExam.Location = New System.Drawing.Point(553, 124)
        Me.wmpExam.Name = "wmpExam"
        Me.wmpExam.OcxState = CType(resources.GetObject("wmpExam.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wmpExam.Size = New System.Drawing.Size(200, 150)
        Me.wmpExam.TabIndex = 85
        '
        'PreviewFrame
        '
        Me.PreviewFrame.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PreviewFrame.Location = New System.Drawing.Point(57, 402)
        Me.PreviewFrame.Name = "PreviewFrame"
        Me.PreviewFrame.Size = New System.Drawing.Size(200, 150)
        Me.PreviewFrame.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PreviewFrame.TabIndex = 90
        Me.PreviewFrame.TabStop = False
        Me.PreviewFrame.Visible = False
        '
        'lblPart
        '
        Me.lblPart.Font = New System.Drawing.Font("돋움", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblPart.Location = New System.Drawing.Point(133, 136)
        Me.lblPart.Name = "lblPart"
        Me.lblPart.Size = New System.Drawing.Size(157, 16)
        Me.lblPart.TabIndex = 105
        '
        'panPart
        '
        Me.panPart.BackColor = System.Drawing.Color.White
        Me.panPart.Controls.Add(Me.btnPart1)
        Me.panPart.Controls.Add(Me.btnPart2)
        Me.panPart.Controls.Add(Me.btnPart3)
        Me.panPart.Controls.Add(Me.btnPart4)
        Me.panPart.Controls.Add(Me.btnPart5)
        Me.panPart.Controls.Add(Me.btnPart6)
        Me.panPart.Controls.Add(Me.btnPart7)
        Me.panPart.Controls.Add(Me.btnPart8)
        Me.panPart.Controls.Add(Me.btnPart9)
        Me.panPart.Controls.Add(Me.btnPart10)
        Me.panPart.Controls.Add(Me.btnPart11)
        Me.panPart.Location = New System.Drawing.Point(339, 34)
        Me.panPart.Name = "panPart"
        Me.panPart.Size = New System.Drawing.Size(637, 24)
        Me.panPart.TabIndex = 106
        '
        'btnPart1
        '
        Me.btnPart1.BackgroundImage = CType(resources.GetObject("btnPart1.BackgroundImage"), System.Drawing.Image)
        Me.btnPart1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnPart1.FlatAppearance.BorderSize = 0
        Me.btnPart1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPart1.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPart1.ForeColor = System.Drawing.Color.Black
        Me.btnPart1.Location = New System.Drawing.Point(3, 1)
        Me.btnPart1.Name = "btnPart1"
        Me.btnPart1.Size = New System.Drawing.Size(57, 23)
        Me.btnPart1.TabIndex = 156
        Me.btnPart1.TabStop = False
        Me.btnPart1.Text = "PART 1"
        Me.btnPart1.UseVisualStyleBackColor = True
        Me.btnPart1.Visible = False
        '
        'btnPart2
        '
        Me.btnPart2.BackgroundImage = CType(resources.GetObject("btnPart2.BackgroundImage"), System.Drawing.Image)
        Me.btnPart2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnPart2.FlatAppearance.BorderSize = 0
        Me.btnPart2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPart2.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPart2.ForeColor = System.Drawing.Color.Black
        Me.btnPart2.Location = New System.Drawing.Point(61, 1)
        Me.btnPart2.Name = "btnPart2"
        Me.btnPart2.Size = New System.Drawing.Size(57, 23)
        Me.btnPart2.TabIndex = 155
        Me.btnPart2.TabStop = False
        Me.btnPart2.Text = "PART 2"
        Me.btnPart2.UseVisualStyleBackColor = True
        Me.btnPart2.Visible = False
        '
        'btnPart3
        '
        Me.btnPart3.BackgroundImage = CType(resources.GetObject("btnPart3.BackgroundImage"), System.Drawing.Image)
        Me.btnPart3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnPart3.FlatAppearance.BorderSize = 0
        Me.btnPart3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPart3.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPart3.ForeColor = System.Drawing.Color.Black
        Me.btnPart3.Location = New System.Drawing.Point(118, 1)
        Me.btnPart3.Name = "btnPart3"
        Me.btnPart3.Size = New System.Drawing.Size(57, 23)
        Me.btnPart3.TabIndex = 157
        Me.btnPart3.TabStop = False
        Me.btnPart3.Text = "PART 3"
        Me.btnPart3.UseVisualStyleBackColor = True
        Me.btnPart3.Visible = False
        '
        'btnPart4
        '
        Me.btnPart4.BackgroundImage = CType(resources.GetObject("btnPart4.BackgroundImage"), System.Drawing.Image)
        Me.btnPart4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnPart4.FlatAppearance.BorderSize = 0
        Me.btnPart4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPart4.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPart4.ForeColor = System.Drawing.Color.Black
        Me.btnPart4.Location = New System.Drawing.Point(175, 1)
        Me.btnPart4.Name = "btnPart4"
        Me.btnPart4.Size = New System.Drawing.Size(57, 23)
        Me.btnPart4.TabIndex = 158
        Me.btnPart4.TabStop = False
        Me.btnPart4.Text = "PART 4"
        Me.btnPart4.UseVisualStyleBackColor = True
        Me.btnPart4.Visible = False
        '
        'btnPart5
        '
        Me.btnPart5.BackgroundImage = CType(resources.GetObject("btnPart5.BackgroundImage"), System.Drawing.Image)
        Me.btnPart5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnPart5.FlatAppearance.BorderSize = 0
        Me.btnPart5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPart5.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPart5.ForeColor = System.Drawing.Color.Black
        Me.btnPart5.Location = New System.Drawing.Point(232, 1)
        Me.btnPart5.Name = "btnPart5"
        Me.btnPart5.Size = New System.Drawing.Size(57, 23)
        Me.btnPart5.TabIndex = 159
        Me.btnPart5.TabStop = False
        Me.btnPart5.Text = "PART 5"
        Me.btnPart5.UseVisualStyleBackColor = True
        Me.btnPart5.Visible = False
        '
        'btnPart6
        '
        Me.btnPart6.BackgroundImage = CType(resources.GetObject("btnPart6.BackgroundImage"), System.Drawing.Image)
        Me.btnPart6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnPart6.FlatAppearance.BorderSize = 0
        Me.btnPart6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPart6.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPart6.ForeColor = System.Drawing.Color.Black
        Me.btnPart6.Location = New System.Drawing.Point(289, 1)
        Me.btnPart6.Name = "btnPart6"
        Me.btnPart6.Size = New System.Drawing.Size(57, 23)
        Me.btnPart6.TabIndex = 160
        Me.btnPart6.TabStop = False
        Me.btnPart6.Text = "PART 6"
        Me.btnPart6.UseVisualStyleBackColor = True
        Me.btnPart6.Visible = False
        '
        'btnPart7
        '
        Me.btnPart7.BackgroundImage = CType(resources.GetObject("btnPart7.BackgroundImage"), System.Drawing.Image)
        Me.btnPart7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnPart7.FlatAppearance.BorderSize = 0
        Me.btnPart7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPart7.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPart7.ForeColor = System.Drawing.Color.Black
        Me.btnPart7.Location = New System.Drawing.Point(346, 1)
        Me.btnPart7.Name = "btnPart7"
        Me.btnPart7.Size = New System.Drawing.Size(57, 23)
        Me.btnPart7.TabIndex = 161
        Me.btnPart7.TabStop = False
        Me.btnPart7.Text = "PART 7"
        Me.btnPart7.UseVisualStyleBackColor = True
        Me.btnPart7.Visible = False
        '
        'btnPart8
        '
        Me.btnPart8.BackgroundImage = CType(resources.GetObject("btnPart8.BackgroundImage"), System.Drawing.Image)
        Me.btnPart8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnPart8.FlatAppearance.BorderSize = 0
        Me.btnPart8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPart8.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPart8.ForeColor = System.Drawing.Color.Black
        Me.btnPart8.Location = New System.Drawing.Point(403, 1)
        Me.btnPart8.Name = "btnPart8"
        Me.btnPart8.Size = New System.Drawing.Size(57, 23)
        Me.btnPart8.TabIndex = 162
        Me.btnPart8.TabStop = False
        Me.btnPart8.Text = "PART 8"
        Me.btnPart8.UseVisualStyleBackColor = True
        Me.btnPart8.Visible = False
        '
        'btnPart9
        '
        Me.btnPart9.BackgroundImage = CType(resources.GetObject("btnPart9.BackgroundImage"), System.Drawing.Image)
        Me.btnPart9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnPart9.FlatAppearance.BorderSize = 0
        Me.btnPart9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPart9.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPart9.ForeColor = System.Drawing.Color.Black
        Me.btnPart9.Location = New System.Drawing.Point(460, 1)
        Me.btnPart9.Name = "btnPart9"
        Me.btnPart9.Size = New System.Drawing.Size(57, 23)
        Me.btnPart9.TabIndex = 163
        Me.btnPart9.TabStop = False
        Me.btnPart9.Text = "PART 9"
        Me.btnPart9.UseVisualStyleBackColor = True
        Me.btnPart9.Visible = False
        '
        'btnPart10
        '
        Me.btnPart10.BackgroundImage = CType(resources.GetObject("btnPart10.BackgroundImage"), System.Drawing.Image)
        Me.btnPart10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnPart10.FlatAppearance.BorderSize = 0
        Me.btnPart10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPart10.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPart10.ForeColor = System.Drawing.Color.Black
        Me.btnPart10.Location = New System.Drawing.Point(517, 1)
        Me.btnPart10.Name = "btnPart10"
        Me.btnPart10.Size = New System.Drawing.Size(57, 23)
        Me.btnPart10.TabIndex = 164
        Me.btnPart10.TabStop = False
        Me.btnPart10.Text = "PART 10"
        Me.btnPart10.UseVisualStyleBackColor = True
        Me.btnPart10.Visible = False
        '
        'btnPart11
        '
        Me.btnPart11.BackgroundImage = CType(resources.GetObject("btnPart11.BackgroundImage"), System.Drawing.Image)
        Me.btnPart11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnPart11.FlatAppearance.BorderSize = 0
        Me.btnPart11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPart11.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPart11.ForeColor = System.Drawing.Color.Black
        Me.btnPart11.Location = New System.Drawing.Point(574, 1)
        Me.btnPart11.Name = "btnPart11"
        Me.btnPart11.Size = New System.Drawing.Size(57, 23)
        Me.btnPart11.TabIndex = 165
        Me.btnPart11.TabStop = False
        Me.btnPart11.Text = "PART 11"
        Me.btnPart11.UseVisualStyleBackColor = True
        Me.btnPart11.Visible = False
        '
        'lblTimerA
        '
        Me.lblTimerA.Font = New System.Drawing.Font("돋움", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblTimerA.ForeColor = System.Drawing.Color.Blue
        Me.lblTimerA.Location = New System.Drawing.Point(182, 584)
        Me.lblTimerA.Name = "lblTimerA"
        Me.lblTimerA.Size = New System.Drawing.Size(75, 16)
        Me.lblTimerA.TabIndex = 107
        Me.lblTimerA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panFrame
        '
        Me.panFrame.BackColor = System.Drawing.Color.Transparent
        Me.panFrame.BackgroundImage = CType(resources.GetObject("panFrame.BackgroundImage"), System.Drawing.Image)
        Me.panFrame.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.panFrame.Controls.Add(Me.panExam)
        Me.panFrame.Controls.Add(Me.wmpQuView)
        Me.panFrame.Controls.Add(Me.PreviewFrame)
        Me.panFrame.Controls.Add(Me.Button1)
        Me.panFrame.Controls.Add(Me.Web1)
        Me.panFrame.Controls.Add(Me.pBar2)
        Me.panFrame.Controls.Add(Me.pbar1)
        Me.panFrame.Controls.Add(Me.lblTimerA)
        Me.panFrame.Controls.Add(Me.panPart)
        Me.panFrame.Controls.Add(Me.lblPart)
        Me.panFrame.Controls.Add(Me.wmpExam)
        Me.panFrame.Controls.Add(Me.lblKind)
        Me.panFrame.Controls.Add(Me.lblTimer2)
        Me.panFrame.Controls.Add(Me.lblJumin)
        Me.panFrame.Controls.Add(Me.lblKor_Name)
        Me.panFrame.Controls.Add(Me.picUserPhoto)
        Me.panFrame.Location = New System.Drawing.Point(12, 9)
        Me.panFrame.Name = "panFrame"
        Me.panFrame.Size = New System.Drawing.Size(1000, 750)
        Me.panFrame.TabIndex = 43
        Me.panFrame.Visible = False
        '
        'panExam
        '
        Me.panExam.BackColor = System.Drawing.Color.Transparent
        Me.panExam.Controls.Add(Me.btnQu18)
        Me.panExam.Controls.Add(Me.btnQu17)
        Me.panExam.Controls.Add(Me.btnQu16)
        Me.panExam.Controls.Add(Me.btnQu15)
        Me.panExam.Controls.Add(Me.btnQu14)
        Me.panExam.Controls.Add(Me.btnQu13)
        Me.panExam.Controls.Add(Me.btnQu12)
        Me.panExam.Controls.Add(Me.btnQu11)
        Me.panExam.Controls.Add(Me.btnQu10)
        Me.panExam.Controls.Add(Me.btnQu9)
        Me.panExam.Controls.Add(Me.btnQu8)
        Me.panExam.Controls.Add(Me.btnQu7)
        Me.panExam.Controls.Add(Me.btnQu6)
        Me.panExam.Controls.Add(Me.btnQu5)
        Me.panExam.Controls.Add(Me.btnQu4)
        Me.panExam.Controls.Add(Me.btnQu3)
        Me.panExam.Controls.Add(Me.btnQu2)
        Me.panExam.Controls.Add(Me.btnQu1)
        Me.panExam.Location = New System.Drawing.Point(321, 309)
        Me.panExam.Name = "panExam"
        Me.panExam.Size = New System.Drawing.Size(650, 24)
        Me.panExam.TabIndex = 227
        '
        'btnQu18
        '
        Me.btnQu18.AutoSize = True
        Me.btnQu18.BackgroundImage = CType(resources.GetObject("btnQu18.BackgroundImage"), System.Drawing.Image)
        Me.btnQu18.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnQu18.FlatAppearance.BorderSize = 0
        Me.btnQu18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQu18.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQu18.ForeColor = System.Drawing.Color.Black
        Me.btnQu18.Location = New System.Drawing.Point(584, 0)
        Me.btnQu18.Name = "btnQu18"
        Me.btnQu18.Size = New System.Drawing.Size(31, 23)
        Me.btnQu18.TabIndex = 205
        Me.btnQu18.TabStop = False
        Me.btnQu18.Text = "18"
        Me.btnQu18.UseVisualStyleBackColor = True
        Me.btnQu18.Visible = False
        '
        'btnQu17
        '
        Me.btnQu17.AutoSize = True
        Me.btnQu17.BackgroundImage = CType(resources.GetObject("btnQu17.BackgroundImage"), System.Drawing.Image)
        Me.btnQu17.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnQu17.FlatAppearance.BorderSize = 0
        Me.btnQu17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQu17.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQu17.ForeColor = System.Drawing.Color.Black
        Me.btnQu17.Location = New System.Drawing.Point(550, 0)
        Me.btnQu17.Name = "btnQu17"
        Me.btnQu17.Size = New System.Drawing.Size(31, 23)
        Me.btnQu17.TabIndex = 204
        Me.btnQu17.TabStop = False
        Me.btnQu17.Text = "17"
        Me.btnQu17.UseVisualStyleBackColor = True
        Me.btnQu17.Visible = False
        '
        'btnQu16
        '
        Me.btnQu16.AutoSize = True
        Me.btnQu16.BackgroundImage = CType(resources.GetObject("btnQu16.BackgroundImage"), System.Drawing.Image)
        Me.btnQu16.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnQu16.FlatAppearance.BorderSize = 0
        Me.btnQu16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQu16.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQu16.ForeColor = System.Drawing.Color.Black
        Me.btnQu16.Location = New System.Drawing.Point(516, 0)
        Me.btnQu16.Name = "btnQu16"
        Me.btnQu16.Size = New System.Drawing.Size(31, 23)
        Me.btnQu16.TabIndex = 203
        Me.btnQu16.TabStop = False
        Me.btnQu16.Text = "16"
        Me.btnQu16.UseVisualStyleBackColor = True
        Me.btnQu16.Visible = False
        '
        'btnQu15
        '
        Me.btnQu15.AutoSize = True
        Me.btnQu15.BackgroundImage = CType(resources.GetObject("btnQu15.BackgroundImage"), System.Drawing.Image)
        Me.btnQu15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnQu15.FlatAppearance.BorderSize = 0
        Me.btnQu15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQu15.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQu15.ForeColor = System.Drawing.Color.Black
        Me.btnQu15.Location = New System.Drawing.Point(482, 0)
        Me.btnQu15.Name = "btnQu15"
        Me.btnQu15.Size = New System.Drawing.Size(31, 23)
        Me.btnQu15.TabIndex = 198
        Me.btnQu15.TabStop = False
        Me.btnQu15.Text = "15"
        Me.btnQu15.UseVisualStyleBackColor = True
        Me.btnQu15.Visible = False
        '
        'btnQu14
        '
        Me.btnQu14.AutoSize = True
        Me.btnQu14.BackgroundImage = CType(resources.GetObject("btnQu14.BackgroundImage"), System.Drawing.Image)
        Me.btnQu14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnQu14.FlatAppearance.BorderSize = 0
        Me.btnQu14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQu14.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQu14.ForeColor = System.Drawing.Color.Black
        Me.btnQu14.Location = New System.Drawing.Point(448, 0)
        Me.btnQu14.Name = "btnQu14"
        Me.btnQu14.Size = New System.Drawing.Size(31, 23)
        Me.btnQu14.TabIndex = 197
        Me.btnQu14.TabStop = False
        Me.btnQu14.Text = "14"
        Me.btnQu14.UseVisualStyleBackColor = True
        Me.btnQu14.Visible = False
        '
        'btnQu13
        '
        Me.btnQu13.AutoSize = True
        Me.btnQu13.BackgroundImage = CType(resources.GetObject("btnQu13.BackgroundImage"), System.Drawing.Image)
        Me.btnQu13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnQu13.FlatAppearance.BorderSize = 0
        Me.btnQu13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQu13.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQu13.ForeColor = System.Drawing.Color.Black
        Me.btnQu13.Location = New System.Drawing.Point(414, 0)
        Me.btnQu13.Name = "btnQu13"
        Me.btnQu13.Size = New System.Drawing.Size(31, 23)
        Me.btnQu13.TabIndex = 196
        Me.btnQu13.TabStop = False
        Me.btnQu13.Text = "13"
        Me.btnQu13.UseVisualStyleBackColor = True
        Me.btnQu13.Visible = False
        '
        'btnQu12
        '
        Me.btnQu12.AutoSize = True
        Me.btnQu12.BackgroundImage = CType(resources.GetObject("btnQu12.BackgroundImage"), System.Drawing.Image)
        Me.btnQu12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnQu12.FlatAppearance.BorderSize = 0
        Me.btnQu12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQu12.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQu12.ForeColor = System.Drawing.Color.Black
        Me.btnQu12.Location = New System.Drawing.Point(380, 0)
        Me.btnQu12.Name = "btnQu12"
        Me.btnQu12.Size = New System.Drawing.Size(31, 23)
        Me.btnQu12.TabIndex = 195
        Me.btnQu12.TabStop = False
        Me.btnQu12.Text = "12"
        Me.btnQu12.UseVisualStyleBackColor = True
        Me.btnQu12.Visible = False
        '
        'btnQu11
        '
        Me.btnQu11.AutoSize = True
        Me.btnQu11.BackgroundImage = CType(resources.GetObject("btnQu11.BackgroundImage"), System.Drawing.Image)
        Me.btnQu11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnQu11.FlatAppearance.BorderSize = 0
        Me.btnQu11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQu11.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQu11.ForeColor = System.Drawing.Color.Black
        Me.btnQu11.Location = New System.Drawing.Point(346, 0)
        Me.btnQu11.Name = "btnQu11"
        Me.btnQu11.Size = New System.Drawing.Size(31, 23)
        Me.btnQu11.TabIndex = 194
        Me.btnQu11.TabStop = False
        Me.btnQu11.Text = "11"
        Me.btnQu11.UseVisualStyleBackColor = True
        Me.btnQu11.Visible = False
        '
        'btnQu10
        '
        Me.btnQu10.AutoSize = True
        Me.btnQu10.BackgroundImage = CType(resources.GetObject("btnQu10.BackgroundImage"), System.Drawing.Image)
        Me.btnQu10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnQu10.FlatAppearance.BorderSize = 0
        Me.btnQu10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQu10.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQu10.ForeColor = System.Drawing.Color.Black
        Me.btnQu10.Location = New System.Drawing.Point(312, 0)
        Me.btnQu10.Name = "btnQu10"
        Me.btnQu10.Size = New System.Drawing.Size(31, 23)
        Me.btnQu10.TabIndex = 193
        Me.btnQu10.TabStop = False
        Me.btnQu10.Text = "10"
        Me.btnQu10.UseVisualStyleBackColor = True
        Me.btnQu10.Visible = False
        '
        'btnQu9
        '
        Me.btnQu9.AutoSize = True
        Me.btnQu9.BackgroundImage = CType(resources.GetObject("btnQu9.BackgroundImage"), System.Drawing.Image)
        Me.btnQu9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnQu9.FlatAppearance.BorderSize = 0
        Me.btnQu9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQu9.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQu9.ForeColor = System.Drawing.Color.Black
        Me.btnQu9.Location = New System.Drawing.Point(278, 0)
        Me.btnQu9.Name = "btnQu9"
        Me.btnQu9.Size = New System.Drawing.Size(31, 23)
        Me.btnQu9.TabIndex = 192
        Me.btnQu9.TabStop = False
        Me.btnQu9.Text = "9"
        Me.btnQu9.UseVisualStyleBackColor = True
        Me.btnQu9.Visible = False
        '
        'btnQu8
        '
        Me.btnQu8.AutoSize = True
        Me.btnQu8.BackgroundImage = CType(resources.GetObject("btnQu8.BackgroundImage"), System.Drawing.Image)
        Me.btnQu8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnQu8.FlatAppearance.BorderSize = 0
        Me.btnQu8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQu8.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQu8.ForeColor = System.Drawing.Color.Black
        Me.btnQu8.Location = New System.Drawing.Point(244, 0)
        Me.btnQu8.Name = "btnQu8"
        Me.btnQu8.Size = New System.Drawing.Size(31, 23)
        Me.btnQu8.TabIndex = 191
        Me.btnQu8.TabStop = False
        Me.btnQu8.Text = "8"
        Me.btnQu8.UseVisualStyleBackColor = True
        Me.btnQu8.Visible = False
        '
        'btnQu7
        '
        Me.btnQu7.AutoSize = True
        Me.btnQu7.BackgroundImage = CType(resources.GetObject("btnQu7.BackgroundImage"), System.Drawing.Image)
        Me.btnQu7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnQu7.FlatAppearance.BorderSize = 0
        Me.btnQu7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQu7.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQu7.ForeColor = System.Drawing.Color.Black
        Me.btnQu7.Location = New System.Drawing.Point(210, 0)
        Me.btnQu7.Name = "btnQu7"
        Me.btnQu7.Size = New System.Drawing.Size(31, 23)
        Me.btnQu7.TabIndex = 190
        Me.btnQu7.TabStop = False
        Me.btnQu7.Text = "7"
        Me.btnQu7.UseVisualStyleBackColor = True
        Me.btnQu7.Visible = False
        '
        'btnQu6
        '
        Me.btnQu6.AutoSize = True
        Me.btnQu6.BackgroundImage = CType(resources.GetObject("btnQu6.BackgroundImage"), System.Drawing.Image)
        Me.btnQu6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnQu6.FlatAppearance.BorderSize = 0
        Me.btnQu6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQu6.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQu6.ForeColor = System.Drawing.Color.Black
        Me.btnQu6.Location = New System.Drawing.Point(176, 0)
        Me.btnQu6.Name = "btnQu6"
        Me.btnQu6.Size = New System.Drawing.Size(31, 23)
        Me.btnQu6.TabIndex = 189
        Me.btnQu6.TabStop = False
        Me.btnQu6.Text = "6"
        Me.btnQu6.UseVisualStyleBackColor = True
        Me.btnQu6.Visible = False
        '
        'btnQu5
        '
        Me.btnQu5.AutoSize = True
        Me.btnQu5.BackgroundImage = CType(resources.GetObject("btnQu5.BackgroundImage"), System.Drawing.Image)
        Me.btnQu5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnQu5.FlatAppearance.BorderSize = 0
        Me.btnQu5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQu5.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQu5.ForeColor = System.Drawing.Color.Black
        Me.btnQu5.Location = New System.Drawing.Point(142, 0)
        Me.btnQu5.Name = "btnQu5"
        Me.btnQu5.Size = New System.Drawing.Size(31, 23)
        Me.btnQu5.TabIndex = 188
        Me.btnQu5.TabStop = False
        Me.btnQu5.Text = "5"
        Me.btnQu5.UseVisualStyleBackColor = True
        Me.btnQu5.Visible = False
        '
        'btnQu4
        '
        Me.btnQu4.AutoSize = True
        Me.btnQu4.BackgroundImage = CType(resources.GetObject("btnQu4.BackgroundImage"), System.Drawing.Image)
        Me.btnQu4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnQu4.FlatAppearance.BorderSize = 0
        Me.btnQu4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQu4.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQu4.ForeColor = System.Drawing.Color.Black
        Me.btnQu4.Location = New System.Drawing.Point(108, 0)
        Me.btnQu4.Name = "btnQu4"
        Me.btnQu4.Size = New System.Drawing.Size(31, 23)
        Me.btnQu4.TabIndex = 187
        Me.btnQu4.TabStop = False
        Me.btnQu4.Text = "4"
        Me.btnQu4.UseVisualStyleBackColor = True
        Me.btnQu4.Visible = False
        '
        'btnQu3
        '
        Me.btnQu3.AutoSize = True
        Me.btnQu3.BackgroundImage = CType(resources.GetObject("btnQu3.BackgroundImage"), System.Drawing.Image)
        Me.btnQu3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnQu3.FlatAppearance.BorderSize = 0
        Me.btnQu3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQu3.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQu3.ForeColor = System.Drawing.Color.Black
        Me.btnQu3.Location = New System.Drawing.Point(74, 0)
        Me.btnQu3.Name = "btnQu3"
        Me.btnQu3.Size = New System.Drawing.Size(31, 23)
        Me.btnQu3.TabIndex = 186
        Me.btnQu3.TabStop = False
        Me.btnQu3.Text = "3"
        Me.btnQu3.UseVisualStyleBackColor = True
        Me.btnQu3.Visible = False
        '
        'btnQu2
        '
        Me.btnQu2.AutoSize = True
        Me.btnQu2.BackgroundImage = CType(resources.GetObject("btnQu2.BackgroundImage"), System.Drawing.Image)
        Me.btnQu2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnQu2.FlatAppearance.BorderSize = 0
        Me.btnQu2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQu2.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQu2.ForeColor = System.Drawing.Color.Black
        Me.btnQu2.Location = New System.Drawing.Point(40, 0)
        Me.btnQu2.Name = "btnQu2"
        Me.btnQu2.Size = New System.Drawing.Size(31, 23)
        Me.btnQu2.TabIndex = 185
        Me.btnQu2.TabStop = False
        Me.btnQu2.Text = "2"
        Me.btnQu2.UseVisualStyleBackColor = True
        Me.btnQu2.Visible = False
        '
        'btnQu1
        '
        Me.btnQu1.AutoSize = True
        Me.btnQu1.BackgroundImage = CType(resources.GetObject("btnQu1.BackgroundImage"), System.Drawing.Image)
        Me.btnQu1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnQu1.FlatAppearance.BorderSize = 0
        Me.btnQu1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQu1.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQu1.ForeColor = System.Drawing.Color.Black
        Me.btnQu1.Location = New System.Drawing.Point(6, 0)
        Me.btnQu1.Name = "btnQu1"
        Me.btnQu1.Size = New System.Drawing.Size(31, 23)
        Me.btnQu1.TabIndex = 184
        Me.btnQu1.TabStop = False
        Me.btnQu1.Text = "1"
        Me.btnQu1.UseVisualStyleBackColor = True
        Me.btnQu1.Visible = False
        '
        'wmpQuView
        '
        Me.wmpQuView.Enabled = True
        Me.wmpQuView.Location = New System.Drawing.Point(359, 345)
        Me.wmpQuView.Name = "wmpQuView"
        Me.wmpQuView.OcxState = CType(resources.GetObject("wmpQuView.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wmpQuView.Size = New System.Drawing.Size(562, 304)
        Me.wmpQuView.TabIndex = 223
        Me.wmpQuView.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(892, 251)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 222
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Web1
        '
        Me.Web1.Location = New System.Drawing.Point(325, 340)
        Me.Web1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.Web1.Name = "Web1"
        Me.Web1.Size = New System.Drawing.Size(645, 350)
        Me.Web1.TabIndex = 221
        '
        'pBar2
        '
        Me.pBar2.ForeColor = System.Drawing.Color.Green
        Me.pBar2.Location = New System.Drawing.Point(346, 64)
        Me.pBar2.Name = "pBar2"
        Me.pBar2.Size = New System.Drawing.Size(621, 7)
        Me.pBar2.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pBar2.TabIndex = 220
        Me.pBar2.Value = 100
        Me.pBar2.Visible = False
        '
        'pbar1
        '
        Me.pbar1.ForeColor = System.Drawing.Color.Green
        Me.pbar1.Location = New System.Drawing.Point(346, 74)
        Me.pbar1.Name = "pbar1"
        Me.pbar1.Size = New System.Drawing.Size(621, 7)
        Me.pbar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbar1.TabIndex = 219
        Me.pbar1.Value = 100
        '
        'picPartNow
        '
        Me.picPartNow.Image = CType(resources.GetObject("picPartNow.Image"), System.Drawing.Image)
        Me.picPartNow.Location = New System.Drawing.Point(1130, 235)
        Me.picPartNow.Name = "picPartNow"
        Me.picPartNow.Size = New System.Drawing.Size(50, 19)
        Me.picPartNow.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPartNow.TabIndex = 208
        Me.picPartNow.TabStop = False
        Me.picPartNow.Visible = False
        '
        'picPartOff
        '
        Me.picPartOff.Image = CType(resources.GetObject("picPartOff.Image"), System.Drawing.Image)
        Me.picPartOff.Location = New System.Drawing.Point(1074, 235)
        Me.picPartOff.Name = "picPartOff"
        Me.picPartOff.Size = New System.Drawing.Size(50, 19)
        Me.picPartOff.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPartOff.TabIndex = 207
        Me.picPartOff.TabStop = False
        Me.picPartOff.Visible = False
        '
        'picPartOn
        '
        Me.picPartOn.Image = CType(resources.GetObject("picPartOn.Image"), System.Drawing.Image)
        Me.picPartOn.Location = New System.Drawing.Point(1018, 235)
        Me.picPartOn.Name = "picPartOn"
        Me.picPartOn.Size = New System.Drawing.Size(50, 19)
        Me.picPartOn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPartOn.TabIndex = 206
        Me.picPartOn.TabStop = False
        Me.picPartOn.Visible = False
        '
        'timPartTime
        '
        Me.timPartTime.Interval = 1000
        '
        'picMicOn
        '
        Me.picMicOn.BackColor = System.Drawing.Color.Transparent
        Me.picMicOn.Image = CType(resources.GetObject("picMicOn.Image"), System.Drawing.Image)
        Me.picMicOn.Location = New System.Drawing.Point(1028, 151)
        Me.picMicOn.Name = "picMicOn"
        Me.picMicOn.Size = New System.Drawing.Size(59, 39)
        Me.picMicOn.TabIndex = 237
        Me.picMicOn.TabStop = False
        Me.picMicOn.Visible = False
        '
        'picMicOff
        '
        Me.picMicOff.BackColor = System.Drawing.Color.Transparent
        Me.picMicOff.Image = CType(resources.GetObject("picMicOff.Image"), System.Drawing.Image)
        Me.picMicOff.Location = New System.Drawing.Point(1093, 151)
        Me.picMicOff.Name = "picMicOff"
        Me.picMicOff.Size = New System.Drawing.Size(59, 39)
        Me.picMicOff.TabIndex = 238
        Me.picMicOff.TabStop = False
        Me.picMicOff.Visible = False
        '
        'picQuOff
        '
        Me.picQuOff.Image = CType(resources.GetObject("picQuOff.Image"), System.Drawing.Image)
        Me.picQuOff.Location = New System.Drawing.Point(1051, 264)
        Me.picQuOff.Name = "picQuOff"
        Me.picQuOff.Size = New System.Drawing.Size(25, 19)
        Me.picQuOff.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picQuOff.TabIndex = 290
        Me.picQuOff.TabStop = False
        Me.picQuOff.Visible = False
        '
        'picQuNow
        '
        Me.picQuNow.Image = CType(resources.GetObject("picQuNow.Image"), System.Drawing.Image)
        Me.picQuNow.Location = New System.Drawing.Point(1084, 264)
        Me.picQuNow.Name = "picQuNow"
        Me.picQuNow.Size = New System.Drawing.Size(25, 19)
        Me.picQuNow.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picQuNow.TabIndex = 291
        Me.picQuNow.TabStop = False
        Me.picQuNow.Visible = False
        '
        'picQuOn
        '
        Me.picQuOn.Image = CType(resources.GetObject("picQuOn.Image"), System.Drawing.Image)
        Me.picQuOn.Location = New System.Drawing.Point(1018, 264)
        Me.picQuOn.Name = "picQuOn"
        Me.picQuOn.Size = New System.Drawing.Size(25, 19)
        Me.picQuOn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picQuOn.TabIndex = 289
        Me.picQuOn.TabStop = False
        Me.picQuOn.Visible = False
        '
        'frmTestPrev2
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1300, 768)
        Me.ControlBox = False
        Me.Controls.Add(Me.picQuOff)
        Me.Controls.Add(Me.picQuNow)
        Me.Controls.Add(Me.picQuOn)
        Me.Controls.Add(Me.picMicOn)
        Me.Controls.Add(Me.picMicOff)
        Me.Controls.Add(Me.panMsg)
        Me.Controls.Add(Me.panMessge)
        Me.Controls.Add(Me.picPartNow)
        Me.Controls.Add(Me.picPartOff)
        Me.Controls.Add(Me.picPartOn)
        Me.Controls.Add(Me.panFrame)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTestPrev2"
        Me.Text = "NORBEVO Online"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.panMsg.ResumeLayout(False)
        Me.panMsg.PerformLayout()
        CType(Me.picNext, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panMessge.ResumeLayout(False)
        Me.panMessge.PerformLayout()
        CType(Me.picNextEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picUserPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wmpExam, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PreviewFrame, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panPart.ResumeLayout(False)
        Me.panFrame.ResumeLayout(False)
        Me.panFrame.PerformLayout()
        Me.panExam.ResumeLayout(False)
        Me.panExam.PerformLayout()
        CType(Me.wmpQuView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPartNow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPartOff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPartOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMicOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMicOff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picQuOff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picQuNow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picQuOn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents panMsg As System.Windows.Forms.Panel
    Friend WithEvents lblNextCount As System.Windows.Forms.Label
    Friend WithEvents picNext As System.Windows.Forms.PictureBox
    Friend WithEvents panMessge As System.Windows.Forms.Panel
    Friend WithEvents lblMessege As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents picNextEnd As System.Windows.Forms.PictureBox
    Friend WithEvents timQuStart As System.Windows.Forms.Timer
    Friend WithEvents timTimeA As System.Windows.Forms.Timer
    Friend WithEvents timGap As System.Windows.Forms.Timer
    Friend WithEvents timNext As System.Windows.Forms.Timer
    Friend WithEvents timVoice As System.Windows.Forms.Timer
    Friend WithEvents timTimeB As System.Windows.Forms.Timer
    Friend WithEvents timEnd As System.Windows.Forms.Timer
    Friend WithEvents picUserPhoto As System.Windows.Forms.PictureBox
    Friend WithEvents lblKor_Name As System.Windows.Forms.Label
    Friend WithEvents lblJumin As System.Windows.Forms.Label
    Friend WithEvents lblTimer2 As System.Windows.Forms.Label
    Friend WithEvents lblKind As System.Windows.Forms.Label
    Friend WithEvents wmpExam As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents PreviewFrame As System.Windows.Forms.PictureBox
    Friend WithEvents lblPart As System.Windows.Forms.Label
    Friend WithEvents panPart As System.Windows.Forms.Panel
    Friend WithEvents btnPart1 As System.Windows.Forms.Button
    Friend WithEvents btnPart2 As System.Windows.Forms.Button
    Friend WithEvents btnPart3 As System.Windows.Forms.Button
    Friend WithEvents btnPart4 As System.Windows.Forms.Button
    Friend WithEvents btnPart5 As System.Windows.Forms.Button
    Friend WithEvents btnPart6 As System.Windows.Forms.Button
    Friend WithEvents btnPart7 As System.Windows.Forms.Button
    Friend WithEvents btnPart8 As System.Windows.Forms.Button
    Friend WithEvents btnPart9 As System.Windows.Forms.Button
    Friend WithEvents btnPart10 As System.Windows.Forms.Button
    Friend WithEvents btnPart11 As System.Windows.Forms.Button
    Friend WithEvents lblTimerA As System.Windows.Forms.Label
    Friend WithEvents panFrame As System.Windows.Forms.Panel
    Friend WithEvents picPartNow As System.Windows.Forms.PictureBox
    Friend WithEvents picPartOff As System.Windows.Forms.PictureBox
    Friend WithEvents picPartOn As System.Windows.Forms.PictureBox
    Friend WithEvents pBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents pbar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents timPartTime As System.Windows.Forms.Timer
    Friend WithEvents Web1 As System.Windows.Forms.WebBrowser
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents wmpQuView As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents picMicOn As System.Windows.Forms.PictureBox
    Friend WithEvents picMicOff As System.Windows.Forms.PictureBox
    Friend WithEvents panExam As System.Windows.Forms.Panel
    Friend WithEvents btnQu18 As System.Windows.Forms.Button
    Friend WithEvents btnQu17 As System.Windows.Forms.Button
    Friend WithEvents btnQu16 As System.Windows.Forms.Button
    Friend WithEvents btnQu15 As System.Windows.Forms.Button
    Friend WithEvents btnQu14 As System.Windows.Forms.Button
    Friend WithEvents btnQu13 As System.Windows.Forms.Button
    Friend WithEvents btnQu12 As System.Windows.Forms.Button
    Friend WithEvents btnQu11 As System.Windows.Forms.Button
    Friend WithEvents btnQu10 As System.Windows.Forms.Button
    Friend WithEvents btnQu9 As System.Windows.Forms.Button
    Friend WithEvents btnQu8 As System.Windows.Forms.Button
    Friend WithEvents btnQu7 As System.Windows.Forms.Button
    Friend WithEvents btnQu6 As System.Windows.Forms.Button
    Friend WithEvents btnQu5 As System.Windows.Forms.Button
    Friend WithEvents btnQu4 As System.Windows.Forms.Button
    Friend WithEvents btnQu3 As System.Windows.Forms.Button
    Friend WithEvents btnQu2 As System.Windows.Forms.Button
    Friend WithEvents btnQu1 As System.Windows.Forms.Button
    Friend WithEvents picQuOff As System.Windows.Forms.PictureBox
    Friend WithEvents picQuNow As System.Windows.Forms.PictureBox
    Friend WithEvents picQuOn As System.Windows.Forms.PictureBox
End Class
