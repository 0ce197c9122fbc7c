<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogin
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogin))
        Me.tableBack = New System.Windows.Forms.TableLayoutPanel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.panBack = New System.Windows.Forms.Panel
        Me.panBox = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkReTest = New System.Windows.Forms.CheckBox
        Me.picCancel = New System.Windows.Forms.PictureBox
        Me.picOK = New System.Windows.Forms.PictureBox
        Me.txtJumin1 = New System.Windows.Forms.TextBox
        Me.txtUser = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.tableBack.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.panBack.SuspendLayout()
        Me.panBox.SuspendLayout()
        CType(Me.picCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tableBack
        '
        Me.tableBack.ColumnCount = 1
        Me.tableBack.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tableBack.Controls.Add(Me.Panel3, 0, 2)
        Me.tableBack.Controls.Add(Me.panBack, 0, 1)
        Me.tableBack.Controls.Add(Me.Panel1, 0, 0)
        Me.tableBack.Location = New System.Drawing.Point(0, 0)
        Me.tableBack.Name = "tableBack"
        Me.tableBack.RowCount = 3
        Me.tableBack.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 118.0!))
        Me.tableBack.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tableBack.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tableBack.Size = New System.Drawing.Size(1034, 776)
        Me.tableBack.TabIndex = 0
        Me.tableBack.Visible = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.Panel3.Controls.Add(Me.lblCopyright)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 749)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1028, 24)
        Me.Panel3.TabIndex = 2
        '
        'lblCopyright
        '
        Me.lblCopyright.BackColor = System.Drawing.Color.Transparent
        Me.lblCopyright.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCopyright.ForeColor = System.Drawing.Color.White
        Me.lblCopyright.Location = New System.Drawing.Point(0, 0)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(1028, 24)
        Me.lblCopyright.TabIndex = 0
        Me.lblCopyright.Text = "Copyright(c) CONTOSO LTD., All Rights Reserved"
        Me.lblCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panBack
        '
        Me.panBack.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panBack.Controls.Add(Me.panBox)
        Me.panBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panBack.Location = New System.Drawing.Point(3, 121)
        Me.panBack.Name = "panBack"
        Me.panBack.Size = New System.Drawing.Size(1028, 622)
        Me.panBack.TabIndex = 1
        '
        'panBox
        '
        Me.panBox.BackgroundImage = CType(resources.GetObject("panBox.BackgroundImage"), System.Drawing.Image)
        Me.panBox.Controls.Add(Me.Label1)
        Me.panBox.Controls.Add(Me.chkReTest)
        Me.panBox.Controls.Add(Me.picCancel)
        Me.panBox.Controls.Add(Me.picOK)
        Me.panBox.Controls.Add(Me.txtJumin1)
        Me.panBox.Controls.Add(Me.txtUser)
        Me.panBox.Location = New System.Drawing.Point(315, 55)
        Me.panBox.Name = "panBox"
        Me.panBox.Size = New System.Drawing.Size(483, 472)
        Me.panBox.TabIndex = 32
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(292, 284)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 12)
        Me.Label1.TabIndex = 39
        Me.Label1.Text = "ver 3.6.20161018.00"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkReTest
        '
        Me.chkReTest.BackColor = System.Drawing.Color.Transparent
        Me.chkReTest.Location = New System.Drawing.Point(49, 427)
        Me.chkReTest.Name = "chkReTest"
        Me.chkReTest.Size = New System.Drawing.Size(60, 16)
        Me.chkReTest.TabIndex = 37
        Me.chkReTest.Text = "재시험"
        Me.chkReTest.UseVisualStyleBackColor = False
        '
        'picCancel
        '
        Me.picCancel.BackColor = System.Drawing.Color.Transparent
        Me.picCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picCancel.Image = CType(resources.GetObject("picCancel.Image"), System.Drawing.Image)
        Me.picCancel.Location = New System.Drawing.Point(345, 420)
        Me.picCancel.Name = "picCancel"
        Me.picCancel.Size = New System.Drawing.Size(84, 35)
        Me.picCancel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picCancel.TabIndex = 36
        Me.picCancel.TabStop = False
        '
        'picOK
        '
        Me.picOK.BackColor = System.Drawing.Color.Transparent
        Me.picOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picOK.Image = CType(resources.GetObject("picOK.Image"), System.Drawing.Image)
        Me.picOK.Location = New System.Drawing.Point(249, 420)
        Me.picOK.Name = "picOK"
        Me.picOK.Size = New System.Drawing.Size(84, 35)
        Me.picOK.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picOK.TabIndex = 35
        Me.picOK.TabStop = False
        '
        'txtJumin1
        '
        Me.txtJumin1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtJumin1.Font = New System.Drawing.Font("돋움", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtJumin1.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.txtJumin1.Location = New System.Drawing.Point(199, 364)
        Me.txtJumin1.MaxLength = 15
        Me.txtJumin1.Name = "txtJumin1"
        Me.txtJumin1.Size = New System.Drawing.Size(164, 17)
        Me.txtJumin1.TabIndex = 33
        '
        'txtUser
        '
        Me.txtUser.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtUser.Font = New System.Drawing.Font("돋움", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtUser.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.txtUser.Location = New System.Drawing.Point(199, 333)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(164, 17)
        Me.txtUser.TabIndex = 32
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1028, 112)
        Me.Panel1.TabIndex = 0
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(391, 43)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(103, 42)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 41
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(385, 118)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'frmLogin
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1061, 804)
        Me.ControlBox = False
        Me.Controls.Add(Me.tableBack)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "NORBEVO Online"
        Me.tableBack.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.panBack.ResumeLayout(False)
        Me.panBox.ResumeLayout(False)
        Me.panBox.PerformLayout()
        CType(Me.picCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tableBack As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents panBack As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents panBox As System.Windows.Forms.Panel
    Friend WithEvents chkReTest As System.Windows.Forms.CheckBox
    Friend WithEvents picCancel As System.Windows.Forms.PictureBox
    Friend WithEvents picOK As System.Windows.Forms.PictureBox
    Friend WithEvents txtJumin1 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
End Class
