' Fills a FarPoint Spread grid with the server's settings, one row per stored variable, and gives
' each value cell an editor that suits that variable. The single method first builds the combo-box
' cell types. It then hides the grid, asks DatabaseManager whether a query may run, and reads the
' non-local settings ordered by name. For each setting it writes the name, value, local flag and
' modify flag into columns 0 to 3, translating a few stored values into the item text their combo
' shows. The optional flag decides when the grid is cleared and whether errors are reported, and
' the result is True only when the whole read completes.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread

Partial Public Class cls환경설정

    ''' <summary>
    ''' Returns False when the query gate refuses or any exception occurs. With b오류무시 False, the
    ''' grid is emptied before the gate check and exceptions appear in a message box. With True, the
    ''' grid is emptied only after the reader opens and exceptions are silent. The gate's retry
    ''' notice is shown in both modes.
    ''' </summary>
    Public Function loadSpread환경변수FromServer(ByVal scrid As String, ByRef spread환경변수 As FarPoint.Win.Spread.FpSpread,
                                            Optional ByVal b오류무시 As Boolean = False) As Boolean
        Dim rtn As Boolean = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader

        Dim cantmodify As Boolean
        Dim itislocal As String

        Dim varvalue_int As Integer
        Dim row_no As Integer

        Dim sql As String
        Dim varname As String
        Dim varvalue As String
        Dim varvalue123 As String

        Dim celltype_PriceType As FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim celltype_StockType As FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim celltype_소수점자릿수처리 As FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim celltype_서비스업체종류 As FarPoint.Win.Spread.CellType.ComboBoxCellType

        Dim celltype_거래명세서1 As FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim celltype_거래명세서2 As FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim celltype_거래명세서3 As FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim celltype_견적서1 As FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim celltype_견적서2 As FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim celltype_견적서3 As FarPoint.Win.Spread.CellType.ComboBoxCellType

        Dim celltype_거래명세서_공급받는자_1행 As FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim celltype_거래명세서_공급받는자_2행 As FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim celltype_거래명세서_공급받는자_3행 As FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim celltype_거래명세서_공급받는자_4행 As FarPoint.Win.Spread.CellType.ComboBoxCellType

        Dim celltype_거래명세서_외상잔액종류 As FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim celltype_매출관리_승인처리방법 As FarPoint.Win.Spread.CellType.ComboBoxCellType

        Try
            ' Boolean settings use a plain True/False list, and this single cell type instance is
            ' assigned to every boolean row below.
            Dim str_yn() As String = {"True", "False"}
            Dim celln As FarPoint.Win.Spread.CellType.ComboBoxCellType
            celln = New FarPoint.Win.Spread.CellType.ComboBoxCellType
            celln.Clear()
            celln.Items = str_yn

            Dim str_dbms() As String = {"MYSQL", "MSSQL", "ORACLE"}
            Dim celldbms As FarPoint.Win.Spread.CellType.ComboBoxCellType
            celldbms = New FarPoint.Win.Spread.CellType.ComboBoxCellType
            celldbms.Clear()
            celldbms.Items = str_dbms

            ' Items use a "code=label" form, and an item's list position plus one equals its
            ' stored numeric code; the 매입단가처리방법 and 재고자산_평가방법 cases rely on this.
            Dim str_매입단가처리 As String() = {"1=매출단가", "2=매출단가/요율"}
            celltype_PriceType = New FarPoint.Win.Spread.CellType.ComboBoxCellType
            celltype_PriceType.Clear()
            celltype_PriceType.Items = str_매입단가처리

            Dim str_재고자산평가 As String() = {"1=최종단가", "2=이동평균단가"}
            celltype_StockType = New FarPoint.Win.Spread.CellType.ComboBoxCellType
            celltype_StockType.Clear()
            celltype_StockType.Items = str_재고자산평가

            ' The leading empty item lets an item column be left blank. Editable False limits the
            ' user to picking the listed text.
            Dim str_상품1 As String() = {"", "분류코드", "분류명", "제조사", "모델명"}
            Dim str_상품2 As String() = {"품명"}
            Dim str_상품3 As String() = {"", "규격", "단위"}
            celltype_거래명세서1 = New FarPoint.Win.Spread.CellType.ComboBoxCellType
            celltype_거래명세서2 = New FarPoint.Win.Spread.CellType.ComboBoxCellType
            celltype_거래명세서3 = New FarPoint.Win.Spread.CellType.ComboBoxCellType

            celltype_거래명세서1.Clear()
            celltype_거래명세서1.Items = str_상품1
            celltype_거래명세서1.Editable = False

            celltype_거래명세서2.Clear()
            celltype_거래명세서2.Items = str_상품2
            celltype_거래명세서2.Editable = False

            celltype_거래명세서3.Clear()
            celltype_거래명세서3.Items = str_상품3
            celltype_거래명세서3.Editable = False


            Dim str_상품견1 As String() = {"", "분류명", "제조사", "모델명"}
            Dim str_상품견2 As String() = {"품명"}
            Dim str_상품견3 As String() = {"", "규격", "단위"}
            celltype_견적서1 = New FarPoint.Win.Spread.CellType.ComboBoxCellType
            celltype_견적서2 = New FarPoint.Win.Spread.CellType.ComboBoxCellType
            celltype_견적서3 = New FarPoint.Win.Spread.CellType.ComboBoxCellType

            celltype_견적서1.Clear()
            celltype_견적서1.Items = str_상품견1
            celltype_견적서1.Editable = False

            celltype_견적서2.Clear()
            celltype_견적서2.Items = str_상품견2
            celltype_견적서2.Editable = False

            celltype_견적서3.Clear()
            celltype_견적서3.Items = str_상품견3
            celltype_견적서3.Editable = False


            Dim str_거래처1 As String() = {"사업자번호", "상호", "거래처명"}
            Dim str_거래처2 As String() = {"", "상호", "대표자", "거래처명"}
            Dim str_거래처3 As String() = {"대표자및전화", "전화"}
            Dim str_거래처4 As String() = {"주소"}
            celltype_거래명세서_공급받는자_1행 = New FarPoint.Win.Spread.CellType.ComboBoxCellType
            celltype_거래명세서_공급받는자_2행 = New FarPoint.Win.Spread.CellType.ComboBoxCellType
            celltype_거래명세서_공급받는자_3행 = New FarPoint.Win.Spread.CellType.ComboBoxCellType
            celltype_거래명세서_공급받는자_4행 = New FarPoint.Win.Spread.CellType.ComboBoxCellType

            celltype_거래명세서_공급받는자_1행.Clear()
            celltype_거래명세서_공급받는자_1행.Items = str_거래처1
            celltype_거래명세서_공급받는자_1행.Editable = False

            celltype_거래명세서_공급받는자_2행.Clear()
            celltype_거래명세서_공급받는자_2행.Items = str_거래처2
            celltype_거래명세서_공급받는자_2행.Editable = False

            celltype_거래명세서_공급받는자_3행.Clear()
            celltype_거래명세서_공급받는자_3행.Items = str_거래처3
            celltype_거래명세서_공급받는자_3행.Editable = False

            celltype_거래명세서_공급받는자_4행.Clear()
            celltype_거래명세서_공급받는자_4행.Items = str_거래처4
            celltype_거래명세서_공급받는자_4행.Editable = False

            Dim str_외상잔액종류 As String() = {"전체", "거래전", "거래후"}
            celltype_거래명세서_외상잔액종류 = New FarPoint.Win.Spread.CellType.ComboBoxCellType
            celltype_거래명세서_외상잔액종류.Clear()
            celltype_거래명세서_외상잔액종류.Items = str_외상잔액종류

            Dim str_매출처리방법 As String() = {"매출일괄처리사용", "전표에직접등록"}
            celltype_매출관리_승인처리방법 = New FarPoint.Win.Spread.CellType.ComboBoxCellType
            celltype_매출관리_승인처리방법.Items = str_매출처리방법

            Dim str_소수점처리 As String() = {"반올림", "올림", "버림"}
            celltype_소수점자릿수처리 = New FarPoint.Win.Spread.CellType.ComboBoxCellType
            celltype_소수점자릿수처리.Items = str_소수점처리

            Dim str_업체 As String() = {"트러스빌"}
            celltype_서비스업체종류 = New FarPoint.Win.Spread.CellType.ComboBoxCellType
            celltype_서비스업체종류.Items = str_업체

            ' Plain text cell type, used for the name column of every kept row and for the value
            ' of any setting without its own editor.
            Dim celltype_label As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType

            spread환경변수.Visible = False
            '화면을 다시 그리면 속도가 느려짐

            If b오류무시 = False Then
                ' In the reporting mode the old rows vanish before the gate check, so a refused
                ' gate leaves an empty grid.
                spread환경변수.ActiveSheet.RowCount = 0
            End If

            ' When g_canDoQuery refuses this screen id, the user sees a retry notice, the grid is
            ' shown again, and the method returns False before any command is prepared.
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                spread환경변수.Visible = True
                Return False
            End If

            ' Prepares cmd and dr. The matching resetodbcCmd call after the Try runs both after
            ' success and after an exception.
            Call DatabaseManager.setodbcCmd(cmd, dr)

            '로컬 DATABASE 를 사용하는경우 위치 혼동 방지를 위해 서버에 저장된 값중 아래 검색조건 추가
            '서버DATABASE 보존을 위해 변경
            sql = "SELECT * FROM " + TBLNAME_환경설정 + " WHERE isitlocal = 'False'" + " ORDER BY var_name"

            cmd.CommandText = sql
            dr = cmd.ExecuteReader

            ' row_no is the next grid row to write, and after the loop it equals the number of
            ' kept rows.
            row_no = 0

            If b오류무시 = False Then
            Else
                ' In silent mode the grid is cleared only here, so existing rows survive a refused
                ' gate or a failure while opening the reader.
                spread환경변수.ActiveSheet.RowCount = 0
            End If
            Do While dr.Read
                ' The can_modify text is compared case-insensitively. Only "true" unlocks the
                ' value cell; any other text, including empty, leaves the row locked and grey.
                varvalue = Trim(cls공통.checknull(dr.Item("can_modify"), "S"))
                cantmodify = False
                If varvalue.ToLower = "true" Then
                    cantmodify = True
                End If

                With spread환경변수.ActiveSheet

                    ' The sheet starts at zero rows, so normally one row is added per record.
                    ' After a skipped record, row_no points back at an existing row, which is
                    ' reused instead of adding another.
                    If row_no >= .RowCount Then
                        .AddRows(row_no, 1)
                    End If

                    ' Only the value column's lock changes here, while the background colour
                    ' covers the whole row.
                    If cantmodify = False Then
                        .Cells(row_no, 1).Locked = True
                        .Rows(row_no).BackColor = Color.FromArgb(240, 240, 240)
                    Else
                        .Cells(row_no, 1).Locked = False
                        .Rows(row_no).BackColor = Color.Empty
                    End If

                    varname = Trim(cls공통.checknull(dr.Item("var_name"), "S"))
                    varvalue = Trim(cls공통.checknull(dr.Item("var_value"), "S"))

                    Select Case varname
                        ' These names are blanked so the second Select falls into Case Else, where
                        ' row_no is stepped back and the next record overwrites this row.
                        Case "거래명세서_상품제조사포함여부", "법인도장_크기_가로", "법인도장_크기_세로"
                            varname = "" '리스트 생성시 제외,저장시 삭제하기위해
                        Case Else
                            itislocal = Trim(cls공통.checknull(dr.Item("isitlocal"), "S"))

                            .Cells(row_no, 0).CellType = celltype_label
                            .Cells(row_no, 0).Text = varname
                            ' Column 2 holds isitlocal and column 3 the can_modify text exactly as
                            ' read.
                            .Cells(row_no, 2).Text = itislocal
                            .Cells(row_no, 3).Text = Trim(cls공통.checknull(dr.Item("can_modify"), "S"))
                    End Select

                    ' Chooses the value editor by setting name, and any name not listed gets the
                    ' plain text cell.
                    Select Case varname
                        Case "DB종류"
                            .Cells(row_no, 1).CellType = celldbms
                            .Cells(row_no, 1).Text = varvalue

                        Case "DB분리_상품마스터", "DB분리_거래처마스터", "DB분리_상품분류",
                            "부가세계산여부_매입", "부가세계산여부_매출",
                            "부가세포함여부_매입단가", "부가세포함여부_매출단가",
                            "한글IME", "단일계좌사용", "단일카드사용",
                            "기초자료입력완료", "매입단가_변경가능여부",
                            "매입일괄처리_단일품목사용여부", "상품선택화면_현재고표시여부", "세금계산서_인감도장출력여부", "세금계산서_결제내역_표시여부",
                            "거래명세서_상품제조사포함여부", "거래명세서_외상잔액표시여부", "거래명세서_조립부품_출력여부", "거래명세서_공급자용_출력여부",
                            "거래명세서_운반비항목_출력여부", "거래명세서_전표번호표시여부", "거래명세서_출력일시_표시여부", "거래명세서_인감도장출력여부",
                            "거래명세서_양식지레이블_출력여부", "거래명세서_수량단위표시여부", "거래명세서_수량합계표시여부", "거래명세서_카드매출표시여부",
                            "거래명세서_환출전표출력여부", "거래명세서_공급자상호_출력여부", "거래명세서_세액분리표시여부",
                            "거래명세서_결제일자_표시여부", "거래명세서_재고수량_표시여부", "거래명세서_이메일전송여부",
                            "거래처_최근단가사용", "거래처_신규추가시_항목초기화여부", "거래처_여신한도적용여부", "거래처_여신한도0_사용여부",
                            "백업자동실행여부", "일마감자동실행여부", "원가계산실시간처리여부",
                            "다나와매출관리_운반비추가여부", "디어몰매출관리_운반비추가여부",
                            "거래처외상잔액_상계후잔액표시여부",
                            "매출손익계산여부_매입단가0", "매출손익계산여부_매출단가0",
                            "결산보고서_재고자산_재고장사용여부",
                            "사내게시판_사용여부", "사내게시판_첫화면표시",
                            "매출일괄처리_신규거래처_자동등록여부", "매출일괄처리_신규품목분류_자동등록여부",
                            "매출일괄처리_조립품_부품자동추가여부", "매출일괄처리_신규품목_자동등록여부",
                            "오픈마켓매출관리_사용자_상품번호_사용여부", "오픈마켓매출관리_샵킬러_사용여부", "오픈마켓매출관리_서비스이용료_적용여부",
                            "거래입력_기본창고_고정여부", "상품제조사_필수입력여부",
                            "조립품선택시_부품포함여부", "소수점자릿수_5포함반올림", "견적서_수량단위표시여부", "견적서_수량합계표시여부",
                            "견적서_출력일시_표시여부", "전자세금계산서_사용여부", "견적서_견적일자_표시여부"
                            ' The stored text goes in unchanged, so a value other than "True" or
                            ' "False" still shows.
                            .Cells(row_no, 1).CellType = celln
                            .Cells(row_no, 1).Text = varvalue

                        Case "매입단가처리방법"
                            .Cells(row_no, 1).CellType = celltype_PriceType
                            ' The stored value is a 1-based code: '2' in the base data, as an empty
                            ' cell saves (writeSpread환경변수2Local). A number outside the list is
                            ' shown as blank.
                            varvalue_int = CInt(varvalue) - 1

                            If varvalue_int >= 0 And varvalue_int <= UBound(str_매입단가처리) Then
                                varvalue = str_매입단가처리(varvalue_int)
                            Else
                                varvalue = ""
                            End If
                            .Cells(row_no, 1).Text = varvalue

                        Case "재고자산_평가방법"
                            .Cells(row_no, 1).CellType = celltype_StockType
                            ' Same conversion as the price case. A stored "2" gives index 1 and
                            ' shows "2=이동평균단가", while "3" gives index 2, above the UBound of 1,
                            ' and shows blank. An empty or non-numeric value makes CInt throw,
                            ' which ends the whole load in the Catch.
                            varvalue_int = CInt(varvalue) - 1

                            If varvalue_int >= 0 And varvalue_int <= UBound(str_재고자산평가) Then
                                varvalue = str_재고자산평가(varvalue_int)
                            Else
                                varvalue = ""
                            End If
                            .Cells(row_no, 1).Text = varvalue

                        Case "거래명세서_상품항목1"
                            .Cells(row_no, 1).CellType = celltype_거래명세서1

                            ' Longer stored names such as "상품분류코드" are shortened to the combo's
                            ' item text ("분류코드"). Any other value, including one already in short
                            ' form, passes through unchanged.
                            varvalue123 = varvalue
                            Select Case varvalue123
                                Case "상품분류코드"
                                    varvalue = "분류코드"
                                Case "상품분류명"
                                    varvalue = "분류명"
                                Case "상품제조사"
                                    varvalue = "제조사"
                                Case "상품모델명"
                                    varvalue = "모델명"
                            End Select

                            .Cells(row_no, 1).Text = varvalue

                        Case "거래명세서_상품항목2"
                            .Cells(row_no, 1).CellType = celltype_거래명세서2

                            ' Both empty and "상품명" become "품명", the only item in this list.
                            If varvalue = "" Then varvalue = "품명"
                            If varvalue = "상품명" Then varvalue = "품명"

                            .Cells(row_no, 1).Text = varvalue

                        Case "거래명세서_상품항목3"
                            .Cells(row_no, 1).CellType = celltype_거래명세서3

                            ' Same shortening as item 1, for "상품규격" and "상품단위"; anything else is
                            ' kept.
                            varvalue123 = varvalue
                            Select Case varvalue123
                                Case "상품규격"
                                    varvalue = "규격"
                                Case "상품단위"
                                    varvalue = "단위"
                            End Select

                            .Cells(row_no, 1).Text = varvalue

                        Case "거래명세서_외상잔액종류"
                            .Cells(row_no, 1).CellType = celltype_거래명세서_외상잔액종류
                            .Cells(row_no, 1).Text = varvalue

                        Case "거래명세서_공급받는자_1행"
                            .Cells(row_no, 1).CellType = celltype_거래명세서_공급받는자_1행
                            .Cells(row_no, 1).Text = varvalue

                        Case "거래명세서_공급받는자_2행"
                            .Cells(row_no, 1).CellType = celltype_거래명세서_공급받는자_2행
                            .Cells(row_no, 1).Text = varvalue

                        Case "거래명세서_공급받는자_3행"
                            .Cells(row_no, 1).CellType = celltype_거래명세서_공급받는자_3행
                            .Cells(row_no, 1).Text = varvalue

                        Case "거래명세서_공급받는자_4행"
                            .Cells(row_no, 1).CellType = celltype_거래명세서_공급받는자_4행
                            .Cells(row_no, 1).Text = varvalue


                        ' Estimate item values are written as stored, with no name shortening.
                        Case "견적서_상품항목1"
                            .Cells(row_no, 1).CellType = celltype_견적서1
                            .Cells(row_no, 1).Text = varvalue

                        Case "견적서_상품항목2"
                            .Cells(row_no, 1).CellType = celltype_견적서2
                            ' Only an empty value defaults to "품명" here; any other text is kept.
                            If varvalue = "" Then varvalue = "품명"
                            .Cells(row_no, 1).Text = varvalue

                        Case "견적서_상품항목3"
                            .Cells(row_no, 1).CellType = celltype_견적서3
                            .Cells(row_no, 1).Text = varvalue

                        ' Both approval-method settings share one combo cell type.
                        Case "다나와매출관리_승인처리방법"
                            .Cells(row_no, 1).CellType = celltype_매출관리_승인처리방법
                            .Cells(row_no, 1).Text = varvalue

                        Case "디어몰매출관리_승인처리방법"
                            .Cells(row_no, 1).CellType = celltype_매출관리_승인처리방법
                            .Cells(row_no, 1).Text = varvalue

                        Case "소수점자릿수_처리방법"
                            .Cells(row_no, 1).CellType = celltype_소수점자릿수처리
                            .Cells(row_no, 1).Text = varvalue

                        Case "전자세금계산서_서비스업체종류"
                            .Cells(row_no, 1).CellType = celltype_서비스업체종류
                            .Cells(row_no, 1).Text = varvalue

                        Case Else
                            If varname <> "" Then
                                .Cells(row_no, 1).CellType = celltype_label
                                .Cells(row_no, 1).Text = varvalue
                            Else
                                ' Offsets the increment below so a blanked record takes no row.
                                ' The row it may have added and styled is overwritten by the next
                                ' record or cut off by the final RowCount.
                                row_no -= 1
                            End If
                    End Select
                End With
                row_no += 1
            Loop
            ' Cuts off a trailing row left by a skipped last record, so RowCount equals the number
            ' of kept records.
            spread환경변수.ActiveSheet.RowCount = row_no
            ' Runs only when the loop finishes; an exception jumps straight to the Catch.
            dr.Close()
        Catch ex As Exception
            ' Rows written before the exception stay in the grid, and RowCount is not trimmed.
            rtn = False
            If b오류무시 = False Then
                MsgBox(ex.ToString, MsgBoxStyle.Critical)
            End If
        End Try
        Call DatabaseManager.resetodbcCmd(cmd, dr)

        ' Shows the grid again on every path that reaches this point, undoing the hide at the
        ' start.
        spread환경변수.Visible = True

        Return rtn
    End Function
End Class
