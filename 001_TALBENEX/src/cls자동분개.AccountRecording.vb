' Turns one saved slip (cls전표) or transfer slip (cls대체전표) into ledger-side records: account-ledger
' entries, daily account totals, card history, the note register, and header fields for a
' customer-ledger row. 계정원장기록 sets the header fields of one cls계정원장 object and then, by slip type,
' hands it ByRef to a 분개_ routine. That routine overwrites the amount and account fields before
' each write, so fields it does not set carry over from the previous write. Card and note records
' are either built here or copied from temporary records, which are then deleted, and any write
' that returns False stops the method at once.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Partial Public Class cls자동분개
	
#Region "기존코드"
	''' <summary>
	''' Journal for an AS replacement. It moves 매출원가 out of 상품 into 재고재산감모손실, writes the freight
	''' entries chosen by 운반비부담, then debits each nonzero payment amount. If a write fails it
	''' returns False at once, and the records written before it are not undone here.
	''' </summary>
	Private Function 분개_AS교체(ByRef 전표 As cls전표, ByRef m_계정원장 As cls계정원장) As Boolean
		' Nothing below sets b1 again, so the result is True unless a write fails.
		Dim b1 As Boolean = True '1) 기본리턴값 : True 
		Dim m_차변금액 As Double = 0
		Dim m_대변금액 As Double = 0
		' - 상품                       대     상품대반출시            
		' - 재고재산감모손실           차
		' - 재고재산감모손실           대     반품완료 또는 고장확정시
		' - 상품                       차

		'//상품계정//
		m_계정원장.거래처코드 = g_작업환경.자사_거래처코드
        m_계정원장.차변금액 = 0
		' The credit to 상품 and the debit to the loss account that follows both use 매출원가, so the
		' pair balances.
		m_계정원장.대변금액 = 전표.매출원가
        m_계정원장.계정코드 = cls계정코드.상품
        m_계정원장.상대계정코드 = cls계정명.재고자산감모손실
        m_계정원장.표시전표종류 = cls전표종류명.대체
        If m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) = False Then Return False

        '//재고감모계정//
        m_계정원장.거래처코드 = g_작업환경.자사_거래처코드
        m_계정원장.차변금액 = 전표.매출원가
        m_계정원장.대변금액 = 0
        m_계정원장.계정코드 = cls계정코드.재고재산감모손실
        m_계정원장.상대계정코드 = cls계정명.상품
        m_계정원장.표시전표종류 = cls전표종류명.대체
        If m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) = False Then Return False

        ' Builds a comma-joined list of counterpart names for freight borne under code "1". With
        ' 현금금액 and 카드금액 both nonzero, the list becomes "현금,외상매출금".
        Dim 상대계정과목 As String = ""
		If 전표.외상금액 <> 0 Then
			If 상대계정과목 <> "" Then 상대계정과목 = 상대계정과목 & ","
			상대계정과목 = 상대계정과목 & "외상매출금"
            ' 표시전표종류 ends up set by the last nonzero amount among the checks below. Freight case
            ' "1" writes with that value, because it does not set the type itself.
            m_계정원장.표시전표종류 = cls전표종류명.대체
		End If
		'소계
		If 전표.현금금액 <> 0 Then
			If 상대계정과목 <> "" Then 상대계정과목 = 상대계정과목 & ","
			상대계정과목 = 상대계정과목 & "현금"
            m_계정원장.표시전표종류 = cls전표종류명.입금
        End If
        '소계
        If 전표.은행금액 <> 0 Then
            If 상대계정과목 <> "" Then 상대계정과목 = 상대계정과목 & ","
            상대계정과목 = 상대계정과목 & "보통예금"
            m_계정원장.표시전표종류 = cls전표종류명.입금
        End If
        '소계
        If 전표.카드금액 <> 0 Then
			If 상대계정과목 <> "" Then 상대계정과목 = 상대계정과목 & ","
			상대계정과목 = 상대계정과목 & "외상매출금"
            m_계정원장.표시전표종류 = cls전표종류명.대체
        End If
        '소계
        If 전표.어음금액 <> 0 Then
			If 상대계정과목 <> "" Then 상대계정과목 = 상대계정과목 & ","
			상대계정과목 = 상대계정과목 & "받을어음"
            m_계정원장.표시전표종류 = cls전표종류명.대체
        End If
        ''소계
        Dim 운반비부담 As String

        ' 운반비부담 is read only when there is freight. Values other than "1", "3" and "4" write no
        ' freight entry.
        If 전표.운반비 <> 0 Then
            운반비부담 = 전표.운반비부담
            Select Case 운반비부담
                Case "1"
                    ' Code "1" credits freight to the slip's customer, with the joined payment
                    ' names as the counter account.
                    m_계정원장.거래처코드 = 전표.거래처코드
                    m_계정원장.차변금액 = 0
                    m_계정원장.대변금액 = 전표.운반비
                    m_계정원장.계정코드 = cls계정코드.운반비
                    m_계정원장.상대계정코드 = 상대계정과목
                    If m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) = False Then Return False
                Case "3"
                    ' Code "3" writes a balanced pair: a freight debit for the general vendor,
                    ' then a cash credit of the same amount for the company itself.
                    m_계정원장.거래처코드 = g_작업환경.일반거래처코드
                    m_계정원장.차변금액 = 전표.운반비
                    m_계정원장.대변금액 = 0
                    m_계정원장.계정코드 = cls계정코드.운반비
                    m_계정원장.상대계정코드 = cls계정명.현금
                    m_계정원장.표시전표종류 = cls전표종류명.출금
                    If m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) = False Then Return False
                    m_계정원장.거래처코드 = g_작업환경.자사_거래처코드
                    m_계정원장.차변금액 = 0
                    m_계정원장.대변금액 = 전표.운반비
                    m_계정원장.계정코드 = cls계정코드.현금
                    m_계정원장.상대계정코드 = cls계정명.운반비
                    m_계정원장.표시전표종류 = cls전표종류명.출금
                    If m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) = False Then Return False
                Case "4"
                    ' Code "4" books freight as owed to the courier: a freight debit, then a 미지급금
                    ' credit, both under the courier's vendor code.
                    m_계정원장.거래처코드 = g_작업환경.택배사_거래처코드
                    m_계정원장.차변금액 = 전표.운반비
                    m_계정원장.대변금액 = 0
                    m_계정원장.계정코드 = cls계정코드.운반비
                    m_계정원장.상대계정코드 = cls계정명.미지급금
                    m_계정원장.표시전표종류 = cls전표종류명.대체
                    If m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) = False Then Return False

                    '//미지급금계정//
                    m_계정원장.거래처코드 = g_작업환경.택배사_거래처코드
                    m_계정원장.차변금액 = 0
                    m_계정원장.대변금액 = 전표.운반비
                    m_계정원장.계정코드 = cls계정코드.미지급금
                    m_계정원장.상대계정코드 = cls계정명.운반비
                    m_계정원장.표시전표종류 = cls전표종류명.대체
                    If m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) = False Then Return False
            End Select
        End If
        '소계
        '//현금계정//
        If 전표.현금금액 <> 0 Then
            m_계정원장.거래처코드 = g_작업환경.자사_거래처코드
            m_계정원장.차변금액 = 전표.현금금액
            m_계정원장.대변금액 = 0
            m_계정원장.계정코드 = cls계정코드.현금
            m_계정원장.상대계정코드 = cls계정명.운반비
            m_계정원장.표시전표종류 = cls전표종류명.입금
            If m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) = False Then Return False
        End If
        '소계
        '//보통예금계정//
        If 전표.은행금액 <> 0 Then
            m_계정원장.거래처코드 = g_작업환경.자사_거래처코드
            m_계정원장.차변금액 = 전표.은행금액
            m_계정원장.대변금액 = 0
            ' The debit goes to the bank account code carried on the slip, not to a fixed account.
            m_계정원장.계정코드 = 전표.계좌계정코드
            m_계정원장.상대계정코드 = cls계정명.운반비
            m_계정원장.표시전표종류 = cls전표종류명.입금
            If m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) = False Then Return False
        End If
        '소계
        '//외상매출금계정//
        If 전표.외상금액 <> 0 Then
            m_계정원장.거래처코드 = 전표.거래처코드
            m_계정원장.차변금액 = 전표.외상금액
            m_계정원장.대변금액 = 0
            m_계정원장.계정코드 = cls계정코드.외상매출금
            m_계정원장.상대계정코드 = cls계정명.운반비
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) = False Then Return False
        End If
        '소계
        '//카드계정//
		'//외상매출금계정//
        If 전표.카드금액 <> 0 Then
            ' A card amount is first debited to 외상매출금 for the customer. It is then credited back
            ' out of 외상매출금 and debited to 미수금 under the card company, so the receivable ends up
            ' with the card company.
            m_계정원장.거래처코드 = 전표.거래처코드
            m_계정원장.차변금액 = 전표.카드금액
            m_계정원장.대변금액 = 0
            m_계정원장.계정코드 = cls계정코드.외상매출금
            m_계정원장.상대계정코드 = cls계정명.운반비
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) = False Then Return False

            '//외상매출금계정//
            m_계정원장.거래처코드 = 전표.거래처코드
            m_계정원장.차변금액 = 0
            m_계정원장.대변금액 = 전표.카드금액
            m_계정원장.계정코드 = cls계정코드.외상매출금
            m_계정원장.상대계정코드 = "미수금"
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) = False Then Return False

            '//미수금계정//
            Dim s거래처코드 As String = m_계정원장.거래처코드
            m_계정원장.거래처코드 = 전표.카드사코드
            m_계정원장.차변금액 = 전표.카드금액
            m_계정원장.대변금액 = 0
            m_계정원장.계정코드 = cls계정코드.미수금
            m_계정원장.상대계정코드 = "외상매출금"
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) = False Then Return False
            m_계정원장.거래처코드 = s거래처코드
        End If
        '소계
        '//받을어음계정//
        If 전표.어음금액 <> 0 Then
            m_계정원장.거래처코드 = 전표.거래처코드
            m_계정원장.차변금액 = 전표.어음금액
            m_계정원장.대변금액 = 0
            m_계정원장.계정코드 = cls계정코드.받을어음
            m_계정원장.상대계정코드 = cls계정명.운반비
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) = False Then Return False
        End If
        '소계
        Return b1
    End Function
    ''' <summary>
    ''' Journal for turning goods back into normal stock. It mirrors the first pair in 분개_AS교체 with
    ''' the sides swapped: it debits 상품 and credits 재고재산감모손실 for 공급가액.
    ''' </summary>
    Private Function 분개_정상품전환(ByRef 전표 As cls전표, ByRef m_계정원장 As cls계정원장) As Boolean
		Dim b1 As Boolean = True '1) 기본리턴값 : True 
		' - 상품                    대     해당시 분개 없음 
		' - 재고재산감모손실        차
		' - 재고재산감모손실        대     원자재 출고재고를 만들기 위해
		' - 상품                    차                               

		'//상품계정//
		m_계정원장.거래처코드 = g_작업환경.자사_거래처코드
        ' Both entries use 공급가액. For a value of 50000, 상품 gets a 50000 debit and the loss account
        ' gets a 50000 credit.
        m_계정원장.차변금액 = 전표.공급가액
        m_계정원장.대변금액 = 0
        m_계정원장.계정코드 = cls계정코드.상품
        m_계정원장.상대계정코드 = cls계정명.재고자산감모손실
        m_계정원장.표시전표종류 = cls전표종류명.대체
        If m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) = False Then Return False

        '//재고감모계정//
        m_계정원장.거래처코드 = g_작업환경.자사_거래처코드
        m_계정원장.차변금액 = 0
        m_계정원장.대변금액 = 전표.공급가액
        m_계정원장.계정코드 = cls계정코드.재고재산감모손실
        m_계정원장.상대계정코드 = cls계정명.상품
        m_계정원장.표시전표종류 = cls전표종류명.대체
        If m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) = False Then Return False

        Return b1
    End Function
#End Region
	
#Region "계정원장기록"
    ''' <summary>
    ''' Writes the account-ledger entries for one slip. It sets the header fields once and then
    ''' sends the same ledger object to the 분개_ routine for the slip type. The result is True only
    ''' if the routine succeeds. A routine failure leaves the result False, and exceptions are
    ''' rethrown with the full text of the original.
    ''' </summary>
    Private Function 계정원장기록(ByRef 전표 As cls전표) As Boolean
        계정원장기록 = False

        Try

            Dim m_계정원장 As New cls계정원장("")
            'OOO 전표의 경우 OOO 계정만 분개하는 것으로 했으나, 계정원장에 저장시 계정별 자료를 조회하면서
            '운반비 예외처리 등이 수반됨으로 인해 전계정에 대한 분개로 했음
            Dim b1 As Boolean
            ' Neither of these totals is read after it is set.
            Dim 대표계정차변금액 As Double = 0
            Dim 대표계정대변금액 As Double = 0
            With m_계정원장
                .DB명 = 전표.DB명
                .DB소유자 = 전표.DB소유자
                .사업장코드 = 전표.사업장코드
                .거래일자 = 전표.거래일자
                ' Ledger rows written from here use 자료종류 "0", while the daily-total rows use "2".
                .자료종류 = "0"
                .전표번호 = 전표.전표번호
                .전표종류 = 전표.전표종류
                .전표종류명 = 전표.전표종류명
                .거래처코드 = 전표.거래처코드
                .고객담당자 = 전표.고객담당자
                .계정코드 = 전표.계정코드
                .적요 = 전표.적요
                .비고 = 전표.비고
                .폐기여부 = "N"

                Select Case 전표.전표종류
                    Case cls전표종류.입금
                        If 분개_입금전표(전표, m_계정원장) = False Then Exit Function
                    Case cls전표종류.출금
                        If 분개_출금전표(전표, m_계정원장) = False Then Exit Function
                    Case cls전표종류.매입
                        If 분개_매입전표(전표, m_계정원장) = False Then Exit Function
                    Case cls전표종류.매출, cls전표종류.AS선출고
                        If 분개_매출전표(전표, m_계정원장) = False Then Exit Function
                    Case cls전표종류.재고조정
                        If 분개_재고조정(전표, m_계정원장) = False Then Exit Function
                    Case cls전표종류.계좌이체
                        If 분개_계좌이체(전표, m_계정원장) = False Then Exit Function
                    ' 재고이동, the consignment and demo types, and 견적서 write no ledger entries, but
                    ' the method still returns True for them.
                    Case cls전표종류.재고이동
                    Case cls전표종류.자체소모
                        If 분개_자체소모(전표, m_계정원장) = False Then Exit Function
                    Case cls전표종류.AS입고
                        If 분개_AS입고(전표, m_계정원장) = False Then Exit Function
                    Case cls전표종류.AS출고
                        If 분개_AS출고(전표, m_계정원장) = False Then Exit Function
                    Case cls전표종류.AS교체
                        If 분개_AS교체(전표, m_계정원장) = False Then Exit Function
                    Case cls전표종류.정상품전환
                        If 분개_정상품전환(전표, m_계정원장) = False Then Exit Function
                    ' The demo and consignment types are grouped here so that they skip the Case
                    ' Else below and do not return False.
                    Case cls전표종류.데모수탁, cls전표종류.데모위탁, cls전표종류.판매수탁, cls전표종류.판매위탁

                    Case cls전표종류.사업장입고
                        If 분개_입고전표(전표, m_계정원장) = False Then Exit Function
                    Case cls전표종류.사업장출고
                        If 분개_출고전표(전표, m_계정원장) = False Then Exit Function
                    Case cls전표종류.견적서

                    ' An unknown slip type returns False without writing anything.
                    Case Else
                        b1 = False
                        Exit Function
                End Select

                계정원장기록 = True

            End With
        Catch ex As Exception
            Throw New Exception(ex.ToString)

        End Try

    End Function
    ''' <summary>
    ''' Writes a single ledger entry for a transfer slip. The amount goes to the debit side when
    ''' 차대변구분 is "차" and to the credit side for any other value.
    ''' </summary>
    Private Function 계정원장기록(ByRef 대체전표 As cls대체전표) As Boolean
        계정원장기록 = True
        Try
            Dim m_계정원장 As New cls계정원장("")
            With m_계정원장
                .DB명 = 대체전표.DB명
                .DB소유자 = 대체전표.DB소유자
                .사업장코드 = 대체전표.사업장코드
                .거래일자 = 대체전표.거래일자
                .자료종류 = "0"
                .전표번호 = 대체전표.전표번호
                .전표종류 = 대체전표.전표종류
                .전표종류명 = 대체전표.전표종류명
                ' For transfer slips the display type is taken directly from the slip type name.
                .표시전표종류 = 대체전표.전표종류명
                .거래처코드 = 대체전표.거래처코드
                .계정코드 = 대체전표.계정코드
                .적요 = 대체전표.적요
                If 대체전표.차대변구분 = "차" Then
                    .차변금액 = 대체전표.금액
                Else
                    .대변금액 = 대체전표.금액
                End If
                ' The counter account is left empty, because each transfer slip line stands on its
                ' own.
                .상대계정코드 = ""
                .비고 = 대체전표.비고
                .고객담당자 = 대체전표.고객담당자
                .폐기여부 = "N"
                계정원장기록 = .write계정원장레코드(m_계정원장, "추가")
            End With
        Catch ex As Exception
            계정원장기록 = False
            Throw New Exception(ex.ToString)
        End Try
    End Function
#End Region
	
#Region "계정일계기록,삭제"
    ''' <summary>
    ''' Recomputes the daily and cumulative totals for the slip's date and number. By default it
    ''' then resets the day-close flag for that date, so that the day must be closed again. Passing
    ''' False for the second argument skips that reset, for example when several slips are posted in
    ''' a row.
    ''' </summary>
    Private Function 계정일계기록(ByRef 전표 As cls전표, _
                            Optional ByVal b일마감여부초기화 As Boolean = True) As Boolean
        Dim m_계정일계 As New cls계정일계("")
        With m_계정일계
            .DB명 = 전표.DB명
            .DB소유자 = 전표.DB소유자
            .거래일자 = 전표.거래일자
            .자료종류 = "2"
            .전표번호 = 전표.전표번호
            ' The reset runs only if the totals step succeeded. Because AndAlso short-circuits, a
            ' False argument never calls 일마감여부_초기화.
            If .일계누계집계("") = False Then Return False
            If b일마감여부초기화 = True AndAlso .일마감여부_초기화(전표.거래일자) = False Then Return False
        End With
        Return True
    End Function
    ''' <summary>
    ''' Same steps as the cls전표 overload, using the transfer slip's date and number.
    ''' </summary>
    Private Function 계정일계기록(ByRef 대체전표 As cls대체전표, _
                            Optional ByVal b일마감여부초기화 As Boolean = True) As Boolean
        Dim m_계정일계 As New cls계정일계("")
        With m_계정일계
            .DB명 = 대체전표.DB명
            .DB소유자 = 대체전표.DB소유자
            .거래일자 = 대체전표.거래일자
            .자료종류 = "2"
            .전표번호 = 대체전표.전표번호
            If .일계누계집계("") = False Then Return False
            If b일마감여부초기화 = True AndAlso .일마감여부_초기화(대체전표.거래일자) = False Then Return False
        End With
        Return True
    End Function
    ''' <summary>
    ''' Reverses a slip's effect on the daily totals by calling 일계누계복원 instead of 일계누계집계. It takes
    ''' the database from this class, not from a slip, and it always resets the day-close flag.
    ''' </summary>
    Private Function 계정일계삭제(ByVal dt거래일자 As Date, ByVal n전표번호 As Integer) As Boolean
        Dim m_계정일계 As New cls계정일계("")
        With m_계정일계
            .DB명 = Me.DB명
            .DB소유자 = Me.DB소유자
            .거래일자 = dt거래일자
            .자료종류 = "2"
            .전표번호 = n전표번호
            If .일계누계복원() = False Then Return False
            If .일마감여부_초기화(dt거래일자) = False Then Return False
        End With
        Return True
    End Function
#End Region

#Region "카드내역기록"
    ''' <summary>
    ''' Records card history for a slip. It returns True without writing when there is no card
    ''' number, when the slip is an account transfer, when it already refers to another slip, or
    ''' when the type is not one of the five types listed below.
    ''' </summary>
    Private Function 카드내역기록(ByRef 전표 As cls전표) As Boolean
        카드내역기록 = False
        Try
            If 전표.카드번호 = "" Then Return True
            If 전표.전표종류 = cls전표종류.계좌이체 Then Return True
            If 전표.관련전표번호 <> 0 Then Return True
            Dim n거래처원장거래구분 As Integer

            ' Only 입금, 매출 and AS선출고 (set to 1) and 출금 and 매입 (set to 2) go on. Every other type
            ' returns here.
            Select Case 전표.전표종류
                Case cls전표종류.입금, cls전표종류.매출, cls전표종류.AS선출고
                    n거래처원장거래구분 = 1
                Case cls전표종류.출금, cls전표종류.매입
                    n거래처원장거래구분 = 2
                Case Else
                    Return True
            End Select

            Dim m_cls카드내역 As New cls카드내역("")
            m_cls카드내역.DB명 = 전표.DB명
            m_cls카드내역.DB소유자 = 전표.DB소유자
            With m_cls카드내역
                .거래일자 = 전표.거래일자
                .자료종류 = "0"
                .전표번호 = 전표.전표번호
                .전표종류 = 전표.전표종류
                .카드거래종류 = 전표.카드거래종류
                ' In single-card mode the record is built here from the slip. Otherwise the
                ' temporary card records entered with the slip are copied in and then deleted. The
                ' copy must run before the delete, or the temporary rows would be lost.
                Select Case g_작업환경.b단일카드사용
                    Case True
                        .거래처코드 = 전표.거래처코드
                        .카드구분 = 전표.카드구분
                        .카드번호 = 전표.카드번호
                        .적요 = 전표.적요
                        .거래금액 = 0
                        .입출금액 = 0
                        .카드수수료 = 0
                        Select Case .카드거래종류
                            Case cls카드거래종류.거래
                                ' A card sale records only 거래금액. A deposit or withdrawal records
                                ' 합계금액 with the fee and a reference to the related slip.
                                .거래금액 = 전표.카드금액
                                .입출금여부 = "N"
                                .관련전표번호 = 0
                                .관련전표종류 = ""
                            Case cls카드거래종류.입출금
                                .입출금액 = 전표.합계금액
                                .입출금여부 = "Y"
                                .카드수수료 = 전표.카드수수료
                                .관련일자 = 전표.관련일자
                                .관련전표번호 = 전표.관련전표번호
                                .관련전표종류 = 전표.관련전표종류
                        End Select
                        .카드수수료율 = 전표.카드수수료율
                        .비고 = 전표.비고
                        .폐기여부 = "N"
                        ' When both amounts are zero nothing is written and the method falls
                        ' through to Return True.
                        If .거래금액 <> 0 Or .입출금액 <> 0 Then
                            Return .write카드내역레코드(m_cls카드내역, DatabaseManager.cls기록종류.추가)
                        End If
                    Case Else
                        If .copy카드내역임시레코드(m_cls카드내역) = False Then Return False
                        If .delete카드내역임시레코드(전표.거래일자, 전표.전표번호) = False Then Return False
                End Select
            End With
            Return True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
    End Function
    ''' <summary>
    ''' Records card history for a transfer slip. The debit or credit side, together with sale or
    ''' purchase, picks the record kind: debit with sale and credit with purchase give 거래, while
    ''' debit with purchase and credit with sale give 입출금.
    ''' </summary>
    Private Function 카드내역기록(ByRef 대체전표 As cls대체전표) As Boolean
        카드내역기록 = False
        Try
            If 대체전표.카드번호 = "" Then Return True

            Dim m_cls카드내역 As New cls카드내역("")
            With m_cls카드내역
                .DB명 = 대체전표.DB명
                .DB소유자 = 대체전표.DB소유자
                Select Case 대체전표.차대변구분
                    Case "차"
                        Select Case 대체전표.카드구분
                            Case cls카드구분.판매
                                .카드거래종류 = cls카드거래종류.거래
                            Case cls카드구분.구매
                                .카드거래종류 = cls카드거래종류.입출금
                        End Select
                    Case "대"
                        Select Case 대체전표.카드구분
                            Case cls카드구분.판매
                                .카드거래종류 = cls카드거래종류.입출금
                            Case cls카드구분.구매
                                .카드거래종류 = cls카드거래종류.거래
                        End Select
                    ' A 차대변구분 other than "차" or "대" writes no card record.
                    Case Else
                        Return True
                End Select

                .거래일자 = 대체전표.거래일자
                .자료종류 = "0"
                .전표번호 = 대체전표.전표번호
                .전표종류 = 대체전표.전표종류
                Select Case g_작업환경.b단일카드사용
                    Case True
                        .거래처코드 = 대체전표.거래처코드
                        .카드구분 = 대체전표.카드구분
                        .카드번호 = 대체전표.카드번호
                        .적요 = 대체전표.적요
                        .거래금액 = 0
                        .입출금액 = 0
                        Select Case .카드거래종류
                            Case cls카드거래종류.거래
                                .거래금액 = 대체전표.카드금액
                                .입출금여부 = "N"
                                .관련전표번호 = 0
                                .관련전표종류 = ""
                            Case cls카드거래종류.입출금
                                ' A purchase settlement records the slip amount as it is, with no
                                ' fee.
                                If 대체전표.카드구분 = cls카드구분.구매 Then
                                    .입출금액 = 대체전표.금액
                                    .카드수수료 = 0
                                Else
                                    If 대체전표.카드수수료 <> 0 Then
                                        ' When the fee is known, the gross amount is the net
                                        ' amount plus the fee. For example, 98000 + 2000 gives
                                        ' 100000.
                                        .입출금액 = 대체전표.금액 + 대체전표.카드수수료
                                        .카드수수료 = 대체전표.카드수수료
                                    Else
                                        ' Without a fee, the gross amount is worked back from the
                                        ' rate: 97000 × 100 / (100 − 3) = 100000, so the fee is
                                        ' 3000.
                                        .입출금액 = 대체전표.금액 * 100 / (100 - 대체전표.카드수수료율)
                                        .카드수수료 = .입출금액 - 대체전표.금액
                                    End If

                                End If
                                .입출금여부 = "Y"
                        End Select
                        .카드수수료율 = 대체전표.카드수수료율
                        .비고 = 대체전표.비고
                        .폐기여부 = "N"
                        ' As in the cls전표 overload, a record is written only when one of the two
                        ' amounts is nonzero.
                        If .거래금액 <> 0 Or .입출금액 <> 0 Then
                            Return .write카드내역레코드(m_cls카드내역, DatabaseManager.cls기록종류.추가)
                        End If
                    Case Else
                        If .copy카드내역임시레코드(m_cls카드내역) = False Then Return False
                        If .delete카드내역임시레코드(대체전표.거래일자, 대체전표.전표번호) = False Then Return False
                End Select
            End With
            Return True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
    End Function
#End Region
	
#Region "어음대장기록"
    ''' <summary>
    ''' Moves the temporary note-register rows for a slip into the register and then deletes the
    ''' temporary rows. Slips with no note amount, and account transfers, return True without doing
    ''' anything.
    ''' </summary>
    Private Function 어음대장기록(ByRef 전표 As cls전표) As Boolean
        Try
            If 전표.어음금액 = 0 Then Return True
            If 전표.전표종류 = cls전표종류.계좌이체 Then Return True
            Dim m_어음대장 As New 어음관련.cls어음대장
            Dim b1 As Boolean
            m_어음대장.DB명 = 전표.DB명
            m_어음대장.DB소유자 = 전표.DB소유자
            m_어음대장.전표일자 = 전표.거래일자
            m_어음대장.전표번호 = 전표.전표번호
            m_어음대장.전표종류 = 전표.전표종류
            ' If the copy fails, the temporary rows are kept and the delete is not attempted.
            b1 = m_어음대장.copy어음대장임시레코드(m_어음대장)
            If b1 = False Then Return False
            b1 = m_어음대장.delete어음대장임시레코드(전표.거래일자, 전표.전표번호)
            Return b1
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
    End Function
    ''' <summary>
    ''' Same copy-then-delete as the cls전표 overload, keyed by the transfer slip's date and number.
    ''' Here an account transfer is not excluded.
    ''' </summary>
    Private Function 어음대장기록(ByRef 대체전표 As cls대체전표) As Boolean
        Try
            If 대체전표.어음금액 = 0 Then Return True
            Dim m_어음대장 As New 어음관련.cls어음대장
            Dim b1 As Boolean
            m_어음대장.DB명 = 대체전표.DB명
            m_어음대장.DB소유자 = 대체전표.DB소유자
            m_어음대장.전표일자 = 대체전표.거래일자
            m_어음대장.전표번호 = 대체전표.전표번호
            m_어음대장.전표종류 = 대체전표.전표종류
            b1 = m_어음대장.copy어음대장임시레코드(m_어음대장)
            If b1 = False Then Return False
            b1 = m_어음대장.delete어음대장임시레코드(대체전표.거래일자, 대체전표.전표번호)
            Return b1
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
    End Function
#End Region
	
#Region "거래처원장자동분개 공통 선언"
    ''' <summary>
    ''' Copies a slip's header fields into a customer-ledger row and zeroes every purchase, sale,
    ''' payable, receivable and card-receivable amount. The caller then sets only the columns that
    ''' apply to the slip, and nothing left over from an earlier row is carried along.
    ''' </summary>
    Private Sub 전표내용을거래처원장에대입(ByRef 거래처원장 As cls거래처원장, ByRef 전표 As cls전표)
        With 거래처원장
            .사업장코드 = 전표.사업장코드
            .거래일자 = 전표.거래일자
            .자료종류 = "0"
            .전표번호 = 전표.전표번호
            .전표종류 = 전표.전표종류
            .전표종류명 = 전표.전표종류명
            .거래처코드 = 전표.거래처코드
            .거래처명 = 전표.거래처명
            .고객담당자 = 전표.고객담당자
            .계정코드 = 전표.계정코드
            .매입금액 = 0
            .매출금액 = 0
            .외상매입차변 = 0
            .외상매입대변 = 0
            .외상매출차변 = 0
            .외상매출대변 = 0
            .카드외상매출차변 = 0
            .카드외상매출대변 = 0
            .폐기여부 = "N"
        End With
    End Sub
#End Region
	
End Class
