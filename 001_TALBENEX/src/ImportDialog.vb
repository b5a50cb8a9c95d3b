Option Strict Off
Option Explicit On

''' <summary>
''' The options of a shop's sales-file import (매출자료 가져오기): the Excel file and how its orders
''' become sales lines. The calling sales screen reads the m_ fields back when m_bSelected is True
''' and imports the file itself. The open-market options (used points, coupons, e-money, other
''' discounts, a fixed sales date) show only for an open market (m_str오픈마켓번호).
''' </summary>
Partial Public Class ImportDialog
    Inherits System.Windows.Forms.Form

    Public Const SCR_ID As String = "매출자료 가져오기"

    Public m_bSelected As Boolean = False
    Public m_strFilter As String = ""
    Public m_strExcelFile As String = ""
    Public m_str오픈마켓번호 As String = ""
    Public m_b기존자료갱신 As Boolean = False
    Public m_b부가세포함단가 As Boolean = False
    Public m_b운반비추가 As Boolean = False
    Public m_d운반비단가 As Double = 0
    Public m_b사용적립금추가 As Boolean = True
    Public m_b사용이머니추가 As Boolean = True
    Public m_b사용쿠폰추가 As Boolean = True
    Public m_b기타할인금추가 As Boolean = True
    Public m_b매출일자사용 As Boolean = False
    Public m_dt매출일자 As Date

    Private m_bDoEvents As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub initForms()
        cls공통.set윈도우제목(Me, SCR_ID)
        Me.BackColor = g_작업환경.윈도우_배경색상
        ed파일.Text = m_strExcelFile
        chk기존자료갱신.Checked = m_b기존자료갱신
        chk부가세포함단가.Checked = g_작업환경.b부가세포함단가
        chk운반비추가.Checked = m_b운반비추가
        ed운반비단가.Text = cls작업환경.format_internal_price(m_d운반비단가)
        chk사용적립금추가.Checked = m_b사용적립금추가
        chk사용이머니추가.Checked = m_b사용이머니추가
        chk사용쿠폰추가.Checked = m_b사용쿠폰추가
        chk기타할인금추가.Checked = m_b기타할인금추가
        chk매출일자사용.Checked = m_b매출일자사용
        dt매출일자.Value = IIf(m_dt매출일자.Year = 1, g_작업환경.작업일자, m_dt매출일자)
        pnl오픈마켓.Visible = m_str오픈마켓번호 <> ""
    End Sub

    Private Sub process파일선택()
        With OpenFileDialog1
            .Filter = m_strFilter
            .FileName = ed파일.Text
            If .ShowDialog() = DialogResult.OK Then ed파일.Text = .FileName
        End With
    End Sub

    Private Sub process실행()
        If Trim(ed파일.Text) = "" Then
            MsgBox("가져올 파일을 선택하십시오.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        m_strExcelFile = Trim(ed파일.Text)
        m_b기존자료갱신 = chk기존자료갱신.Checked
        m_b부가세포함단가 = chk부가세포함단가.Checked
        m_b운반비추가 = chk운반비추가.Checked
        m_d운반비단가 = CDbl(cls공통.checknull(ed운반비단가.Text, "D"))
        m_b사용적립금추가 = chk사용적립금추가.Checked
        m_b사용이머니추가 = chk사용이머니추가.Checked
        m_b사용쿠폰추가 = chk사용쿠폰추가.Checked
        m_b기타할인금추가 = chk기타할인금추가.Checked
        m_b매출일자사용 = chk매출일자사용.Checked
        m_dt매출일자 = dt매출일자.Value.Date
        ' The caller reads the fields only when this is True.
        m_bSelected = True
        Me.Close()
    End Sub

    Private Sub process취소()
        m_bSelected = False
        Me.Close()
    End Sub

    Private Sub ImportDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            initForms()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        m_bDoEvents = True
    End Sub

    Private Sub btn파일선택_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn파일선택.Click
        If m_bDoEvents Then process파일선택()
    End Sub

    Private Sub btn실행_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn실행.Click
        If m_bDoEvents Then process실행()
    End Sub

    Private Sub btn취소_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn취소.Click
        If m_bDoEvents Then process취소()
    End Sub
End Class
