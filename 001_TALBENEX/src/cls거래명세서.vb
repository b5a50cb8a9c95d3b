''' <summary>
''' Holds one transaction statement: customer details, payment totals, slip identifiers, notes and
''' one item's fields, plus the loading of one slip's item lines into a FarPoint spread grid.
''' copyFrom copies the header, payment, slip and note fields from another instance. loadSpread거래명세서
''' builds a SELECT over the 매입매출장 table, left-joined to the product master and classification
''' tables through column names taken from the global work-environment field info. It then writes
''' each row into the spread column given by COL_LIST, reading the reader column named by
''' m_strFieldList at the same index.
''' </summary>
Public Class cls거래명세서
    ''' <summary>
    ''' Each value is both a spread column index and an index into m_strFieldList, so the two lists
    ''' must keep the same order and length.
    ''' </summary>
    Enum COL_LIST
        상품분류코드 = 0
        상품분류명
        상품제조사
        상품모델명
        상품코드
        상품명
        상품규격
        상품단위
        수량
        단가
        금액
        공급가액
        세액
        비고
        현재고
        ''' <summary>
        ''' COUNT is not a column; it equals the number of columns before it (15) and bounds the
        ''' fill loop.
        ''' </summary>
        COUNT
    End Enum
    Public 거래처코드 As String
    Public 사업자번호 As String
    Public 상호 As String
    Public 거래처명 As String
    Public 대표자 As String
    Public 전화 As String
    Public 긴급전화 As String
    Public 담당자명 As String
    Public 담당자전화 As String
    Public 담당자긴급전화 As String
    Public 영업담당자 As String
    Public 팩스 As String
    Public 주소 As String
    Public 상가명_동 As String
    Public 전자우편 As String
    Public 담당자전자우편 As String
    Public 업태 As String
    Public 종목 As String
    Public 비고 As String

    Public 합계금액 As Double = 0
    Public b부가세포함 As Boolean = False
    Public 외상금액 As Double = 0
    Public 현금금액 As Double = 0
    Public 은행금액 As Double = 0
    Public 카드금액 As Double = 0
    Public 어음금액 As Double = 0
    Public 수리비 As Double = 0
    Public 운반비 As Double = 0
    Public 외상잔액 As Double = 0
    Public 결제일자 As Integer = 0
    Public 약정결제일 As String = ""

    Public 주문번호 As String
    Public 거래일자 As String
    Public 전표번호 As String
    Public 전표종류 As String

    Public b카드매출 As Boolean
    Public 카드명 As String

    Public b계좌입금 As Boolean
    Public 은행명 As String
    Public 계좌번호 As String

    Public 어음번호 As String

    Public 상품분류코드 As String
    Public 상품분류명 As String
    Public 상품제조사 As String
    Public 상품모델명 As String
    Public 상품코드 As String
    Public 상품명 As String
    Public 상품규격 As String
    Public 상품단위 As String

    Public 수량 As Double
    Public 단가 As Double
    Public 금액 As Double

    Public 상단_주석 As String
    Public 영업담당자_전자우편 As String
    Public 하단_주석1 As String
    Public 하단_주석2 As String
    Public 내부전달사항 As String

    Public 이메일전송여부 As Boolean

    ''' <summary>
    ''' Reader column names in COL_LIST order. Names without an alias in the query, such as 상품코드,
    ''' 수량, 단가, 합계금액, 공급가, 부가세, 비고 and 현재고, are read from the ledger columns selected by 입출.*.
    ''' </summary>
    Public m_strFieldList() As String = {"상품분류코드",
                                         "상품분류명",
                                         "상품제조사",
                                         "상품모델명",
                                         "상품코드",
                                         "상품명",
                                         "상품규격",
                                         "상품단위",
                                         "수량",
                                         "단가",
                                         "합계금액",
                                         "공급가",
                                         "부가세",
                                         "비고",
                                         "현재고"}

    ''' <summary>
    ''' The single-item fields (상품분류코드 through 금액) and m_strFieldList are not copied, so they keep
    ''' whatever this instance already held.
    ''' </summary>
    Public Sub copyFrom(ByVal 거래명세서 As cls거래명세서)
        With 거래명세서
            Me.거래처코드 = .거래처코드
            Me.사업자번호 = .사업자번호
            Me.상호 = .상호
            Me.거래처명 = .거래처명
            Me.대표자 = .대표자
            Me.전화 = .전화
            Me.긴급전화 = .긴급전화
            Me.담당자명 = .담당자명
            Me.담당자전화 = .담당자전화
            Me.담당자긴급전화 = .담당자긴급전화
            Me.영업담당자 = .영업담당자
            Me.팩스 = .팩스
            Me.주소 = .주소
            Me.상가명_동 = .상가명_동
            Me.전자우편 = .전자우편
            Me.담당자전자우편 = .담당자전자우편
            Me.업태 = .업태
            Me.종목 = .종목

            Me.비고 = .비고

            Me.합계금액 = .합계금액
            Me.b부가세포함 = .b부가세포함
            Me.외상금액 = .외상금액
            Me.현금금액 = .현금금액
            Me.은행금액 = .은행금액
            Me.카드금액 = .카드금액
            Me.어음금액 = .어음금액
            Me.수리비 = .수리비
            Me.운반비 = .운반비
            Me.외상잔액 = .외상잔액
            Me.결제일자 = .결제일자
            Me.약정결제일 = .약정결제일

            Me.주문번호 = .주문번호
            Me.거래일자 = .거래일자
            Me.전표번호 = .전표번호
            Me.전표종류 = .전표종류

            Me.b카드매출 = .b카드매출
            Me.카드명 = .카드명

            Me.b계좌입금 = .b계좌입금
            Me.은행명 = .은행명
            Me.계좌번호 = .계좌번호

            Me.어음번호 = .어음번호

            Me.상단_주석 = .상단_주석
            Me.영업담당자_전자우편 = .영업담당자_전자우편
            Me.하단_주석1 = .하단_주석1
            Me.하단_주석2 = .하단_주석2
            Me.내부전달사항 = .내부전달사항
            Me.이메일전송여부 = .이메일전송여부

        End With
    End Sub

    ''' <summary>
    ''' Returns True on success, and False when the query gate refuses or any step throws. The grid
    ''' is emptied first, so on failure it holds no rows, or only the rows written before the error.
    ''' </summary>
    Public Function loadSpread거래명세서(ByVal scrid As String,
                                    ByRef spread거래명세서 As FarPoint.Win.Spread.FpSpread,
                                    ByVal str거래일자 As String,
                                    ByVal n전표번호 As Integer,
                                    Optional ByVal b비고포함 As Boolean = False) As Boolean

        Dim odbcCmd As System.Data.Odbc.OdbcCommand = Nothing
        Dim odbcReader As System.Data.Odbc.OdbcDataReader = Nothing

        loadSpread거래명세서 = True
        Try
            With spread거래명세서
                .ActiveSheet.RowCount = 0

                ' When the gate refuses, the user sees a retry message and no command is created,
                ' so there is nothing to reset.
                If DatabaseManager.g_canDoQuery(scrid) = False Then
                    MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                    Return False
                End If

                Call DatabaseManager.setodbcCmd(odbcCmd, odbcReader)

                ' Maps logical product fields to the actual column names of the product master
                ' table; an empty name means that field is not configured.
                Dim filedInfo As cls상품마스터_필드정보 = Common.g_작업환경.m_cls상품마스터_필드정보

                Dim str추가필드 As String = ""

                ' Each optional field either selects the configured column under the logical alias
                ' or an empty literal under it. This way the reader always finds the name that
                ' m_strFieldList asks for. For example, if the manufacturer column is MAKER, the
                ' query gets ", 상품.MAKER as 상품제조사"; if it is blank, it gets ", '' as 상품제조사".
                If filedInfo.상품분류코드 <> "" Then
                    str추가필드 &= ", " & "상품." & filedInfo.상품분류코드 & " as " & "상품분류코드"

                    Dim classification As cls상품분류_필드정보 = Common.g_작업환경.m_cls상품분류_필드정보
                    ' The classification table is joined only when its code column is configured
                    ' (see the join below), so the classification name is selected from it only
                    ' under that condition as well.
                    If (classification.분류코드 <> "") And (classification.분류명 <> "") Then
                        str추가필드 &= ", " & "분류." & classification.분류명
                        ' No alias is added when the configured column is already named 상품분류명.
                        If classification.분류명 <> "상품분류명" Then
                            str추가필드 &= " as " & "상품분류명"
                        End If
                    Else
                        str추가필드 &= ", '' as 상품분류명"
                    End If
                Else
                    str추가필드 &= ", '' as 상품분류코드"
                    str추가필드 &= ", '' as 상품분류명"
                End If

                If filedInfo.상품제조사 <> "" Then
                    str추가필드 &= ", " & "상품." & filedInfo.상품제조사 & " as " & "상품제조사"
                Else
                    str추가필드 &= ", '' as 상품제조사"
                End If

                If filedInfo.상품모델명 <> "" Then
                    str추가필드 &= ", " & "상품." & filedInfo.상품모델명 & " as " & "상품모델명"
                Else
                    str추가필드 &= ", '' as 상품모델명"
                End If

                If filedInfo.상품명 <> "" Then
                    str추가필드 &= ", " & "상품." & filedInfo.상품명 & " as " & "상품명"
                Else
                    str추가필드 &= ", '' as 상품명"
                End If

                If filedInfo.상품규격 <> "" Then
                    str추가필드 &= ", " & "상품." & filedInfo.상품규격 & " as " & "상품규격"
                Else
                    str추가필드 &= ", '' as 상품규격"
                End If

                If filedInfo.상품단위 <> "" Then
                    str추가필드 &= ", " & "상품." & filedInfo.상품단위 & " as " & "상품단위"
                Else
                    str추가필드 &= ", '' as 상품단위"
                End If

                ' Strips single quotes, hashes and backslashes from the date before it is placed
                ' between the DATE_QT delimiters.
                Dim str거래일자값 As String = Replace(Replace(Replace(str거래일자, "'", ""), "#", ""), "\", "")

                Dim str쿼리 As String
                ' The inner subquery limits rows to data kind '0', the given date and slip number,
                ' and rows not marked discarded ('N').
                str쿼리 = "SELECT 입출.*" & str추가필드
                str쿼리 &= " FROM " & _
                            "(SELECT * FROM " & cls매입매출장.TBLNAME_매입매출장
                str쿼리 &= "    WHERE "
                str쿼리 &= "        자료종류='0'"
                str쿼리 &= "    AND 거래일자=" & DatabaseManager.DATE_QT & str거래일자값 & DatabaseManager.DATE_QT
                str쿼리 &= "    AND 전표번호=" & CStr(n전표번호)
                str쿼리 &= "    AND 폐기여부='N'"
                str쿼리 &= ") 입출"

                ' The LEFT JOIN keeps ledger lines that have no matching product; their product
                ' columns come back null and are turned into empty text or zero by checknull.
                str쿼리 &= " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " 상품" _
                        & " ON " & "입출.상품코드" & "=" & "상품." & filedInfo.상품코드
                Dim str분류코드필드 As String
                str분류코드필드 = filedInfo.상품분류코드
                If str분류코드필드 <> "" Then
                    Dim classification As cls상품분류_필드정보 = Common.g_작업환경.m_cls상품분류_필드정보

                    If classification.분류코드 <> "" Then
                        str쿼리 &= " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " 분류" _
                                & " ON " & "상품." & str분류코드필드 & "=" & "분류." & classification.분류코드
                    End If
                End If

                ' Orders by ID, so the rows appear in the order they were entered.
                str쿼리 &= " ORDER BY " & "입출.ID"

                odbcCmd.CommandText = str쿼리
                odbcReader = odbcCmd.ExecuteReader

                Dim n행번호 As Integer = 0
                Dim i As Integer

                While odbcReader.Read
                    ' RowCount was set to 0 above, so a row is appended for each record read, and
                    ' n행번호 is both the record count and the row index.
                    If n행번호 >= .ActiveSheet.RowCount Then
                        .ActiveSheet.AddRows(n행번호, 1)
                    End If

                    For i = 0 To COL_LIST.COUNT - 1
                        Dim str내용 As String = ""

                        ' Numeric columns go through checknull with "D" and CDbl, then the
                        ' quantity, price or amount formatter; 현재고 uses the quantity format. All
                        ' other columns are read as text with "S".
                        Select Case i
                            Case COL_LIST.수량, COL_LIST.현재고
                                str내용 = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(odbcReader.Item(m_strFieldList(i)), "D")))
                            Case COL_LIST.단가
                                str내용 = cls작업환경.format_internal_price(CDbl(cls공통.checknull(odbcReader.Item(m_strFieldList(i)), "D")))
                            Case COL_LIST.금액, COL_LIST.공급가액, COL_LIST.세액
                                str내용 = cls작업환경.format_internal(CDbl(cls공통.checknull(odbcReader.Item(m_strFieldList(i)), "D")))
                            Case COL_LIST.비고
                                If (b비고포함 = True) And (m_strFieldList(i) <> "") Then
                                    str내용 = cls공통.checknull(odbcReader.Item(m_strFieldList(i)), "S")
                                End If
                            Case Else
                                If m_strFieldList(i) <> "" Then
                                    str내용 = cls공통.checknull(odbcReader.Item(m_strFieldList(i)), "S")
                                End If
                        End Select

                        ' When remarks are excluded, the remarks cell is never written and stays
                        ' empty on the freshly added row.
                        If i = COL_LIST.비고 Then
                            If b비고포함 = True Then
                                .ActiveSheet.Cells(n행번호, i).Text = str내용
                            End If
                        Else
                            .ActiveSheet.Cells(n행번호, i).Text = str내용
                        End If
                    Next
                    n행번호 += 1
                End While
                ' The reader is closed here, before the reset that follows the Try block.
                odbcReader.Close()
            End With
        Catch ex As Exception
            ' On any exception, the command and reader are released, False is returned and an
            ' error message tagged with scrid is shown. The reset at the end then runs a second
            ' time on this path.
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)

            loadSpread거래명세서 = False

            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Runs after success as well, so the command is released on both paths.
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
        Return loadSpread거래명세서
    End Function

End Class
