Partial Class frmTestNeat3
    Inherits System.Windows.Forms.Form

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다. 
    '수정하려면 Windows Form 디자이너를 사용하십시오.
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTestNeat3))
        Me.panFrame = New System.Windows.Forms.Panel()
        Me.lblComplete = New System.Windows.Forms.Label()
        Me.picCopy = New System.Windows.Forms.PictureBox()
        Me.picPaste = New System.Windows.Forms.PictureBox()
        Me.picSave = New System.Windows.Forms.PictureBox()
        Me.picGoPrev = New System.Windows.Forms.PictureBox()
        Me.picGoNext = New System.Windows.Forms.PictureBox()
        Me.wmpExam = New AxWMPLib.AxWindowsMediaPlayer()
        Me.picComplete = New System.Windows.Forms.PictureBox()
        Me.lblTimerA = New System.Windows.Forms.Label()
        Me.pbar1 = New System.Windows.Forms.ProgressBar()
        Me.panExam = New System.Windows.Forms.Panel()
        Me.btnQu22 = New System.Windows.Forms.Button()
        Me.btnQu21 = New System.Windows.Forms.Button()
        Me.btnQu20 = New System.Windows.Forms.Button()
        Me.btnQu19 = New System.Windows.Forms.Button()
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
        Me.panPart = New System.Windows.Forms.Panel()
        Me.btnPart13 = New System.Windows.Forms.Button()
        Me.btnPart12 = New System.Windows.Forms.Button()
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
        Me.Web1 = New System.Windows.Forms.WebBrowser()
        Me.lblPart = New System.Windows.Forms.Label()
        Me.lblKind = New System.Windows.Forms.Label()
        Me.lblJumin = New System.Windows.Forms.Label()
        Me.lblKor_Name = New System.Windows.Forms.Label()
        Me.picUserPhoto = New System.Windows.Forms.PictureBox()
        Me.picPartNow = New System.Windows.Forms.PictureBox()
        Me.panMessgeEnd = New System.Windows.Forms.Panel()
        Me.picNo = New System.Windows.Forms.PictureBox()
        Me.picYes = New System.Windows.Forms.PictureBox()
        Me.lblMessegeEnd = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.picQuNow = New System.Windows.Forms.PictureBox()
        Me.panMessge = New System.Windows.Forms.Panel()
        Me.picNextMsg = New System.Windows.Forms.PictureBox()
        Me.lblMessege = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.picQuOff = New System.Windows.Forms.PictureBox()
        Me.picQuOn = New System.Windows.Forms.PictureBox()
        Me.picPartOff = New System.Windows.Forms.PictureBox()
        Me.picPartOn = New System.Windows.Forms.PictureBox()
        Me.timTimeA = New System.Windows.Forms.Timer(Me.components)
        Me.timEnd = New System.Windows.Forms.Timer(Me.components)
        Me.picGoPrev_off = New System.Windows.Forms.PictureBox()
        Me.picSave_off = New System.Windows.Forms.PictureBox()
        Me.picGoNext_off = New System.Windows.Forms.PictureBox()
        Me.picGoPrev_on = New System.Windows.Forms.PictureBox()
        Me.picSave_on = New System.Windows.Forms.PictureBox()
        Me.picGoNext_on = New System.Windows.Forms.PictureBox()
        Me.picComplete_on = New System.Windows.Forms.PictureBox()
        Me.picComplete_off = New System.Windows.Forms.PictureBox()
        Me.picCopy_off = New System.Windows.Forms.PictureBox()
        Me.picPaste_off = New System.Windows.Forms.PictureBox()
        Me.picCopy_on = New System.Windows.Forms.PictureBox()
        Me.picPaste_on = New System.Windows.Forms.PictureBox()
        Me.panFrame.SuspendLayout()
        CType(Me.picCopy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPaste, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGoPrev, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGoNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wmpExam, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picComplete, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panExam.SuspendLayout()
        Me.panPart.SuspendLayout()
        CType(Me.picUserPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPartNow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panMessgeEnd.SuspendLayout()
        CType(Me.picNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picYes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picQuNow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panMessge.SuspendLayout()
        CType(Me.picNextMsg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picQuOff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picQuOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPartOff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPartOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGoPrev_off, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSave_off, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGoNext_off, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGoPrev_on, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSave_on, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGoNext_on, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picComplete_on, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picComplete_off, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCopy_off, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPaste_off, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCopy_on, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPaste_on, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panFrame
        '
        Me.panFrame.BackColor = System.Drawing.Color.Transparent
        Me.panFrame.BackgroundImage = CType(resources.GetObject("panFrame.BackgroundImage"), System.Drawing.Image)
        Me.panFrame.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.panFrame.Controls.Add(Me.lblComplete)
        Me.panFrame.Controls.Add(Me.picCopy)
        Me.panFrame.Controls.Add(Me.picPaste)
        Me.panFrame.Controls.Add(Me.picSave)
        Me.panFrame.Controls.Add(Me.picGoPrev)
        Me.panFrame.Controls.Add(Me.picGoNext)
        Me.panFrame.Controls.Add(Me.wmpExam)
        Me.panFrame.Controls.Add(Me.picComplete)
        Me.panFrame.Controls.Add(Me.lblTimerA)
        Me.panFrame.Controls.Add(Me.pbar1)
        Me.panFrame.Controls.Add(Me.panExam)
        Me.panFrame.Controls.Add(Me.panPart)
        Me.panFrame.Controls.Add(Me.Web1)
        Me.panFrame.Controls.Add(Me.lblPart)
        Me.panFrame.Controls.Add(Me.lblKind)
        Me.panFrame.Controls.Add(Me.lblJumin)
        Me.panFrame.Controls.Add(Me.lblKor_Name)
        Me.panFrame.Controls.Add(Me.picUserPhoto)
        Me.panFrame.Location = New System.Drawing.Point(12, 12)
        Me.panFrame.Name = "panFrame"
        Me.panFrame.Size = New System.Drawing.Size(1050, 781)
        Me.panFrame.TabIndex = 45
        Me.panFrame.Visible = False
        '
        'lblComplete
        '
        Me.lblComplete.ForeColor = System.Drawing.Color.Red
        Me.lblComplete.Location = New System.Drawing.Point(799, 497)
        Me.lblComplete.Name = "lblComplete"
        Me.lblComplete.Size = New System.Drawing.Size(229, 22)
        Me.lblComplete.TabIndex = 282
        Me.lblComplete.Text = "본 영역이 완전히 종료 됩니다."
        Me.lblComplete.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lblComplete.Visible = False
        '
        'picCopy
        '
        Me.picCopy.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picCopy.Image = CType(resources.GetObject("picCopy.Image"), System.Drawing.Image)
        Me.picCopy.Location = New System.Drawing.Point(880, 430)
        Me.picCopy.Name = "picCopy"
        Me.picCopy.Size = New System.Drawing.Size(63, 23)
        Me.picCopy.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picCopy.TabIndex = 281
        Me.picCopy.TabStop = False
        Me.picCopy.Visible = False
        '
        'picPaste
        '
        Me.picPaste.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picPaste.Image = CType(resources.GetObject("picPaste.Image"), System.Drawing.Image)
        Me.picPaste.Location = New System.Drawing.Point(949, 430)
        Me.picPaste.Name = "picPaste"
        Me.picPaste.Size = New System.Drawing.Size(63, 23)
        Me.picPaste.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPaste.TabIndex = 280
        Me.picPaste.TabStop = False
        Me.picPaste.Visible = False
        '
        'picSave
        '
        Me.picSave.BackgroundImage = CType(resources.GetObject("picSave.BackgroundImage"), System.Drawing.Image)
        Me.picSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picSave.Location = New System.Drawing.Point(880, 459)
        Me.picSave.Name = "picSave"
        Me.picSave.Size = New System.Drawing.Size(63, 23)
        Me.picSave.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picSave.TabIndex = 236
        Me.picSave.TabStop = False
        '
        'picGoPrev
        '
        Me.picGoPrev.BackgroundImage = CType(resources.GetObject("picGoPrev.BackgroundImage"), System.Drawing.Image)
        Me.picGoPrev.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picGoPrev.Location = New System.Drawing.Point(811, 459)
        Me.picGoPrev.Name = "picGoPrev"
        Me.picGoPrev.Size = New System.Drawing.Size(63, 23)
        Me.picGoPrev.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picGoPrev.TabIndex = 235
        Me.picGoPrev.TabStop = False
        '
        'picGoNext
        '
        Me.picGoNext.BackgroundImage = CType(resources.GetObject("picGoNext.BackgroundImage"), System.Drawing.Image)
        Me.picGoNext.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picGoNext.Location = New System.Drawing.Point(949, 459)
        Me.picGoNext.Name = "picGoNext"
        Me.picGoNext.Size = New System.Drawing.Size(63, 23)
        Me.picGoNext.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picGoNext.TabIndex = 234
        Me.picGoNext.TabStop = False
        '
        'wmpExam
        '
        Me.wmpExam.Enabled = True
        Me.wmpExam.Location = New System.Drawing.Point(895, 582)
        Me.wmpExam.Name = "wmpExam"
        Me.wmpExam.OcxState = CType(resources.GetObject("wmpExam.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wmpExam.Size = New System.Drawing.Size(49, 39)
        Me.wmpExam.TabIndex = 233
        Me.wmpExam.Visible = False
        '
        'picComplete
        '
        Me.picComplete.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picComplete.Image = CType(resources.GetObject("picComplete.Image"), System.Drawing.Image)
        Me.picComplete.Location = New System.Drawing.Point(861, 522)
        Me.picComplete.Name = "picComplete"
        Me.picComplete.Size = New System.Drawing.Size(100, 23)
        Me.picComplete.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picComplete.TabIndex = 231
        Me.picComplete.TabStop = False
        '
        'lblTimerA
        '
        Me.lblTimerA.BackColor = System.Drawing.Color.Transparent
        Me.lblTimerA.Font = New System.Drawing.Font("돋움", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblTimerA.ForeColor = System.Drawing.Color.Blue
        Me.lblTimerA.Location = New System.Drawing.Point(878, 379)
        Me.lblTimerA.Name = "lblTimerA"
        Me.lblTimerA.Size = New System.Drawing.Size(113, 16)
        Me.lblTimerA.TabIndex = 228
        Me.lblTimerA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbar1
        '
        Me.pbar1.ForeColor = System.Drawing.Color.Green
        Me.pbar1.Location = New System.Drawing.Point(133, 79)
        Me.pbar1.Name = "pbar1"
        Me.pbar1.Size = New System.Drawing.Size(621, 7)
        Me.pbar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbar1.TabIndex = 227
        Me.pbar1.Value = 100
        '
        'panExam
        '
        Me.panExam.BackColor = System.Drawing.Color.Transparent
        Me.panExam.Controls.Add(Me.btnQu22)
        Me.panExam.Controls.Add(Me.btnQu21)
        Me.panExam.Controls.Add(Me.btnQu20)
        Me.panExam.Controls.Add(Me.btnQu19)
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
        Me.panExam.Location = New System.Drawing.Point(18, 115)
        Me.panExam.Name = "panExam"
        Me.panExam.Size = New System.Drawing.Size(752, 24)
        Me.panExam.TabIndex = 226
        '
        'btnQu22
        '
        Me.btnQu22.AutoSize = True
        Me.btnQu22.BackgroundImage = CType(resources.GetObject("btnQu22.BackgroundImage"), System.Drawing.Image)
        Me.btnQu22.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnQu22.FlatAppearance.BorderSize = 0
        Me.btnQu22.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQu22.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQu22.ForeColor = System.Drawing.Color.Black
        Me.btnQu22.Location = New System.Drawing.Point(718, 0)
        Me.btnQu22.Name = "btnQu22"
        Me.btnQu22.Size = New System.Drawing.Size(31, 23)
        Me.btnQu22.TabIndex = 205
        Me.btnQu22.TabStop = False
        Me.btnQu22.Text = "22"
        Me.btnQu22.UseVisualStyleBackColor = True
        Me.btnQu22.Visible = False
        '
        'btnQu21
        '
        Me.btnQu21.AutoSize = True
        Me.btnQu21.BackgroundImage = CType(resources.GetObject("btnQu21.BackgroundImage"), System.Drawing.Image)
        Me.btnQu21.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnQu21.FlatAppearance.BorderSize = 0
        Me.btnQu21.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQu21.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQu21.ForeColor = System.Drawing.Color.Black
        Me.btnQu21.Location = New System.Drawing.Point(685, 0)
        Me.btnQu21.Name = "btnQu21"
        Me.btnQu21.Size = New System.Drawing.Size(31, 23)
        Me.btnQu21.TabIndex = 204
        Me.btnQu21.TabStop = False
        Me.btnQu21.Text = "21"
        Me.btnQu21.UseVisualStyleBackColor = True
        Me.btnQu21.Visible = False
        '
        'btnQu20
        '
        Me.btnQu20.AutoSize = True
        Me.btnQu20.BackgroundImage = CType(resources.GetObject("btnQu20.BackgroundImage"), System.Drawing.Image)
        Me.btnQu20.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnQu20.FlatAppearance.BorderSize = 0
        Me.btnQu20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQu20.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQu20.ForeColor = System.Drawing.Color.Black
        Me.btnQu20.Location = New System.Drawing.Point(652, 0)
        Me.btnQu20.Name = "btnQu20"
        Me.btnQu20.Size = New System.Drawing.Size(31, 23)
        Me.btnQu20.TabIndex = 203
        Me.btnQu20.TabStop = False
        Me.btnQu20.Text = "20"
        Me.btnQu20.UseVisualStyleBackColor = True
        Me.btnQu20.Visible = False
        '
        'btnQu19
        '
        Me.btnQu19.AutoSize = True
        Me.btnQu19.BackgroundImage = CType(resources.GetObject("btnQu19.BackgroundImage"), System.Drawing.Image)
        Me.btnQu19.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnQu19.FlatAppearance.BorderSize = 0
        Me.btnQu19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQu19.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQu19.ForeColor = System.Drawing.Color.Black
        Me.btnQu19.Location = New System.Drawing.Point(618, 0)
        Me.btnQu19.Name = "btnQu19"
        Me.btnQu19.Size = New System.Drawing.Size(31, 23)
        Me.btnQu19.TabIndex = 202
        Me.btnQu19.TabStop = False
        Me.btnQu19.Text = "19"
        Me.btnQu19.UseVisualStyleBackColor = True
        Me.btnQu19.Visible = False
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
        Me.btnQu18.TabIndex = 201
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
        Me.btnQu17.TabIndex = 200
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
        Me.btnQu16.TabIndex = 199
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
        'panPart
        '
        Me.panPart.BackColor = System.Drawing.Color.Transparent
        Me.panPart.Controls.Add(Me.btnPart13)
        Me.panPart.Controls.Add(Me.btnPart12)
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
        Me.panPart.Location = New System.Drawing.Point(24, 28)
        Me.panPart.Name = "panPart"
        Me.panPart.Size = New System.Drawing.Size(758, 30)
        Me.panPart.TabIndex = 222
        '
        'btnPart13
        '
        Me.btnPart13.BackgroundImage = CType(resources.GetObject("btnPart13.BackgroundImage"), System.Drawing.Image)
        Me.btnPart13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnPart13.FlatAppearance.BorderSize = 0
        Me.btnPart13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPart13.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPart13.ForeColor = System.Drawing.Color.Black
        Me.btnPart13.Location = New System.Drawing.Point(689, 1)
        Me.btnPart13.Name = "btnPart13"
        Me.btnPart13.Size = New System.Drawing.Size(57, 23)
        Me.btnPart13.TabIndex = 167
        Me.btnPart13.TabStop = False
        Me.btnPart13.Text = "PART 13"
        Me.btnPart13.UseVisualStyleBackColor = True
        Me.btnPart13.Visible = False
        '
        'btnPart12
        '
        Me.btnPart12.BackgroundImage = CType(resources.GetObject("btnPart12.BackgroundImage"), System.Drawing.Image)
        Me.btnPart12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnPart12.FlatAppearance.BorderSize = 0
        Me.btnPart12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPart12.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPart12.ForeColor = System.Drawing.Color.Black
        Me.btnPart12.Location = New System.Drawing.Point(632, 1)
        Me.btnPart12.Name = "btnPart12"
        Me.btnPart12.Size = New System.Drawing.Size(57, 23)
        Me.btnPart12.TabIndex = 166
        Me.btnPart12.TabStop = False
        Me.btnPart12.Text = "PART 12"
        Me.btnPart12.UseVisualStyleBackColor = True
        Me.btnPart12.Visible = False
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
        'Web1
        '
        Me.Web1.Location = New System.Drawing.Point(36, 153)
        Me.Web1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.Web1.Name = "Web1"
        Me.Web1.Size = New System.Drawing.Size(722, 601)
        Me.Web1.TabIndex = 120
        '
        'lblPart
        '
        Me.lblPart.Font = New System.Drawing.Font("돋움", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblPart.Location = New System.Drawing.Point(814, 132)
        Me.lblPart.Name = "lblPart"
        Me.lblPart.Size = New System.Drawing.Size(198, 16)
        Me.lblPart.TabIndex = 86
        '
        'lblKind
        '
        Me.lblKind.AutoSize = True
        Me.lblKind.Font = New System.Drawing.Font("돋움", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblKind.Location = New System.Drawing.Point(814, 150)
        Me.lblKind.Name = "lblKind"
        Me.lblKind.Size = New System.Drawing.Size(61, 14)
        Me.lblKind.TabIndex = 71
        Me.lblKind.Text = "Junior1"
        '
        'lblJumin
        '
        Me.lblJumin.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblJumin.Location = New System.Drawing.Point(919, 257)
        Me.lblJumin.Name = "lblJumin"
        Me.lblJumin.Size = New System.Drawing.Size(83, 14)
        Me.lblJumin.TabIndex = 49
        Me.lblJumin.Text = "000000-000*"
        '
        'lblKor_Name
        '
        Me.lblKor_Name.Font = New System.Drawing.Font("돋움", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblKor_Name.Location = New System.Drawing.Point(918, 194)
        Me.lblKor_Name.Name = "lblKor_Name"
        Me.lblKor_Name.Size = New System.Drawing.Size(84, 14)
        Me.lblKor_Name.TabIndex = 48
        Me.lblKor_Name.Text = "홍길동"
        '
        'picUserPhoto
        '
        Me.picUserPhoto.Location = New System.Drawing.Point(817, 173)
        Me.picUserPhoto.Name = "picUserPhoto"
        Me.picUserPhoto.Size = New System.Drawing.Size(85, 110)
        Me.picUserPhoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picUserPhoto.TabIndex = 47
        Me.picUserPhoto.TabStop = False
        '
        'picPartNow
        '
        Me.picPartNow.Image = CType(resources.GetObject("picPartNow.Image"), System.Drawing.Image)
        Me.picPartNow.Location = New System.Drawing.Point(1192, 52)
        Me.picPartNow.Name = "picPartNow"
        Me.picPartNow.Size = New System.Drawing.Size(50, 19)
        Me.picPartNow.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPartNow.TabIndex = 240
        Me.picPartNow.TabStop = False
        Me.picPartNow.Visible = False
        '
        'panMessgeEnd
        '
        Me.panMessgeEnd.BackgroundImage = CType(resources.GetObject("panMessgeEnd.BackgroundImage"), System.Drawing.Image)
        Me.panMessgeEnd.Controls.Add(Me.picNo)
        Me.panMessgeEnd.Controls.Add(Me.picYes)
        Me.panMessgeEnd.Controls.Add(Me.lblMessegeEnd)
        Me.panMessgeEnd.Controls.Add(Me.Label4)
        Me.panMessgeEnd.Location = New System.Drawing.Point(1094, 650)
        Me.panMessgeEnd.Name = "panMessgeEnd"
        Me.panMessgeEnd.Size = New System.Drawing.Size(510, 120)
        Me.panMessgeEnd.TabIndex = 234
        Me.panMessgeEnd.Visible = False
        '
        'picNo
        '
        Me.picNo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picNo.Image = CType(resources.GetObject("picNo.Image"), System.Drawing.Image)
        Me.picNo.Location = New System.Drawing.Point(428, 81)
        Me.picNo.Name = "picNo"
        Me.picNo.Size = New System.Drawing.Size(63, 23)
        Me.picNo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picNo.TabIndex = 96
        Me.picNo.TabStop = False
        '
        'picYes
        '
        Me.picYes.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picYes.Image = CType(resources.GetObject("picYes.Image"), System.Drawing.Image)
        Me.picYes.Location = New System.Drawing.Point(428, 52)
        Me.picYes.Name = "picYes"
        Me.picYes.Size = New System.Drawing.Size(63, 23)
        Me.picYes.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picYes.TabIndex = 95
        Me.picYes.TabStop = False
        '
        'lblMessegeEnd
        '
        Me.lblMessegeEnd.BackColor = System.Drawing.Color.Transparent
        Me.lblMessegeEnd.Location = New System.Drawing.Point(12, 42)
        Me.lblMessegeEnd.Name = "lblMessegeEnd"
        Me.lblMessegeEnd.Size = New System.Drawing.Size(400, 70)
        Me.lblMessegeEnd.TabIndex = 94
        Me.lblMessegeEnd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label4.Location = New System.Drawing.Point(23, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(14, 14)
        Me.Label4.TabIndex = 93
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'picQuNow
        '
        Me.picQuNow.Image = CType(resources.GetObject("picQuNow.Image"), System.Drawing.Image)
        Me.picQuNow.Location = New System.Drawing.Point(1146, 27)
        Me.picQuNow.Name = "picQuNow"
        Me.picQuNow.Size = New System.Drawing.Size(25, 19)
        Me.picQuNow.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picQuNow.TabIndex = 239
        Me.picQuNow.TabStop = False
        Me.picQuNow.Visible = False
        '
        'panMessge
        '
        Me.panMessge.BackgroundImage = CType(resources.GetObject("panMessge.BackgroundImage"), System.Drawing.Image)
        Me.panMessge.Controls.Add(Me.picNextMsg)
        Me.panMessge.Controls.Add(Me.lblMessege)
        Me.panMessge.Controls.Add(Me.Label3)
        Me.panMessge.Location = New System.Drawing.Point(1080, 532)
        Me.panMessge.Name = "panMessge"
        Me.panMessge.Size = New System.Drawing.Size(510, 120)
        Me.panMessge.TabIndex = 233
        Me.panMessge.Visible = False
        '
        'picNextMsg
        '
        Me.picNextMsg.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picNextMsg.Image = CType(resources.GetObject("picNextMsg.Image"), System.Drawing.Image)
        Me.picNextMsg.Location = New System.Drawing.Point(428, 69)
        Me.picNextMsg.Name = "picNextMsg"
        Me.picNextMsg.Size = New System.Drawing.Size(63, 23)
        Me.picNextMsg.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picNextMsg.TabIndex = 92
        Me.picNextMsg.TabStop = False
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
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label3.Location = New System.Drawing.Point(23, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(14, 14)
        Me.Label3.TabIndex = 93
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'picQuOff
        '
        Me.picQuOff.Image = CType(resources.GetObject("picQuOff.Image"), System.Drawing.Image)
        Me.picQuOff.Location = New System.Drawing.Point(1113, 27)
        Me.picQuOff.Name = "picQuOff"
        Me.picQuOff.Size = New System.Drawing.Size(25, 19)
        Me.picQuOff.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picQuOff.TabIndex = 238
        Me.picQuOff.TabStop = False
        Me.picQuOff.Visible = False
        '
        'picQuOn
        '
        Me.picQuOn.Image = CType(resources.GetObject("picQuOn.Image"), System.Drawing.Image)
        Me.picQuOn.Location = New System.Drawing.Point(1080, 27)
        Me.picQuOn.Name = "picQuOn"
        Me.picQuOn.Size = New System.Drawing.Size(25, 19)
        Me.picQuOn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picQuOn.TabIndex = 237
        Me.picQuOn.TabStop = False
        Me.picQuOn.Visible = False
        '
        'picPartOff
        '
        Me.picPartOff.Image = CType(resources.GetObject("picPartOff.Image"), System.Drawing.Image)
        Me.picPartOff.Location = New System.Drawing.Point(1136, 52)
        Me.picPartOff.Name = "picPartOff"
        Me.picPartOff.Size = New System.Drawing.Size(50, 19)
        Me.picPartOff.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPartOff.TabIndex = 236
        Me.picPartOff.TabStop = False
        Me.picPartOff.Visible = False
        '
        'picPartOn
        '
        Me.picPartOn.Image = CType(resources.GetObject("picPartOn.Image"), System.Drawing.Image)
        Me.picPartOn.Location = New System.Drawing.Point(1080, 52)
        Me.picPartOn.Name = "picPartOn"
        Me.picPartOn.Size = New System.Drawing.Size(50, 19)
        Me.picPartOn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPartOn.TabIndex = 235
        Me.picPartOn.TabStop = False
        Me.picPartOn.Visible = False
        '
        'timTimeA
        '
        Me.timTimeA.Interval = 1000
        '
        'timEnd
        '
        Me.timEnd.Interval = 5000
        '
        'picGoPrev_off
        '
        Me.picGoPrev_off.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picGoPrev_off.Image = CType(resources.GetObject("picGoPrev_off.Image"), System.Drawing.Image)
        Me.picGoPrev_off.Location = New System.Drawing.Point(1076, 120)
        Me.picGoPrev_off.Name = "picGoPrev_off"
        Me.picGoPrev_off.Size = New System.Drawing.Size(63, 23)
        Me.picGoPrev_off.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picGoPrev_off.TabIndex = 254
        Me.picGoPrev_off.TabStop = False
        Me.picGoPrev_off.Visible = False
        '
        'picSave_off
        '
        Me.picSave_off.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picSave_off.Image = CType(resources.GetObject("picSave_off.Image"), System.Drawing.Image)
        Me.picSave_off.Location = New System.Drawing.Point(1145, 120)
        Me.picSave_off.Name = "picSave_off"
        Me.picSave_off.Size = New System.Drawing.Size(63, 23)
        Me.picSave_off.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picSave_off.TabIndex = 253
        Me.picSave_off.TabStop = False
        Me.picSave_off.Visible = False
        '
        'picGoNext_off
        '
        Me.picGoNext_off.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picGoNext_off.Image = CType(resources.GetObject("picGoNext_off.Image"), System.Drawing.Image)
        Me.picGoNext_off.Location = New System.Drawing.Point(1214, 120)
        Me.picGoNext_off.Name = "picGoNext_off"
        Me.picGoNext_off.Size = New System.Drawing.Size(63, 23)
        Me.picGoNext_off.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picGoNext_off.TabIndex = 252
        Me.picGoNext_off.TabStop = False
        Me.picGoNext_off.Visible = False
        '
        'picGoPrev_on
        '
        Me.picGoPrev_on.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picGoPrev_on.Image = CType(resources.GetObject("picGoPrev_on.Image"), System.Drawing.Image)
        Me.picGoPrev_on.Location = New System.Drawing.Point(1077, 91)
        Me.picGoPrev_on.Name = "picGoPrev_on"
        Me.picGoPrev_on.Size = New System.Drawing.Size(63, 23)
        Me.picGoPrev_on.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picGoPrev_on.TabIndex = 251
        Me.picGoPrev_on.TabStop = False
        Me.picGoPrev_on.Visible = False
        '
        'picSave_on
        '
        Me.picSave_on.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picSave_on.Image = CType(resources.GetObject("picSave_on.Image"), System.Drawing.Image)
        Me.picSave_on.Location = New System.Drawing.Point(1146, 91)
        Me.picSave_on.Name = "picSave_on"
        Me.picSave_on.Size = New System.Drawing.Size(63, 23)
        Me.picSave_on.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picSave_on.TabIndex = 250
        Me.picSave_on.TabStop = False
        Me.picSave_on.Visible = False
        '
        'picGoNext_on
        '
        Me.picGoNext_on.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picGoNext_on.Image = CType(resources.GetObject("picGoNext_on.Image"), System.Drawing.Image)
        Me.picGoNext_on.Location = New System.Drawing.Point(1215, 91)
        Me.picGoNext_on.Name = "picGoNext_on"
        Me.picGoNext_on.Size = New System.Drawing.Size(63, 23)
        Me.picGoNext_on.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picGoNext_on.TabIndex = 249
        Me.picGoNext_on.TabStop = False
        Me.picGoNext_on.Visible = False
        '
        'picComplete_on
        '
        Me.picComplete_on.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picComplete_on.Image = CType(resources.GetObject("picComplete_on.Image"), System.Drawing.Image)
        Me.picComplete_on.Location = New System.Drawing.Point(1072, 219)
        Me.picComplete_on.Name = "picComplete_on"
        Me.picComplete_on.Size = New System.Drawing.Size(100, 23)
        Me.picComplete_on.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picComplete_on.TabIndex = 255
        Me.picComplete_on.TabStop = False
        Me.picComplete_on.Visible = False
        '
        'picComplete_off
        '
        Me.picComplete_off.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picComplete_off.Image = CType(resources.GetObject("picComplete_off.Image"), System.Drawing.Image)
        Me.picComplete_off.Location = New System.Drawing.Point(1178, 219)
        Me.picComplete_off.Name = "picComplete_off"
        Me.picComplete_off.Size = New System.Drawing.Size(100, 23)
        Me.picComplete_off.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picComplete_off.TabIndex = 256
        Me.picComplete_off.TabStop = False
        Me.picComplete_off.Visible = False
        '
        'picCopy_off
        '
        Me.picCopy_off.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picCopy_off.Image = CType(resources.GetObject("picCopy_off.Image"), System.Drawing.Image)
        Me.picCopy_off.Location = New System.Drawing.Point(1145, 178)
        Me.picCopy_off.Name = "picCopy_off"
        Me.picCopy_off.Size = New System.Drawing.Size(63, 23)
        Me.picCopy_off.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picCopy_off.TabIndex = 281
        Me.picCopy_off.TabStop = False
        Me.picCopy_off.Visible = False
        '
        'picPaste_off
        '
        Me.picPaste_off.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picPaste_off.Image = CType(resources.GetObject("picPaste_off.Image"), System.Drawing.Image)
        Me.picPaste_off.Location = New System.Drawing.Point(1214, 178)
        Me.picPaste_off.Name = "picPaste_off"
        Me.picPaste_off.Size = New System.Drawing.Size(63, 23)
        Me.picPaste_off.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPaste_off.TabIndex = 280
        Me.picPaste_off.TabStop = False
        Me.picPaste_off.Visible = False
        '
        'picCopy_on
        '
        Me.picCopy_on.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picCopy_on.Image = CType(resources.GetObject("picCopy_on.Image"), System.Drawing.Image)
        Me.picCopy_on.Location = New System.Drawing.Point(1145, 149)
        Me.picCopy_on.Name = "picCopy_on"
        Me.picCopy_on.Size = New System.Drawing.Size(63, 23)
        Me.picCopy_on.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picCopy_on.TabIndex = 279
        Me.picCopy_on.TabStop = False
        Me.picCopy_on.Visible = False
        '
        'picPaste_on
        '
        Me.picPaste_on.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picPaste_on.Image = CType(resources.GetObject("picPaste_on.Image"), System.Drawing.Image)
        Me.picPaste_on.Location = New System.Drawing.Point(1214, 149)
        Me.picPaste_on.Name = "picPaste_on"
        Me.picPaste_on.Size = New System.Drawing.Size(63, 23)
        Me.picPaste_on.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPaste_on.TabIndex = 278
        Me.picPaste_on.TabStop = False
        Me.picPaste_on.Visible = False
        '
        'frmTestNeat3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1091, 800)
        Me.Controls.Add(Me.picCopy_off)
        Me.Controls.Add(Me.picPaste_off)
        Me.Controls.Add(Me.picCopy_on)
        Me.Controls.Add(Me.picPaste_on)
        Me.Controls.Add(Me.picComplete_off)
        Me.Controls.Add(Me.picComplete_on)
        Me.Controls.Add(Me.picGoPrev_off)
        Me.Controls.Add(Me.picSave_off)
        Me.Controls.Add(Me.picGoNext_off)
        Me.Controls.Add(Me.picGoPrev_on)
        Me.Controls.Add(Me.picSave_on)
        Me.Controls.Add(Me.picGoNext_on)
        Me.Controls.Add(Me.panMessgeEnd)
        Me.Controls.Add(Me.panMessge)
        Me.Controls.Add(Me.picPartNow)
        Me.Controls.Add(Me.picQuNow)
        Me.Controls.Add(Me.picQuOff)
        Me.Controls.Add(Me.picQuOn)
        Me.Controls.Add(Me.picPartOff)
        Me.Controls.Add(Me.picPartOn)
        Me.Controls.Add(Me.panFrame)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmTestNeat3"
        Me.Text = "NORBEVO Online"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.panFrame.ResumeLayout(False)
        Me.panFrame.PerformLayout()
        CType(Me.picCopy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPaste, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGoPrev, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGoNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wmpExam, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picComplete, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panExam.ResumeLayout(False)
        Me.panExam.PerformLayout()
        Me.panPart.ResumeLayout(False)
        CType(Me.picUserPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPartNow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panMessgeEnd.ResumeLayout(False)
        Me.panMessgeEnd.PerformLayout()
        CType(Me.picNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picYes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picQuNow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panMessge.ResumeLayout(False)
        Me.panMessge.PerformLayout()
        CType(Me.picNextMsg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picQuOff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picQuOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPartOff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPartOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGoPrev_off, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSave_off, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGoNext_off, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGoPrev_on, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSave_on, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGoNext_on, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picComplete_on, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picComplete_off, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCopy_off, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPaste_off, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCopy_on, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPaste_on, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
