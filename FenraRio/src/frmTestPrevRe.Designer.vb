<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTestPrevRe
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTestPrevRe))
        Me.panFrame = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Web1 = New System.Windows.Forms.WebBrowser()
        Me.lblPart = New System.Windows.Forms.Label()
        Me.lblKind = New System.Windows.Forms.Label()
        Me.lblJumin = New System.Windows.Forms.Label()
        Me.lblKor_Name = New System.Windows.Forms.Label()
        Me.picUserPhoto = New System.Windows.Forms.PictureBox()
        Me.picStart = New System.Windows.Forms.PictureBox()
        Me.wmpSect = New AxWMPLib.AxWindowsMediaPlayer()
        Me.timNext = New System.Windows.Forms.Timer(Me.components)
        Me.panMessge = New System.Windows.Forms.Panel()
        Me.picNextEnd = New System.Windows.Forms.PictureBox()
        Me.lblMessege = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.panFrame.SuspendLayout()
        CType(Me.picUserPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wmpSect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panMessge.SuspendLayout()
        CType(Me.picNextEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panFrame
        '
        Me.panFrame.BackColor = System.Drawing.Color.Transparent
        Me.panFrame.BackgroundImage = CType(resources.GetObject("panFrame.BackgroundImage"), System.Drawing.Image)
        Me.panFrame.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.panFrame.Controls.Add(Me.lblTitle)
        Me.panFrame.Controls.Add(Me.Web1)
        Me.panFrame.Controls.Add(Me.lblPart)
        Me.panFrame.Controls.Add(Me.lblKind)
        Me.panFrame.Controls.Add(Me.lblJumin)
        Me.panFrame.Controls.Add(Me.lblKor_Name)
        Me.panFrame.Controls.Add(Me.picUserPhoto)
        Me.panFrame.Controls.Add(Me.picStart)
        Me.panFrame.Controls.Add(Me.wmpSect)
        Me.panFrame.Location = New System.Drawing.Point(0, 0)
        Me.panFrame.Name = "panFrame"
        Me.panFrame.Size = New System.Drawing.Size(1000, 750)
        Me.panFrame.TabIndex = 43
        Me.panFrame.Visible = False
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("굴림", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(333, 42)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(637, 63)
        Me.lblTitle.TabIndex = 125
        Me.lblTitle.Text = "NORBEVO 시험을 재시작합니다." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "문제는 수험자" & _
            "가 진행하던 직전 문제 또는 직전 파트 부터 시작 됩니다."
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Web1
        '
        Me.Web1.Location = New System.Drawing.Point(327, 132)
        Me.Web1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.Web1.Name = "Web1"
        Me.Web1.Size = New System.Drawing.Size(643, 522)
        Me.Web1.TabIndex = 119
        '
        'lblPart
        '
        Me.lblPart.Font = New System.Drawing.Font("돋움", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblPart.Location = New System.Drawing.Point(132, 136)
        Me.lblPart.Name = "lblPart"
        Me.lblPart.Size = New System.Drawing.Size(157, 16)
        Me.lblPart.TabIndex = 118
        '
        'lblKind
        '
        Me.lblKind.AutoSize = True
        Me.lblKind.Font = New System.Drawing.Font("돋움", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblKind.Location = New System.Drawing.Point(132, 167)
        Me.lblKind.Name = "lblKind"
        Me.lblKind.Size = New System.Drawing.Size(61, 14)
        Me.lblKind.TabIndex = 117
        Me.lblKind.Text = "Junior1"
        '
        'lblJumin
        '
        Me.lblJumin.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblJumin.Location = New System.Drawing.Point(196, 248)
        Me.lblJumin.Name = "lblJumin"
        Me.lblJumin.Size = New System.Drawing.Size(93, 14)
        Me.lblJumin.TabIndex = 116
        Me.lblJumin.Text = "900101-123****"
        '
        'lblKor_Name
        '
        Me.lblKor_Name.Font = New System.Drawing.Font("돋움", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblKor_Name.Location = New System.Drawing.Point(196, 224)
        Me.lblKor_Name.Name = "lblKor_Name"
        Me.lblKor_Name.Size = New System.Drawing.Size(93, 14)
        Me.lblKor_Name.TabIndex = 115
        Me.lblKor_Name.Text = "홍길동"
        '
        'picUserPhoto
        '
        Me.picUserPhoto.Location = New System.Drawing.Point(26, 136)
        Me.picUserPhoto.Name = "picUserPhoto"
        Me.picUserPhoto.Size = New System.Drawing.Size(100, 130)
        Me.picUserPhoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picUserPhoto.TabIndex = 114
        Me.picUserPhoto.TabStop = False
        '
        'picStart
        '
        Me.picStart.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picStart.Image = CType(resources.GetObject("picStart.Image"), System.Drawing.Image)
        Me.picStart.Location = New System.Drawing.Point(902, 669)
        Me.picStart.Name = "picStart"
        Me.picStart.Size = New System.Drawing.Size(84, 35)
        Me.picStart.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picStart.TabIndex = 113
        Me.picStart.TabStop = False
        '
        'wmpSect
        '
        Me.wmpSect.Enabled = True
        Me.wmpSect.Location = New System.Drawing.Point(56, 329)
        Me.wmpSect.Name = "wmpSect"
        Me.wmpSect.OcxState = CType(resources.GetObject("wmpSect.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wmpSect.Size = New System.Drawing.Size(200, 150)
        Me.wmpSect.TabIndex = 112
        Me.wmpSect.Visible = False
        '
        'timNext
        '
        Me.timNext.Interval = 10000
        '
        'panMessge
        '
        Me.panMessge.BackgroundImage = CType(resources.GetObject("panMessge.BackgroundImage"), System.Drawing.Image)
        Me.panMessge.Controls.Add(Me.picNextEnd)
        Me.panMessge.Controls.Add(Me.lblMessege)
        Me.panMessge.Controls.Add(Me.Label1)
        Me.panMessge.Location = New System.Drawing.Point(1020, 367)
        Me.panMessge.Name = "panMessge"
        Me.panMessge.Size = New System.Drawing.Size(510, 120)
        Me.panMessge.TabIndex = 114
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
        'frmTestPrevRe
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1032, 795)
        Me.ControlBox = False
        Me.Controls.Add(Me.panMessge)
        Me.Controls.Add(Me.panFrame)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTestPrevRe"
        Me.Text = "NORBEVO Online"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.panFrame.ResumeLayout(False)
        Me.panFrame.PerformLayout()
        CType(Me.picUserPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wmpSect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panMessge.ResumeLayout(False)
        Me.panMessge.PerformLayout()
        CType(Me.picNextEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panFrame As System.Windows.Forms.Panel
    Friend WithEvents wmpSect As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents timNext As System.Windows.Forms.Timer
    Friend WithEvents panMessge As System.Windows.Forms.Panel
    Friend WithEvents lblMessege As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents picNextEnd As System.Windows.Forms.PictureBox
    Friend WithEvents picStart As System.Windows.Forms.PictureBox
    Friend WithEvents lblKind As System.Windows.Forms.Label
    Friend WithEvents lblJumin As System.Windows.Forms.Label
    Friend WithEvents lblKor_Name As System.Windows.Forms.Label
    Friend WithEvents picUserPhoto As System.Windows.Forms.PictureBox
    Friend WithEvents Web1 As System.Windows.Forms.WebBrowser
    Friend WithEvents lblPart As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
End Class
