' Declares a test form's controls and its working state. The form holds paired picture boxes for
' previous, save, next, complete, copy and paste, plus a completion label. Three data views, for
' sessions, parts and questions, sit beside counters, indexes and flags that track position and
' answers. The constructor builds the controls through InitializeComponent, and Dispose releases
' the designer's component container.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTestNeat3
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit dispose, not from a finalizer, and only if
        ' designer components exist, so a form without them skips this.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call comes last so that the owned components are released before the form's own
        ' handle and controls.
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring these WithEvents lets handler methods attach to their events through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents picGoPrev_on As System.Windows.Forms.PictureBox
    Friend WithEvents picSave_on As System.Windows.Forms.PictureBox
    Friend WithEvents picGoNext_on As System.Windows.Forms.PictureBox
    Friend WithEvents picComplete_on As System.Windows.Forms.PictureBox
    Friend WithEvents picComplete_off As System.Windows.Forms.PictureBox
    Friend WithEvents picCopy_off As System.Windows.Forms.PictureBox
    Friend WithEvents picPaste_off As System.Windows.Forms.PictureBox
    Friend WithEvents picCopy_on As System.Windows.Forms.PictureBox
    Friend WithEvents picPaste_on As System.Windows.Forms.PictureBox
    Friend WithEvents picCopy As System.Windows.Forms.PictureBox
    Friend WithEvents picPaste As System.Windows.Forms.PictureBox
    Friend WithEvents lblComplete As System.Windows.Forms.Label

#Region " 변수 선언 "

    ''' <summary>
    ''' Each view is created empty at construction and stays empty until a table is assigned to it.
    ''' </summary>
    Private dgViewSe As New DataView '문제 세션
    Private dgViewPa As New DataView '문제 부분
    Private dgViewQu As New DataView '문제 내용

    Private vNowPQ As Integer '현재문제 번호(0~)
    Private vPaN As Integer ' 현재 세션번호(1~)
    Private vPaNs As Integer ' 세션 갯수
    Private vQuN As Integer ' 현재 문제번호
    Private vQuNs As Integer ' 세션 문제수
    Private vQuAllN As Integer ', 시험 전체문제수
    Private vExamCount As Integer '전체 문제수
    Private vTicksA As Integer ' 틱
    Private vQuAn As String ' 문제 답
    Private vPartCount As Integer ' 전체 파트수
    Private vQuCount As Integer ' 전체 문항수
    ''' <summary>
    ''' This array stays Nothing until it is sized, so reading it first throws.
    ''' </summary>
    Private vPartCounts() As Integer
    Dim vSec As New securecode.clsSecure
    Private vQuRandom As String 'Random Question No.
    ''' <summary>
    ''' This array also starts as Nothing.
    ''' </summary>
    Private vRandList() As Integer
    Private vPartSecCode As String
    Private vExamSecCode As String
    Private vExamStyle As String
    Private vPrevTarget As Integer
    Private clsWebTag As clsWebTag = New clsWebTag()
    Private vListSect As ListBox = New ListBox()
    Private vAnsCheckBool As Boolean
    Private vmStyle As Integer
    Private vmStyle2 As Integer
    Private vPartShow As String
    Private vSubMovie As Boolean
    Private vCompleteOn As Boolean

#End Region

    ''' <summary>
    ''' InitializeComponent must run first so the WithEvents fields are set before any other code
    ''' uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
