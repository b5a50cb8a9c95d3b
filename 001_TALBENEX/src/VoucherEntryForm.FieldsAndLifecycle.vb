' Holds the state of a voucher entry form and its save-and-close, account-code registration,
' property-view and close actions. Save-and-close copies the form into m_전표 through getDialogItems
' and then checks required fields in a fixed order. At the first failure it shows a message,
' focuses the matching control and stops. Otherwise it adds the voucher when 전표번호 is 0 or updates
' it, and closes the form only on success. Account registration reloads the shared account list
' and both account combos, and the property view copies m_전표 into Dialog2101.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms

Partial Public Class VoucherEntryForm
    Inherits System.Windows.Forms.Form

    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False
    Public m_str작업종류 As String = ""
    Private m_사용권한 As New cls사용권한("")
    Private m_bDoEvents As Boolean = False
    Private m_전표 As New cls전표("")
    Private m_이전전표 As New cls전표("")
    Private m_계정원장 As New cls계정원장("")
    Private m_계좌내역 As New cls은행계좌내역("")
    Private m_카드내역 As New cls카드내역("")
    Private m_어음대장 As New 어음관련.cls어음대장()
    Private m_신용카드 As New cls신용카드("")
    Private m_은행계좌 As New cls은행계좌("")
    Private m_거래처 As New cls거래처마스터("")
    Private m_str고객담당자 As String = ""
    Private m_b전표저장됨 As Boolean = False
    Private m_bClosing As Boolean = False
    Private bFirstTime As Boolean = True

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Managed components are released only when disposing is True, and the base form is always
    ''' disposed afterwards.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub process저장후닫기()
        ' 기 능: 전표를 데이타베이스에 저장 후 종료
        ' 인 수: 없음
        ' 특 기: 없음
        '-----------------------------------------------------------------------------------------------

        Dim bResult As Boolean                          ' 전표추가/갱신 결과 저장

        ' Returns at once while the save button is disabled, so every path into this routine
        ' follows the button's enabled state.
        If btn저장후닫기.Enabled = False Then Exit Sub

        bResult = False

        '폼의 데이타를 전표 개체에 복사
        getDialogItems()

        ' 거래처코드가 입력되었는가?
        If m_전표.거래처코드 = "" Then
            ' Each check below sees only values already copied by getDialogItems, so the order of
            ' these checks decides which control gets focus when several fields are empty.
            MsgBox("거래처코드가 입력되지 않았습니다.", MsgBoxStyle.Information)
            cb거래처코드.Focus()
            Exit Sub
        End If

        ' 계정코드가 입력되었는가?
        If m_전표.계정코드 = "" Then
            MsgBox("계정코드가 입력되지 않았습니다.", MsgBoxStyle.Information)
            cb계정코드.Focus()
            Exit Sub
        End If

        ' 금액이 입력되었는가?
        If m_전표.합계금액 = 0 Then
            MsgBox("금액이 입력되지 않았습니다.", MsgBoxStyle.Information)
            ed합계금액.Focus()
            Exit Sub
        End If

        ' 대체계정 금액이 입력되었으면 대체계정을 지정하였어야 한다
        If m_전표.상대계정금액 <> 0 And m_전표.상대계정코드 = "" Then
            ' For example, 상대계정금액 5000 with an empty 상대계정코드 stops here.
            MsgBox("대체계정을 지정하지 않았습니다.", MsgBoxStyle.Information)
            cb상대계정코드.Focus()
            Exit Sub
        End If

        ' 카드금액이 입력되었으면 신용카드를 지정하여야 한다
        If m_전표.카드금액 <> 0 And m_전표.카드번호 = "" Then
            MsgBox("신용카드를 선택하지 않았습니다.", MsgBoxStyle.Information)
            cb카드번호.Focus()
            Exit Sub
        End If

        ' 카드입금인 경우 카드입금액을 계산하였어야 한다.
        If m_전표.카드거래종류 = cls카드거래종류.입출금 And m_전표.카드번호 <> "" AndAlso _
            (m_전표.카드수수료율 <> 0 And m_전표.카드수수료 = 0) Then
            ' Reached only for an 입출금 card transaction with a card chosen, a nonzero fee rate and
            ' a fee still at 0. For example, a rate of 3 with a fee of 0 means the fee calculation
            ' has not been run yet.
            MsgBox("<수수료>버튼을 클릭하여 카드입금액 및 수수료를 계산하십시오.", MsgBoxStyle.Information)
            btn카드수수료계산.Focus()
            Exit Sub
        End If

        ' 은행금액이 입력되었으면 은행계좌를 지정하여야 한다
        If m_전표.은행금액 <> 0 And m_전표.계좌번호 = "" Then
            MsgBox("은행계좌를 선택하지 않았습니다.", MsgBoxStyle.Information)
            cb계좌번호.Focus()
            Exit Sub
        End If

        ' A 전표번호 of 0 marks a voucher not yet stored, so it is added; any other number updates the
        ' existing record.
        If m_전표.전표번호 = 0 Then
            ' 전표를 추가
            bResult = process전표추가()

        Else
            ' 전표를 갱신
            bResult = process전표갱신()
        End If

        ' When adding or updating returns False, the form stays open and keeps the entered data.
        If bResult Then
            Me.Close()
            Exit Sub
        End If

    End Sub

    Private Sub process계정코드등록()
        ' 기 능: 계정코드를 신규로 등록하거나 수정
        '-----------------------------------------------------------------------------------------------
        Dim oDlg As AccountSubjectForm

        Try
            oDlg = New AccountSubjectForm()

            oDlg.ShowDialog()

            ' The shared list is emptied before it is loaded again, so entries changed in the
            ' dialog are not appended to stale ones.
            g_작업환경.str계정리스트.Clear()
            cls계정과목.load계정과목2(g_작업환경.str계정리스트)

            '계정코드 리스트를 재설정한다.
            g_작업환경.load계정과목(Me.cb계정코드)
            ' Both combos are refilled, so the main and contra account choices show the same
            ' updated list.
            g_작업환경.load계정과목(Me.cb상대계정코드)

        Catch Excep As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", Excep, 0)
        End Try
        ' Disposal comes after the Try block, so it also runs when an error occurs; the Nothing
        ' check covers a constructor that failed.
        If oDlg IsNot Nothing Then oDlg.Dispose()
    End Sub

    Private Sub process속성조회()
        ' 기 능: 전표의 속성을 조회
        '-----------------------------------------------------------------------------------------------

        Try

            ' When the dialog cannot be prepared, nothing is copied or shown.
            If EnsureDialog2101() = False Then Exit Sub

            With m_전표
                Dialog2101.m_거래일자 = .거래일자
                Dialog2101.m_전표번호 = .전표번호
                Dialog2101.m_전표종류 = .전표종류

                Dialog2101.m_거래처명 = .거래처명

                Dialog2101.m_거래처코드 = .거래처코드


                Dialog2101.m_등록일자 = .등록일자
                Dialog2101.m_등록자 = .등록자
                Dialog2101.m_수정일자 = .최종수정일자
                Dialog2101.m_수정자 = .최종수정자

                Dialog2101.m_이전거래일자 = .이전거래일자
                Dialog2101.m_이전전표번호 = .이전전표번호
                Dialog2101.m_이전전표종류 = .이전전표종류

                Dialog2101.m_관련일자 = .관련일자
                Dialog2101.m_관련전표번호 = .관련전표번호
                Dialog2101.m_관련전표종류 = .관련전표종류

                Dialog2101.m_폐기여부 = .폐기여부
                Dialog2101.m_폐기일자 = .폐기일자
                Dialog2101.m_폐기자 = .폐기자

                Dialog2101.m_비고 = .비고
                Dialog2101.m_적요 = .적요

                ' The dialog is shown only if it is hidden, so repeated calls reuse the same
                ' window.
                If Dialog2101.Visible = False Then
                    Dialog2101.Show()
                End If

                ' Called after every field is assigned, so the display shows the current voucher's
                ' values.
                Dialog2101.속성표시()
            End With
        Catch Excep As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", Excep, 0)
        End Try

    End Sub

    Private Sub process닫기()
        ' 기 능: 폼을 종료
        '-----------------------------------------------------------------------------------------------
        Try
            ' Closing runs the form's closing events, so errors raised there are reported through
            ' disErrMsg.
            Me.Close()
        Catch Excep As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", Excep, 0)
        End Try
    End Sub
End Class
