' Saves an inter-branch voucher edited on this form and writes a mirrored copy into the
' counterpart branch's database; it also sets up the form, stores window settings and opens
' related screens. process저장후닫기 and process저장후계속 first close any open grid edit and pull the
' dialog into m_전표, then call process전표갱신 or process전표추가. process전표갱신 runs inside one
' DatabaseManager transaction: it rewrites the local voucher, then the counterpart voucher with
' client, warehouses and in/out type swapped. It repoints m_전표 and m_이전전표 at the other branch
' while it works and restores them from snapshots only after the commit. loadConfig and saveConfig
' use the same per-screen keys, so settings carry over between sessions.
Option Explicit On 

Partial Public Class InterBranchEntryForm

    Inherits System.Windows.Forms.Form

#Region " Windows Form 디자이너에서 생성한 코드 "

    ''' <summary>
    ''' Fields are set before InitializeComponent, so anything that runs while the controls are
    ''' being built already sees these defaults rather than Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' Grid header names by column index: 22 entries, the last five left empty.
        strFieldArray = New String() {"ID", "상품분류명", "상품제조사", "상품모델명", "상품코드", "상품명", "상품규격", "상품단위", "현재고", "이전단가", "수량", "단가", "손익금액", "공급가", "부가세", "합계금액", "비고", "", "", "", "", ""}
        m_str작업종류 = ""
        m_strCallerID = ""
        m_전표번호 = 0
        m_str전표종류 = ""
        m_str전표종류2 = ""
        m_str거래처코드 = ""
        m_str거래처명 = ""
        m_b스프레드초기화 = True
        m_b자동저장 = False
        ' With m_b전표번호고정 True, process전표갱신 backs up the previous voucher through delete전표3 instead
        ' of delete전표2.
        m_b전표번호고정 = True
        m_str운반비부담 = "1"
        m_d운반비 = 0
        m_str상품코드 = ""
        m_n창고번호 = 0
        m_bFinished = True
        m_bModified = False
        ' m_bCanceld starts True and the save routines here clear it only after a successful save,
        ' so closing without saving leaves it True.
        m_bCanceld = True
        m_사용권한 = New cls사용권한("")
        m_b오류발생 = False
        m_bDoEvents = False
        m_bIsFirstTime = True
        m_본사업장 = New cls사업장정보(ScreenId)
        m_타사업장 = New cls사업장정보(ScreenId)
        m_창고 = New cls창고정보(ScreenId)
        m_str고객담당자 = ""
        m_dlg단가 = New UnitPriceForm(ScreenId)
        m_b품목수정됨 = False
        m_b전표저장됨 = False
        m_bClosing = False
        m_strOldCellValue = ""
        m_bFirstIntoDialog단가 = True

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Designer components are released only on an explicit Dispose; the base form then releases
    ''' its own resources.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region


#Region " 상수 정의 "
    ''' <summary>
    ''' Returns True only when the whole two-sided rewrite commits. A failed write jumps to
    ''' ErrorExit with bResult False, and the open transaction is rolled back there. An exception is
    ''' rolled back in the Catch and also falls through to ErrorExit, where the failure log line is
    ''' added.
    ''' </summary>
    Private Function process전표갱신(Optional ByVal b명세서출력 As Boolean = False) As Boolean
        Dim bResult As Boolean = False
        Dim bBeganTrans As Boolean = False
        Dim str타사업장DB As String

        Dim funcLog As String
        Dim str상세작업종류 As String

        Dim nIndex창고번호 As Integer
        Dim str창고명 As String

        Dim 상품관련자료기록 As New cls자동분개


        'set time out value for escape screen saver
        g_작업환경.화면보호기_시작시간 = Date.Now

        Try
            If g_작업환경.b로그기록여부_전표작업 Then str상세작업종류 = "자료갱신"

            ' m_bDoEvents stays False for the whole save and is set back to True at ErrorExit on
            ' every path out of the Try.
            m_bDoEvents = False
            Call DatabaseManager.beginTrans()
            ' bBeganTrans tells both the Catch and ErrorExit whether a rollback is still owed; it
            ' is cleared right after the commit, so a committed run is not rolled back.
            bBeganTrans = True

            'DB명=DB소유자=""으로 설정하면 스프레드에서 자료가 현재 작업중인 DB에서만 입력, 변경, 삭제되게 된다.. 2001-08-03
            m_전표.DB명 = ""
            m_전표.DB소유자 = ""
            m_이전전표.DB명 = ""
            m_이전전표.DB소유자 = ""

            m_전표.이전_재고자산평가이익 = 0
            m_전표.이전_재고자산평가손실 = 0


            '작업이력 기록 2005-12-23
            If g_작업환경.b로그기록여부_전표작업 Then funcLog = "전표갱신작업[" & m_이전전표.전표종류명 & ", " & m_이전전표.거래일자.ToShortDateString() & ", " & m_이전전표.전표번호 & ", " & m_이전전표.거래처명 & "(" & m_이전전표.거래처코드 & ")]"

            If g_작업환경.b로그기록여부_전표작업 Then
                Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, funcLog & " 시작", str상세작업종류, "1", "", 0)
            End If
            '-------------------------------------------------------------------------

            '수정전 전표를 백업한다.
            If m_b전표번호고정 Then
                ' The old version is removed before the new one is inserted, inside the same
                ' transaction, so a later failure undoes the removal too.
                If Not m_이전전표.delete전표3(True) Then
                    bResult = False 'Transaction 실패시 DB에 자료가 추가될 수도 있으므로...2002-01-19
                    Throw New Exception("수정된 전표를 저장할 수 없습니다. 수정전전표 보관 오류")
                End If
            ElseIf Not m_이전전표.delete전표2(ScreenId, True, False) Then
                bResult = False 'Transaction 실패시 DB에 자료가 추가될 수도 있으므로...2002-01-19
                Throw New Exception("수정된 전표를 저장할 수 없습니다. 수정전전표 보관 오류")
            End If

            With m_전표
                '단일계좌용임. 전표번호를 지운다.
                If (g_작업환경.b단일계좌사용 And g_작업환경.b단일카드사용) AndAlso (Not m_b전표번호고정 Or Not m_전표.거래일자 = m_이전전표.거래일자) Then .전표번호 = 0
                .assign이전거래일자(m_이전전표)
                .최종수정일자 = Date.Now
                .최종수정자 = g_작업환경.작업자아이디
            End With

            ' Written as an insert (추가) because the previous version was just removed.
            If Not m_전표.write전표레코드(ScreenId, m_전표, DatabaseManager.cls기록종류.추가) Then GoTo ErrorExit

            '2003-01-06
            With 상품관련자료기록
                .DB명 = ""
                .DB소유자 = ""
            End With

            ' The counterpart write below passes the same grid and column arguments, so both sides
            ' record identical item lines.
            If Not 상품관련자료기록.상품관련자료기록(ScreenId, m_전표, spread매입매출장, _
                                         4, 8, _
                                         10, 11, _
                                         13, _
                                         14, 15, 16, _
                                         9, 17, 18, 19, True) Then GoTo ErrorExit
            If Not 상품관련자료기록.전표관련자료기록(ScreenId, m_전표, True) Then GoTo ErrorExit
            If Not 상품관련자료기록.거래처관련자료기록(ScreenId, m_전표) Then GoTo ErrorExit

            If g_작업환경.b로그기록여부_전표작업 Then
                funcLog = "전표갱신작업[" & m_전표.전표종류명 & ", " & m_전표.거래일자.ToShortDateString() & ", " & m_이전전표.전표번호 & " to " & m_전표.전표번호 & ", " & m_전표.거래처명 & "(" & m_전표.거래처코드 & ")]"
                Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, funcLog & " 완료.", str상세작업종류, "1", "", 0)
            End If
            '-------------------------------------------------------------------------

            Dim o전표 As cls전표 = New cls전표("")
            Dim o이전전표 As cls전표 = New cls전표("")
            Call m_전표.copyTo(o전표)
            Call m_이전전표.copyTo(o이전전표)

            '2. 이전 전표 입력
            m_타사업장.사업장코드 = m_이전전표.거래처코드
            ' The counterpart branch code is the client code with every "$" removed, e.g. "$0001$"
            ' becomes "0001", which matches the wrapped form written into 거래처코드 further down.
            m_타사업장.사업장코드 = m_타사업장.사업장코드.Replace("$", "")
            m_타사업장.read레코드(m_타사업장.사업장코드)

            ' str타사업장DB becomes "DB." or "DB.owner." (DB "A" with owner "B" gives "A.B.") and is
            ' used only in the log records; an empty DB명 leaves the earlier value in place.
            If m_타사업장.DB명 <> "" Then
                str타사업장DB = m_타사업장.DB명
                If m_타사업장.DB소유자명 <> "" Then
                    str타사업장DB = str타사업장DB & "." & m_타사업장.DB소유자명
                End If
                str타사업장DB = str타사업장DB & "."
            End If

            'DB순회점포에서 거래전표번호로 검색.. 2003-02-02
            m_이전전표.DB명 = m_타사업장.DB명
            m_이전전표.DB소유자 = m_타사업장.DB소유자명
            ' The counterpart copy is looked up by its own number, stored in 타사업장전표번호, not by the
            ' local number.
            m_이전전표.전표번호 = m_이전전표.타사업장전표번호
            ' A missing counterpart voucher aborts the whole update, and the local rewrite is
            ' rolled back with it.
            If Not m_이전전표.read레코드() Then GoTo ErrorExit

            If m_b전표번호고정 Then
                If Not m_이전전표.delete전표3(True) Then
                    bResult = False 'Transaction 실패시 DB에 자료가 추가될 수도 있으므로...2002-01-19
                    Throw New Exception("수정된 전표를 저장할 수 없습니다. 수정전전표 보관 오류")
                End If
            ElseIf Not m_이전전표.delete전표2(ScreenId, True, False) Then
                bResult = False 'Transaction 실패시 DB에 자료가 추가될 수도 있으므로...2002-01-19
                Throw New Exception("수정된 전표를 저장할 수 없습니다. 수정전전표 보관 오류")
            End If

            ' The branch is resolved again from the edited voucher because the client may have
            ' changed, so the new copy can go to a different branch than the one it was just
            ' removed from.
            m_타사업장.사업장코드 = m_전표.거래처코드
            m_타사업장.사업장코드 = m_타사업장.사업장코드.Replace("$", "")
            m_타사업장.read레코드(m_타사업장.사업장코드)

            If m_타사업장.DB명 <> "" Then
                str타사업장DB = m_타사업장.DB명
                If m_타사업장.DB소유자명 <> "" Then
                    str타사업장DB = str타사업장DB & "." & m_타사업장.DB소유자명
                End If
                str타사업장DB = str타사업장DB & "."
            End If

            'DB순회점포에서 거래전표번호로 검색.. 2003-02-02
            m_전표.DB명 = m_타사업장.DB명
            m_전표.DB소유자 = m_타사업장.DB소유자명
            m_전표.전표번호 = m_전표.타사업장전표번호

            '넘기는 전표 특성상 거래처코드와 명은 바꿔준다.
            m_전표.거래처코드 = "$" & m_본사업장.사업장코드 & "$"
            m_전표.거래처명 = m_본사업장.사업장명

            ' Warehouses 1 and 2 are swapped through temporaries, so the receiving side sees its
            ' own warehouse as the primary one.
            nIndex창고번호 = m_전표.창고번호
            str창고명 = m_전표.창고명

            m_전표.창고번호 = m_전표.창고번호2
            m_전표.창고명 = m_전표.창고명2

            m_전표.창고번호2 = nIndex창고번호
            m_전표.창고명2 = str창고명


            ' Incoming and outgoing types are mirrored; other voucher types pass through
            ' unchanged. autoMake적요 then rebuilds the summary for the mirrored voucher.
            Select Case m_전표.전표종류
                Case cls전표종류.사업장입고
                    m_전표.전표종류 = cls전표종류.사업장출고
                Case cls전표종류.사업장출고
                    m_전표.전표종류 = cls전표종류.사업장입고
            End Select
            Call autoMake적요(False, True)

            m_전표.이전_재고자산평가이익 = 0
            m_전표.이전_재고자산평가손실 = 0


            '작업이력 기록 2005-12-23
            If g_작업환경.b로그기록여부_전표작업 Then funcLog = "전표갱신작업[" & m_이전전표.전표종류명 & ", " & m_이전전표.거래일자.ToShortDateString() & ", " & m_이전전표.전표번호 & ", " & m_이전전표.거래처명 & "(" & m_이전전표.거래처코드 & ")]"

            If g_작업환경.b로그기록여부_전표작업 Then
                Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, funcLog & " 시작", str상세작업종류, "1", str타사업장DB, 0)
            End If
            '-------------------------------------------------------------------------

            Dim cls전표2 As cls전표 = m_전표
            '단일계좌용임. 전표번호를 지운다.
            If (g_작업환경.b단일계좌사용 And g_작업환경.b단일카드사용) AndAlso Not m_b전표번호고정 Then cls전표2.전표번호 = 0
            cls전표2.assign이전거래일자(m_이전전표)
            cls전표2.최종수정일자 = Date.Now
            cls전표2.최종수정자 = g_작업환경.작업자아이디
            cls전표2 = Nothing

            If Not m_전표.write전표레코드(ScreenId, m_전표, DatabaseManager.cls기록종류.추가) Then GoTo ErrorExit

            '2003-01-02
            With 상품관련자료기록
                ' Item, voucher and client records now go to the counterpart database instead of
                ' the local one.
                .DB명 = m_타사업장.DB명
                .DB소유자 = m_타사업장.DB소유자명
            End With

            If Not 상품관련자료기록.상품관련자료기록(ScreenId, m_전표, spread매입매출장, _
                                         4, 8, _
                                         10, 11, _
                                         13, _
                                         14, 15, 16, _
                                         9, 17, 18, 19, True) Then GoTo ErrorExit
            '2002-12-23
            If Not 상품관련자료기록.전표관련자료기록(ScreenId, m_전표, True) Then GoTo ErrorExit
            If Not 상품관련자료기록.거래처관련자료기록(ScreenId, m_전표) Then GoTo ErrorExit

            If g_작업환경.b로그기록여부_전표작업 Then
                funcLog = "전표갱신작업[" & m_전표.전표종류명 & ", " & m_전표.거래일자.ToShortDateString() & ", " & m_이전전표.전표번호 & " to " & m_전표.전표번호 & ", " & m_전표.거래처명 & "(" & m_전표.거래처코드 & ")]"
                Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, funcLog & " 완료.", str상세작업종류, "1", str타사업장DB, 0)
            End If
            '-------------------------------------------------------------------------



            bResult = DatabaseManager.commitTrans()
            If Not bResult Then GoTo ErrorExit
            bBeganTrans = False



            m_b전표저장됨 = True
            m_b품목수정됨 = False


            ' Restores the local voucher, so the number box, printout, list row and dialog show
            ' this branch's view and not the mirrored copy.
            Call o전표.copyTo(m_전표)
            Call o이전전표.copyTo(m_이전전표)


            If b명세서출력 Then
                ed전표번호.Text = CStr(m_전표.전표번호)
                Call process명세서(g_작업환경.거래명세서_프린터명)
            End If

            m_bModified = True

            ' Refreshes the current list row and the dialog from the restored voucher.
            Call updateCurrentRowSpread전표리스트(m_전표)
            Call setDialogItems()
            m_bFinished = True

        Catch oExcept As Exception
            If bBeganTrans Then Call DatabaseManager.rollbackTrans()
            bBeganTrans = False
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", oExcept, 0)
        End Try

ErrorExit:
        ' Also reached after success; bBeganTrans is already False then, so nothing is rolled
        ' back.
        If bBeganTrans AndAlso Not bResult Then Call DatabaseManager.rollbackTrans()
        m_bDoEvents = True

        '작업이력 기록 2005-12-23
        If g_작업환경.b로그기록여부_전표작업 AndAlso Not bResult Then
            ' The failure suffix goes onto whichever log text was built last, which names the
            ' stage that was in progress.
            funcLog = funcLog & " 실패."
            Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, funcLog, str상세작업종류, "1", str타사업장DB, 0)
        End If
        '-------------------------------------------------------------------------

        Return (bResult)
    End Function

    '④4226.7710	저장후계속		클릭 시에 현재 입력된 자료를 저장하고 추가입력 작업을 연속하여 수행한다.레이블
    Private Sub process저장후계속(Optional ByVal b명세서출력 As Boolean = False)
        Dim bResult As Boolean = True
        Dim oSheet As FarPoint.Win.Spread.SheetView


        ' Returning while the button is disabled keeps any other caller from saving past the
        ' button state.
        If btn저장후계속.Enabled = False Then Exit Sub


        '입력중인 셀 설정을 해제
        oSheet = spread매입매출장.ActiveSheet
        ' Ends cell editing first, so a value still being typed reaches the grid before
        ' getDialogItems and the save read it.
        Call processEditModeOff(oSheet.ActiveRowIndex, oSheet.ActiveColumnIndex, False)
        oSheet = Nothing

        Call getDialogItems()

        If m_전표.거래처코드 = "" Then
            MsgBox("거래처코드가 입력되지 않았습니다", 64)
            cb거래처코드.Focus()
            Exit Sub
        End If

        ' Always saves as a new voucher, whatever 전표번호 holds.
        bResult = process전표추가(b명세서출력)

        If bResult Then
            m_bCanceld = False
        End If
    End Sub

    ''' <summary>
    ''' Chooses add or update by whether the voucher has a number yet (0 means never saved). It
    ''' closes only on success, so a failed save keeps the user's input on screen.
    ''' </summary>
    Private Sub process저장후닫기(Optional ByVal b명세서출력 As Boolean = False)
        Dim bResult As Boolean = True
        Dim oSheet As FarPoint.Win.Spread.SheetView

        If btn저장후닫기.Enabled = False Then Exit Sub

        '입력중인 셀 설정을 해제
        oSheet = spread매입매출장.ActiveSheet
        processEditModeOff(oSheet.ActiveRowIndex, oSheet.ActiveColumnIndex, False)
        oSheet = Nothing

        getDialogItems()

        If m_전표.거래처코드 = "" Then
            MsgBox("거래처가 지정되지 않았습니다", 64)
            cb거래처코드.Focus()
            Exit Sub
        End If

        If m_전표.전표번호 = 0 Then
            bResult = process전표추가(b명세서출력)
        Else
            bResult = process전표갱신(b명세서출력)
        End If

        If bResult Then
            m_bCanceld = False
            ' m_거래일자 keeps the saved trade date after the form has closed.
            m_거래일자 = m_전표.거래일자
            Me.Close()
            Exit Sub
        End If
    End Sub

#End Region


#Region "각종 폼 실행"
    Private Sub process품목정보()
        Dim frm As New ProductMasterForm

        ' Show opens the item screen modeless, so this form stays usable.
        frm.Show()
    End Sub

    Private Sub process재고장()
        Dim oForm As ProductStockLedgerForm

        oForm = New ProductStockLedgerForm
        ' The warehouse number is field 1 of the warehouse combo text as returned by
        ' getSplitValue; the client screen below uses field 0 of the client combo.
        oForm.m_n창고번호 = cls공통.getSplitValue(cb창고번호.Text, 1)
        oForm.Show()
    End Sub

    Private Sub processAS재고장()
        Dim oForm As ProductAsSummaryForm

        oForm = New ProductAsSummaryForm
        oForm.m_n창고번호 = cls공통.getSplitValue(cb창고번호.Text, 1)
        oForm.Show()
    End Sub


    Private Sub process거래처정보()
        Dim oForm As ClientMasterForm

        oForm = New ClientMasterForm
        oForm.m_str거래처명 = cls공통.getSplitValue(cb거래처코드.Text, 0)
        oForm.Show()
    End Sub

    Private Sub process외상잔액()
        Dim oForm As BalanceReceivableForm

        oForm = New BalanceReceivableForm
        oForm.Show()
    End Sub


    Private Sub process계산서발행내역()
        Dim oForm As ElectronicDocumentForm

        oForm = New ElectronicDocumentForm
        oForm.Show()
    End Sub

    Private Sub process은행계좌()
        Dim oForm As BankBalanceForm
        oForm = New BankBalanceForm
        ' ShowDialog blocks this form until the bank screen closes, unlike the Show calls above.
        oForm.ShowDialog()
    End Sub

    Private Sub process현금출납장()
        Dim oForm As DialogForm3010

        oForm = New DialogForm3010(False)
        oForm.ShowDialog()
    End Sub

    Private Sub process신용카드()
        Dim oForm As CardBalanceForm

        oForm = New CardBalanceForm
        oForm.ShowDialog()
    End Sub

    Private Sub process카드미수금()
        Dim oForm As CardReceiptBatchForm

        oForm = New CardReceiptBatchForm
        oForm.ShowDialog()
    End Sub

    Private Sub process닫기()
        Try
            ' Close raises the form's closing events, so an error thrown there is reported instead
            ' of propagating.
            Me.Close()
        Catch oExcept As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", oExcept, 0)
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' Every setting is read under this screen's id. The check boxes are only switched on here, so
    ''' an absent key leaves the designer default; tooltips are the exception, starting checked and
    ''' turned off only by a stored "false". Values are lowercased, so a stored "True" matches.
    ''' </summary>
    Private Sub loadConfig()
        Dim str툴팁표시여부 As String
        Dim n너비 As Integer
        Dim n높이 As Integer
        Dim str분류명표시여부 As String
        Dim str제조사표시여부 As String
        Dim str모델명표시여부 As String
        Dim str품번표시여부 As String
        Dim str규격표시여부 As String
        Dim str단위표시여부 As String
        Dim str바코드사용 As String
        Dim str단가열에서다음행으로이동 As String

        chk툴팁표시.Checked = True
        str툴팁표시여부 = cls공통.checknull(cls환경설정.getConfigString폴더별("툴팁표시여부", cls공통.getScrId(Me.ScreenId)), "S").ToLower()
        If str툴팁표시여부 = "false" Then chk툴팁표시.Checked = False

        n너비 = cls공통.checknull(cls환경설정.getConfigString폴더별("Width", cls공통.getScrId(Me.ScreenId)), "N")
        n높이 = cls공통.checknull(cls환경설정.getConfigString폴더별("Height", cls공통.getScrId(Me.ScreenId)), "N")

        ' The size is applied only when both stored values are nonzero, and then capped: 1280×900
        ' becomes 1024×768, while 800×0 leaves the designer size.
        If n너비 <> 0 And n높이 <> 0 Then
            If n너비 > 1024 Then n너비 = 1024
            If n높이 > 768 Then n높이 = 768

            Me.Width = n너비
            Me.Height = n높이
        End If

        str분류명표시여부 = Trim(cls환경설정.getConfigString폴더별("분류명표시", cls공통.getScrId(Me.ScreenId))).ToLower()
        If str분류명표시여부 = "true" Then chk분류명.Checked = True
        str제조사표시여부 = Trim(cls환경설정.getConfigString폴더별("제조사표시", cls공통.getScrId(Me.ScreenId))).ToLower()
        If str제조사표시여부 = "true" Then chk제조사.Checked = True
        str모델명표시여부 = Trim(cls환경설정.getConfigString폴더별("모델명표시", cls공통.getScrId(Me.ScreenId))).ToLower()
        If str모델명표시여부 = "true" Then chk모델명.Checked = True
        str품번표시여부 = Trim(cls환경설정.getConfigString폴더별("품번표시", cls공통.getScrId(Me.ScreenId))).ToLower()
        If str품번표시여부 = "true" Then chk품번.Checked = True
        str규격표시여부 = Trim(cls환경설정.getConfigString폴더별("규격표시", cls공통.getScrId(Me.ScreenId))).ToLower()
        If str규격표시여부 = "true" Then chk규격.Checked = True
        str단위표시여부 = Trim(cls환경설정.getConfigString폴더별("단위표시", cls공통.getScrId(Me.ScreenId))).ToLower()
        If str단위표시여부 = "true" Then chk단위.Checked = True
        str바코드사용 = Trim(cls환경설정.getConfigString폴더별("바코드사용", cls공통.getScrId(Me.ScreenId))).ToLower()
        If str바코드사용 = "true" Then chk바코드사용.Checked = True
        str단가열에서다음행으로이동 = Trim(cls환경설정.getConfigString폴더별("단가열에서다음행으로이동", cls공통.getScrId(Me.ScreenId))).ToLower()
        If str단가열에서다음행으로이동 = "true" Then chk단가열에서다음행으로이동.Checked = True

    End Sub


    ''' <summary>
    ''' Writes the keys loadConfig reads, under the same screen id, so the next load restores these
    ''' states; the size is saved uncapped and capped on load.
    ''' </summary>
    Private Sub saveConfig()
        Call cls환경설정.setConfigString폴더별("툴팁표시여부", chk툴팁표시.Checked, cls공통.getScrId(Me.ScreenId))
        Call cls환경설정.setConfigString폴더별("Width", Me.Width, cls공통.getScrId(Me.ScreenId))
        Call cls환경설정.setConfigString폴더별("Height", Me.Height, cls공통.getScrId(Me.ScreenId))
        Call cls환경설정.setConfigString폴더별("분류명표시", chk분류명.Checked, cls공통.getScrId(Me.ScreenId))
        Call cls환경설정.setConfigString폴더별("제조사표시", chk제조사.Checked, cls공통.getScrId(Me.ScreenId))
        Call cls환경설정.setConfigString폴더별("모델명표시", chk모델명.Checked, cls공통.getScrId(Me.ScreenId))
        Call cls환경설정.setConfigString폴더별("품번표시", chk품번.Checked, cls공통.getScrId(Me.ScreenId))
        Call cls환경설정.setConfigString폴더별("규격표시", chk규격.Checked, cls공통.getScrId(Me.ScreenId))
        Call cls환경설정.setConfigString폴더별("단위표시", chk단위.Checked, cls공통.getScrId(Me.ScreenId))
        Call cls환경설정.setConfigString폴더별("바코드사용", chk바코드사용.Checked, cls공통.getScrId(Me.ScreenId))
        Call cls환경설정.setConfigString폴더별("단가열에서다음행으로이동", chk단가열에서다음행으로이동.Checked, cls공통.getScrId(Me.ScreenId))
    End Sub

    ''' <summary>
    ''' Returns True when any compared header field of the edited voucher differs from the previous
    ''' copy; grid rows are not examined here.
    ''' </summary>
    Private Function check수정된자료() As Boolean
        Dim bResult As Boolean = False

        getDialogItems()

        ' For a new voucher the previous copy takes the date and type from the edited one, so
        ' those two fields never count as changes.
        If m_str작업종류 = DatabaseManager.cls작업종류.추가 Then
            With m_이전전표
                .거래일자 = m_전표.거래일자
                .전표종류 = m_전표.전표종류
            End With
        End If

        '수정된 데이타에 다른 데이타가 있으면 거기에 해당하는 부분을 추가해 주십시요... 2001-07-09
        If (m_이전전표.거래일자 = m_전표.거래일자) = False Or (m_이전전표.전표종류 = m_전표.전표종류) = False _
            Or (m_이전전표.거래처코드 = m_전표.거래처코드) = False _
            Or (m_이전전표.공급가액 = m_전표.공급가액) = False Or (m_이전전표.부가세 = m_전표.부가세) = False Or (m_이전전표.합계금액 = m_전표.합계금액) = False _
            Or (m_이전전표.운반비 = m_전표.운반비) = False _
            Or (m_이전전표.외상금액 = m_전표.외상금액) = False Or (m_이전전표.현금금액 = m_전표.현금금액) = False _
            Or (m_이전전표.은행금액 = m_전표.은행금액) = False Or (m_이전전표.계좌번호 = m_전표.계좌번호) = False Or (m_이전전표.카드금액 = m_전표.카드금액) = False _
            Or (m_이전전표.카드구분 = m_전표.카드구분) = False Or (m_이전전표.카드번호 = m_전표.카드번호) = False _
            Or (m_이전전표.어음금액 = m_전표.어음금액) = False Or (m_이전전표.어음번호 = m_전표.어음번호) = False _
            Or (m_이전전표.적요 = m_전표.적요) = False Or (m_이전전표.비고 = m_전표.비고) = False _
            Or (m_이전전표.내부전달사항 = m_전표.내부전달사항) = False _
            Then
            bResult = True
        End If

        ' An empty summary reports no change only when no client is set, since such a voucher cannot be saved.
        If m_전표.적요 = "" AndAlso m_전표.거래처코드 = "" Then
            bResult = False
        End If

        Return (bResult)
    End Function

End Class
