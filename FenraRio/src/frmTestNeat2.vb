' A Windows Forms designer partial class for a question and exam playback form. It declares the
' controls: sixteen question buttons, two Windows Media Player ActiveX controls, a preview picture
' box and timer labels. It also declares the form's working state: DataViews, part and question
' counters, timing values, random-order and per-part count arrays, helper objects, and NAudio
' recording objects. The state has no initializers beyond the objects created with New.
Imports NAudio
Imports NAudio.Wave
Imports NAudio.SoundFont
Imports System.Xml.XPath
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTestNeat2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The control fields below have no initializer, so they stay Nothing until InitializeComponent
    ''' assigns them; it runs before anything else in the constructor.
    ''' </summary>
    Public Sub New()
        'Windows Form 디자이너에 필요합니다.
        InitializeComponent()
    End Sub

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose (disposing True). The Nothing check
        ' covers a form whose designer never created a components container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both the explicit and finalizer paths, so the form's own resources
        ' are always released.
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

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
    Friend WithEvents wmpQuView As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents PreviewFrame As System.Windows.Forms.PictureBox
    Friend WithEvents wmpExam As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents lblTimerB As System.Windows.Forms.Label
    Friend WithEvents lblTimerA As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label

    ''' <summary>
    ''' Each DataView is created with the form, so it is never Nothing, but it holds no table until
    ''' one is assigned.
    ''' </summary>
    Dim dgViewSe As New DataView
    Dim dgViewPa As New DataView
    Dim dgViewQu As New DataView

    '문제번호 기준으로
    Dim vNowPQ As Integer   '선택한 문제순서 번호

    Dim vPaN As Integer     '파트번호
    Dim vQuN As Integer     '문제번호
    Dim vQuNs As Integer    '내부순서
    Dim vQuAllN As Integer  '시험문제 순서
    Dim vExamCount As Integer  '시험문제수


    '<문제풀이 관련
    Dim vQuTimeA As Integer

    '<문제풀이 관련
    Dim vQuTimeB As Integer

    Dim vQuTimeAS As String
    Dim vQuTimeBS As String
    Dim vTicksA As Integer
    Dim vTicksB As Integer
    Dim vQuAn As String
    Dim vPartCount As Integer
    Dim vQuCount As Integer
    Dim vNextCount As Integer

    Dim vPartPlayN As Integer    '파트 재생번호
    Dim vExamPlayN As Integer    '시험 재생번호

    Dim vRecOn As Boolean       '녹음시간표시 1초단위 제어
    Dim vSec As New securecode.clsSecure
    Dim vQuRandom As String
    ''' <summary>
    ''' vRandList has no size, so it is Nothing until ReDim'd, and indexing it before then throws.
    ''' </summary>
    Dim vRandList() As Integer

    Dim vPartSecCode As String '파트 암호
    Dim vExamSecCode As String '시험 암호
    Dim vExamStyle As String  '출제 유형
    ''' <summary>
    ''' vPartCounts is likewise Nothing until sized.
    ''' </summary>
    Dim vPartCounts() As Integer '파트 문항 수
    Dim vPrevBool As Boolean

    Dim clsAudio As New clsAudios

    Dim clsWebTag As New clsWebTag

    ''' <summary>
    ''' These ListBoxes are created in code but not added to any Controls collection here, so they
    ''' are not shown.
    ''' </summary>
    Dim vListSect As New ListBox
    Dim vListPart As New ListBox
    Dim vListExam As New ListBox

    Dim vOldStepPa As Integer    'Part 진행스탭
    Dim vOldStepQu As Integer    '문제 진행스탭
    Dim vmStyle As Integer  '중앙영역스타일
    Dim vmStyle2 As Integer '중앙영역스타일 
    Dim vmStyleOld As Integer '이전중앙영역스타일
    Dim vPartShow As String  '호출한파트
    Dim vPartFreeMove As Boolean '파트자유이동
    Dim vPartTime As Long
    Dim vPartTicks As Integer
    Dim vPartStyle As String
    Dim vSubMovie As Boolean '서브무비표시
    Dim vRecwaveIn As WaveIn

    ''' <summary>
    ''' A WaveFileWriter finishes its WAV header lengths only when disposed, so vWriter must be
    ''' disposed when recording ends.
    ''' </summary>
    Dim vWriter As WaveFileWriter
    Dim vRecBool As Boolean

End Class
