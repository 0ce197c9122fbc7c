<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTestNeat1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTestNeat1))
        Me.panFrame = New System.Windows.Forms.Panel()
        Me.wmpSect = New AxWMPLib.AxWindowsMediaPlayer()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.picStart = New System.Windows.Forms.PictureBox()
        Me.Web1 = New System.Windows.Forms.WebBrowser()
        Me.lblPart = New System.Windows.Forms.Label()
        Me.lblKind = New System.Windows.Forms.Label()
        Me.lblJumin = New System.Windows.Forms.Label()
        Me.lblKor_Name = New System.Windows.Forms.Label()
        Me.picUserPhoto = New System.Windows.Forms.PictureBox()
        Me.panMessge = New System.Windows.Forms.Panel()
        Me.picNextEnd = New System.Windows.Forms.PictureBox()
        Me.lblMessege = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.timNext = New System.Windows.Forms.Timer(Me.components)
        Me.panFrame.SuspendLayout()
        CType(Me.wmpSect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picUserPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panMessge.SuspendLayout()
        CType(Me.picNextEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panFrame
        '
        Me.panFrame.BackColor = System.Drawing.Color.Transparent
        Me.panFrame.BackgroundImage = CType(resources.GetObject("panFrame.BackgroundImage"), System.Drawing.Image)
        Me.panFrame.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.panFrame.Controls.Add(Me.wmpSect)
        Me.panFrame.Controls.Add(Me.lblTitle)
        Me.panFrame.Controls.Add(Me.picStart)
        Me.panFrame.Controls.Add(Me.Web1)
        Me.panFrame.Controls.Add(Me.lblPart)
        Me.panFrame.Controls.Add(Me.lblKind)
        Me.panFrame.Controls.Add(Me.lblJumin)
        Me.panFrame.Controls.Add(Me.lblKor_Name)
        Me.panFrame.Controls.Add(Me.picUserPhoto)
        Me.panFrame.Location = New System.Drawing.Point(12, 12)
        Me.panFrame.Name = "panFrame"
        Me.panFrame.Size = New System.Drawing.Size(1050, 781)
        Me.panFrame.TabIndex = 44
        Me.panFrame.Visible = False
        '
        'wmpSect
        '
        Me.wmpSect.Enabled = True
        Me.wmpSect.Location = New System.Drawing.Point(879, 506)
        Me.wmpSect.Name = "wmpSect"
        Me.wmpSect.OcxState = CType(resources.GetObject("wmpSect.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wmpSect.Size = New System.Drawing.Size(105, 89)
        Me.wmpSect.TabIndex = 73
        Me.wmpSect.Visible = False
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("굴림", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(34, 32)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(724, 63)
        Me.lblTitle.TabIndex = 125
        Me.lblTitle.Text = "NORBEVO NEAT 시험을 시작합니다." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "시험의 모든 시작과 종료는 감독관의 지시에 따라 진행 하십시오."
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picStart
        '
        Me.picStart.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picStart.Image = CType(resources.GetObject("picStart.Image"), System.Drawing.Image)
        Me.picStart.Location = New System.Drawing.Point(942, 725)
        Me.picStart.Name = "picStart"
        Me.picStart.Size = New System.Drawing.Size(84, 35)
        Me.picStart.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picStart.TabIndex = 121
        Me.picStart.TabStop = False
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
        Me.lblPart.Size = New System.Drawing.Size(201, 16)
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
        Me.lblJumin.Text = "700101-100*"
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
        Me.picUserPhoto.Visible = False
        '
        'panMessge
        '
        Me.panMessge.BackgroundImage = CType(resources.GetObject("panMessge.BackgroundImage"), System.Drawing.Image)
        Me.panMessge.Controls.Add(Me.picNextEnd)
        Me.panMessge.Controls.Add(Me.lblMessege)
        Me.panMessge.Controls.Add(Me.Label3)
        Me.panMessge.Location = New System.Drawing.Point(1077, 318)
        Me.panMessge.Name = "panMessge"
        Me.panMessge.Size = New System.Drawing.Size(510, 120)
        Me.panMessge.TabIndex = 116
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
        'timNext
        '
        Me.timNext.Interval = 20000
        '
        'frmTestNeat1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1095, 800)
        Me.Controls.Add(Me.panMessge)
        Me.Controls.Add(Me.panFrame)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmTestNeat1"
        Me.Text = "NORBEVO Online"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.panFrame.ResumeLayout(False)
        Me.panFrame.PerformLayout()
        CType(Me.wmpSect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picUserPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panMessge.ResumeLayout(False)
        Me.panMessge.PerformLayout()
        CType(Me.picNextEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panFrame As System.Windows.Forms.Panel
    Friend WithEvents Web1 As System.Windows.Forms.WebBrowser
    Friend WithEvents lblPart As System.Windows.Forms.Label
    Friend WithEvents wmpSect As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents lblKind As System.Windows.Forms.Label
    Friend WithEvents lblJumin As System.Windows.Forms.Label
    Friend WithEvents lblKor_Name As System.Windows.Forms.Label
    Friend WithEvents picUserPhoto As System.Windows.Forms.PictureBox
    Friend WithEvents panMessge As System.Windows.Forms.Panel
    Friend WithEvents lblMessege As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents picNextEnd As System.Windows.Forms.PictureBox
    Friend WithEvents timNext As System.Windows.Forms.Timer
    Friend WithEvents picStart As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
End Class
