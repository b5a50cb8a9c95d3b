' Imports customer, product-category and product master data from a remote web server into local
' tables. Each public import builds a request URL from a base URL and an "id,password" string,
' loads the returned HTML table into the spread's active sheet, and maps the header labels to
' column indices. It then walks the rows and writes each one through the master-record classes.
' The EXCEL_COL_LIST_* holders are shared state: a checkFormat routine fills them after loadHTML,
' and the row loop reads cells through them, so that order must be kept. Saving can run inside one
' transaction, shows a progress form, and every exit path meets at reset_object for cleanup.
Option Strict Off
Option Explicit On

Imports System.Web.HttpUtility
Imports System.ComponentModel

Partial Public Class cls종합쇼핑몰매출주문서

    '2015.12.04 임시방편


    ''' <summary>
    ''' 종합쇼핑몰거래처를 html로 받아온다
    ''' </summary>
    ''' <param name="strID"></param>
    ''' <param name="strURLArg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function importHTML_거래처(ByVal bUseTrans As Boolean, ByRef spread As FarPoint.Win.Spread.FpSpread, _
                                      ByVal str상점명 As String, _
                                      ByVal strID As String, _
                                      ByVal strURLArg As String, _
                                      Optional ByVal str거래처코드 As String = "", _
                                      Optional ByVal str거래처명 As String = "", _
                                      Optional ByVal b거래처명갱신 As Boolean = False) As Boolean
        ' bRet is the return value and also tells the cleanup at reset_object whether to roll
        ' back; every early GoTo leaves it False.
        Dim bRet As Boolean = False
        ' bTransBegin is True only while a transaction opened by this call is still pending, so
        ' only such a transaction is committed or rolled back here.
        Dim bTransBegin As Boolean = False
        Dim odCmd1 As Odbc.OdbcCommand
        Dim odRd1 As Odbc.OdbcDataReader
        Dim strURL As String
        Dim cls종합쇼핑몰거래처정보 As New cls종합쇼핑몰거래처정보(scrid)
        Dim frm As New ProgressForm
        Dim i As Integer : Dim nCount As Integer
        Dim cls거래처 As cls거래처마스터
        Try
            ' strID holds "id,password". Item 0 goes out as id and item 1 is URL-encoded as pwd,
            ' so "shop1,p&w" gives "?id=shop1&pwd=p%26w"; the id is sent without encoding.
            strURL = strURLArg & "/customer.php"
            strURL = strURL & "?id=" & getSplitValue(strID, ",", 0)
            strURL = strURL & "&pwd=" & UrlEncode(getSplitValue(strID, ",", 1))

            ' When a customer code is given, the name is sent with it, even if the name is empty.
            If str거래처코드 <> "" Then
                strURL = strURL & "&ccode=" & UrlEncode(str거래처코드)       '2015.04.21 거래처코드 추가
                strURL = strURL & "&cname=" & UrlEncode(str거래처명)       '2015.04.21 거래처명 추가
            End If

            ' Rows are cleared first so that nCount below counts only what loadHTML puts in.
            spread.ActiveSheet.RowCount = 0
            bRet = Me.loadHTML(spread, "", strURL, "거래처")
            If Not bRet Then
                MsgBox("자료를 가져오는데 실패하였습니다. URL=" & strURL, vbCritical)
                GoTo reset_object
            End If

            ' Lets the UI repaint after the download before the sheet is scanned.
            Application.DoEvents()

            '-----------------------------------------------------------------------------------------------
            ' 가져온 결과 유효성 검사
            '-----------------------------------------------------------------------------------------------

            Me.checkFormat_거래처(spread)

            '-----------------------------------------------------------------------------------------------
            ' 레코드가 0건
            '-----------------------------------------------------------------------------------------------
            nCount = spread.ActiveSheet.RowCount
            ' An empty result counts as failure; it returns False before any transaction or
            ' command has been opened.
            If nCount <= 0 Then
                bRet = False
                MsgBox("자료가 없습니다.", vbInformation)
                GoTo reset_object
            End If

            '-----------------------------------------------------------------------------------------------
            ' progress bar
            '-----------------------------------------------------------------------------------------------

            frm.setMsg("가져온 거래처정보를 저장하고 있습니다...", False, False)
            frm.Show()
            Application.DoEvents()

            ' When bUseTrans is False no transaction is begun here, and neither the commit nor the
            ' rollback below runs.
            If bUseTrans Then
                beginTrans()
                bTransBegin = True
            End If


            ' The command and reader set up here are released by resetodbcCmd on every exit path,
            ' including the Catch.
            setodbcCmd(odCmd1, odRd1)

            ' One master object serves every row; initAll at the top of each pass clears the
            ' previous row's values so that blank cells don't inherit them.
            cls거래처 = New cls거래처마스터(scrid)
            For i = 0 To nCount - 1
                With cls거래처
                    .initAll()
                    ' HTML cells with no content come back as &nbsp;, so each field has it removed
                    ' before saving.
                    .거래처구분 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_거래처.거래처구분), "S").Replace("&nbsp;", "")
                    .거래처코드 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_거래처.거래처코드), "S").Replace("&nbsp;", "")
                    .거래처명 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_거래처.거래처명), "S").Replace("&nbsp;", "")
                    ' The trade name copies the customer name, and the plain postcode and address
                    ' below copy the business ones, so each pair is always equal after import.
                    .상호 = .거래처명
                    .사업자번호 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_거래처.사업자번호), "S").Replace("&nbsp;", "")
                    .대표자명 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_거래처.대표자명), "S").Replace("&nbsp;", "")
                    .사업장우편번호 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_거래처.우편번호), "S").Replace("&nbsp;", "")
                    .우편번호 = .사업장우편번호
                    .사업장주소 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_거래처.주소), "S").Replace("&nbsp;", "")
                    .주소 = .사업장주소
                    .업태 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_거래처.업태), "S").Replace("&nbsp;", "")
                    .업종 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_거래처.업종), "S").Replace("&nbsp;", "")
                    .전화 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_거래처.전화), "S").Replace("&nbsp;", "")
                    .팩스 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_거래처.팩스), "S").Replace("&nbsp;", "")
                    .전자우편 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_거래처.이메일), "S").Replace("&nbsp;", "")

                    ' A row is skipped only when both code and name are blank, so a row that has
                    ' just a name is still written.
                    If Trim(.거래처코드) <> "" Or Trim(.거래처명) <> "" Then
                        ' The first failed write ends the whole import with False, and the cleanup
                        ' rolls back if a transaction is open.
                        If .write거래처마스터레코드(cls거래처, DatabaseManager.cls기록종류.갱신, False) = False Then
                            bRet = False
                            GoTo reset_object
                        End If
                    End If
                End With
            Next
            ' Clearing bTransBegin after the commit keeps the cleanup at reset_object from rolling
            ' back work that is already committed.
            If bTransBegin Then
                commitTrans()
                bTransBegin = False
            End If

            bRet = True

            ' Jumps past the Catch to the shared cleanup that closes the command, hides the
            ' progress form and returns.
            GoTo reset_object

        Catch ex As Exception
            ' After the Catch, flow falls through to reset_object, so resetodbcCmd and Hide run a
            ' second time there; bTransBegin is cleared so the rollback is not repeated.
            If bTransBegin Then rollbackTrans()
            bTransBegin = False
            resetodbcCmd(odCmd1, odRd1)
            frm.Hide()
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

reset_object:
        resetodbcCmd(odCmd1, odRd1)

        ' Rolls back only when a transaction is still open and the import failed.
        If bTransBegin And bRet = False Then rollbackTrans()

        frm.Hide()
        frm.Dispose()

        Return bRet
    End Function

    ''' <summary>
    ''' Declared without a return type, so it returns Object. It tests the sheet's RowCount, not its
    ''' column count, so a sheet with no rows leaves every index in EXCEL_COL_LIST_상품분류 as it was
    ''' before and returns False.
    ''' </summary>
    Private Function checkFormat_상품분류(ByVal spread As FarPoint.Win.Spread.FpSpread)
        ' Maps column labels to the column indices in EXCEL_COL_LIST_상품분류. The caller ignores
        ' the result.
        Dim bRet As Boolean = False
        Dim i As Integer : Dim nColIdx As Integer
        Dim strFldNm As String
        Dim tmpStr As String
        Dim nColCount As Integer
        Dim sheet As FarPoint.Win.Spread.SheetView

        sheet = spread.ActiveSheet
        nColCount = sheet.RowCount
        If nColCount <= 0 Then
            '자료 없음
            checkFormat_상품분류 = False
            Exit Function
        End If

        nColIdx = 0
        ' COUNT records every column of the sheet, even when the label scan below stops earlier.
        EXCEL_COL_LIST_상품분류.COUNT = sheet.ColumnCount

        ' The scan stops at the first blank label and ignores unknown labels. A label that does
        ' not appear keeps its old index, and a repeated label takes the later column. Example:
        ' labels "대분류코드", "대분류명", "" set 대분류코드=0 and 대분류명=1, then stop at column 2.
        For i = 0 To sheet.ColumnCount - 1
            strFldNm = checknull(sheet.Columns(i).Label, "S")
            If strFldNm = "" Then
                '칼럼 끝
                Exit For
            End If

            tmpStr = strFldNm
            Select Case tmpStr
                Case "대분류명"
                    EXCEL_COL_LIST_상품분류.대분류명 = i
                Case "중분류명"
                    EXCEL_COL_LIST_상품분류.중분류명 = i
                Case "소분류명"
                    EXCEL_COL_LIST_상품분류.소분류명 = i
                Case "세분류명"
                    EXCEL_COL_LIST_상품분류.세분류명 = i
                Case "대분류코드"
                    EXCEL_COL_LIST_상품분류.대분류코드 = i
                Case "중분류코드"
                    EXCEL_COL_LIST_상품분류.중분류코드 = i
                Case "소분류코드"
                    EXCEL_COL_LIST_상품분류.소분류코드 = i
                Case "세분류코드"
                    EXCEL_COL_LIST_상품분류.세분류코드 = i
            End Select

        Next

        bRet = True
        sheet = Nothing

        Return bRet
    End Function

    ''' <summary>
    ''' 종합쇼핑몰상품분류를 html로 받아온다
    ''' </summary>
    ''' <param name="spread"></param>
    ''' <param name="strURLArg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function importHTML_상품분류(ByVal bUseTrans As Boolean, ByRef spread As FarPoint.Win.Spread.FpSpread, _
                                          ByVal str상점명 As String, _
                                          ByVal strID As String, _
                                          ByVal strURLArg As String, _
                                          Optional ByVal str분류코드 As String = "") As Boolean
        Dim bRet As Boolean = False
        Dim bTransBegin As Boolean = False
        Dim odCmd1 As Odbc.OdbcCommand
        Dim odRd1 As Odbc.OdbcDataReader
        Dim strURL As String
        Dim cls종합쇼핑몰상품분류 As New cls종합쇼핑몰상품분류(scrid)
        Dim cls종합쇼핑몰상품정보 As New cls종합쇼핑몰상품정보(scrid)
        Dim frm As New ProgressForm
        Dim i As Integer : Dim nCount As Integer

        Dim str대분류 As String : Dim str중분류 As String : Dim str소분류 As String : Dim str세분류 As String
        Dim str상위분류 As String
        Dim cls상품분류 As cls상품분류
        Try
            strURL = strURLArg & "/category.php"
            strURL = strURL & "?id=" & getSplitValue(strID, ",", 0)
            strURL = strURL & "&pwd=" & UrlEncode(getSplitValue(strID, ",", 1))
            ' The category code is cut into 6-character segments, sent unencoded. A 14-character
            ' "AAAAAABBBBBBCC" sends ccode1=AAAAAA, ccode2=BBBBBB and ccode3=CC; ccode4 takes
            ' everything from character 19 on.
            If str분류코드 <> "" Then
                strURL = strURL & "&ccode1=" & Mid(str분류코드, 1, 6)
                If Len(str분류코드) > 6 Then
                    strURL = strURL & "&ccode2=" & Mid(str분류코드, 7, 6)
                    If Len(str분류코드) > 12 Then
                        strURL = strURL & "&ccode3=" & Mid(str분류코드, 13, 6)
                        If Len(str분류코드) > 18 Then
                            strURL = strURL & "&ccode4=" & Mid(str분류코드, 19)
                        End If
                    End If
                End If
            End If

            ' Unlike the other two imports, this one does not set the sheet's RowCount to 0 before
            ' the load.
            bRet = Me.loadHTML(spread, "", strURL, "상품분류")
            If Not bRet Then
                MsgBox("자료를 가져오는데 실패하였습니다. URL=" & strURL, vbCritical)
                GoTo reset_object
            End If

            Application.DoEvents()

            '-----------------------------------------------------------------------------------------------
            ' 가져온 결과 유효성 검사
            '-----------------------------------------------------------------------------------------------

            Call Me.checkFormat_상품분류(spread)

            '-----------------------------------------------------------------------------------------------
            ' 레코드가 0건
            '-----------------------------------------------------------------------------------------------
            nCount = spread.ActiveSheet.RowCount
            If nCount <= 0 Then
                bRet = False
                MsgBox("자료가 없습니다.", vbInformation)
                GoTo reset_object
            End If

            '-----------------------------------------------------------------------------------------------
            ' progress bar
            '-----------------------------------------------------------------------------------------------

            frm.setMsg("가져온 상품분류를 저장하고 있습니다...", False, False)
            frm.Show()
            Application.DoEvents()

            If bUseTrans Then
                beginTrans()
                bTransBegin = True
            End If

            setodbcCmd(odCmd1, odRd1)

            cls종합쇼핑몰상품정보.상점명 = str상점명
            cls상품분류 = New cls상품분류(scrid)
            ' The parent code is set for each written row from the deepest non-empty level in that
            ' row.
            str대분류 = "" : str중분류 = "" : str소분류 = "" : str세분류 = "" : str상위분류 = ""

            For i = 0 To nCount - 1
                With cls종합쇼핑몰상품분류
                    .initData()
                    .상점명 = str상점명

                    ' The deepest non-empty code among the four decides the category's level, its
                    ' name column and its parent.
                    str대분류 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_상품분류.대분류코드), "S").Replace("&nbsp;", "")
                    str중분류 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_상품분류.중분류코드), "S").Replace("&nbsp;", "")
                    str소분류 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_상품분류.소분류코드), "S").Replace("&nbsp;", "")
                    str세분류 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_상품분류.세분류코드), "S").Replace("&nbsp;", "")

                    ' Rows with no top-level code are skipped entirely and write nothing.
                    If str대분류 <> "" Then
                        ' The full code joins all four parts. Example: 대 "01", 중 "02" and 소 and 세
                        ' empty give 분류코드 "0102", level 2, the name from 중분류명 and parent "01".
                        .분류코드 = str대분류 + str중분류 + str소분류 + str세분류
                        If str세분류 <> "" Then
                            .분류명 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_상품분류.세분류명), "S").Replace("&nbsp;", "")
                            .분류단계 = 4
                            str상위분류 = str대분류 + str중분류 + str소분류
                        ElseIf str소분류 <> "" Then
                            .분류명 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_상품분류.소분류명), "S").Replace("&nbsp;", "")
                            .분류단계 = 3
                            str상위분류 = str대분류 + str중분류
                        ElseIf str중분류 <> "" Then
                            .분류명 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_상품분류.중분류명), "S").Replace("&nbsp;", "")
                            .분류단계 = 2
                            str상위분류 = str대분류
                        ElseIf str대분류 <> "" Then
                            .분류명 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_상품분류.대분류명), "S").Replace("&nbsp;", "")
                            .분류단계 = 1
                            str상위분류 = ""
                        End If
                        ' The 만상 code and name start as copies of the incoming code and name.
                        .만상_분류코드 = .분류코드
                        .만상_분류명 = .분류명

                        ' The record is first written with both flags "N" and only raised to "Y"
                        ' after the category master is saved, so without a transaction a row that
                        ' fails partway keeps "N".
                        .매칭여부 = "N"
                        .만상등록여부 = "N"

                        ' With 갱신 as the record kind, a failure leaves bRet False and goes
                        ' straight to cleanup.
                        If .write레코드(DatabaseManager.cls기록종류.갱신, False) = False Then
                            bRet = False
                            GoTo reset_object
                        End If

                        ' initKey and initData clear the values left from the previous row before
                        ' the fields are filled again.
                        cls상품분류.initKey()
                        cls상품분류.initData()
                        cls상품분류.상품분류코드 = .분류코드
                        cls상품분류.상품분류명 = .분류명
                        ' The parent comes from the branch above; it is empty for a level-1
                        ' category.
                        cls상품분류.상품분류상위코드 = str상위분류
                        cls상품분류.상품분류단계 = .분류단계

                        ' A failure here leaves the shopping-mall category row already written;
                        ' only an open transaction undoes it.
                        If cls상품분류.write상품분류레코드(cls상품분류, DatabaseManager.cls기록종류.갱신, False) = False Then
                            bRet = False
                            GoTo reset_object
                        End If

                        ' 만상등록여부 is set to "Y" and stored through update만상등록여부 before 매칭여부 is set
                        ' through update만상상품분류; either failure aborts with False.
                        .만상등록여부 = "Y"
                        If .update만상등록여부() = False Then bRet = False : GoTo reset_object

                        .매칭여부 = "Y"
                        If .update만상상품분류() = False Then bRet = False : GoTo reset_object

                    End If
                End With
            Next
            ' The commit comes only after every row has been written, so with a transaction a
            ' single failing row discards the whole batch.
            If bTransBegin Then
                commitTrans()
                bTransBegin = False
            End If

            bRet = True

            GoTo reset_object

        Catch ex As Exception
            If bTransBegin Then rollbackTrans()
            bTransBegin = False
            resetodbcCmd(odCmd1, odRd1)
            frm.Hide()
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

reset_object:
        resetodbcCmd(odCmd1, odRd1)

        If bTransBegin And bRet = False Then rollbackTrans()

        frm.Hide()
        frm.Dispose()

        Return bRet
    End Function

    ''' <summary>
    ''' Works like checkFormat_상품분류 but fills EXCEL_COL_LIST_상품: it returns Object, tests RowCount,
    ''' leaves missing labels at their old index and stops at the first blank label.
    ''' </summary>
    Private Function checkFormat_상품(ByVal spread As FarPoint.Win.Spread.FpSpread)
        ' Maps product column labels to indices in EXCEL_COL_LIST_상품. The caller ignores the
        ' result.
        Dim bRet As Boolean = False
        Dim i As Integer : Dim nColIdx As Integer
        Dim strFldNm As String
        Dim tmpStr As String
        Dim nColCount As Integer
        Dim sheet As FarPoint.Win.Spread.SheetView

        sheet = spread.ActiveSheet
        nColCount = sheet.RowCount
        If nColCount <= 0 Then
            '자료 없음
            checkFormat_상품 = False
            Exit Function
        End If

        nColIdx = 0
        ' COUNT records every column of the sheet, even when the label scan below stops earlier.
        EXCEL_COL_LIST_상품.COUNT = sheet.ColumnCount

        ' Only the nine labels listed in the Select Case are mapped; a repeated label takes its
        ' later column.
        For i = 0 To sheet.ColumnCount - 1
            strFldNm = checknull(sheet.Columns(i).Label, "S")
            If strFldNm = "" Then
                '칼럼 끝
                Exit For
            End If

            tmpStr = strFldNm
            Select Case tmpStr
                Case "상품분류코드"
                    EXCEL_COL_LIST_상품.상품분류코드 = i
                Case "상품제조사"
                    EXCEL_COL_LIST_상품.상품제조사 = i
                Case "상품모델명"
                    EXCEL_COL_LIST_상품.상품모델명 = i
                Case "상품코드"
                    EXCEL_COL_LIST_상품.상품코드 = i
                Case "상품명"
                    EXCEL_COL_LIST_상품.상품명 = i
                Case "상품규격"
                    EXCEL_COL_LIST_상품.상품규격 = i
                Case "상품단위"
                    EXCEL_COL_LIST_상품.상품단위 = i
                Case "매입단가"
                    EXCEL_COL_LIST_상품.매입단가 = i
                Case "매출단가"
                    EXCEL_COL_LIST_상품.매출단가 = i
            End Select
        Next

        bRet = True
        sheet = Nothing

        Return bRet
    End Function

    ''' <summary>
    ''' 종합쇼핑몰상품정보를 html로 받아온다
    ''' </summary>
    ''' <param name="strID"></param>
    ''' <param name="strURLArg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function importHTML_상품(ByVal bUseTrans As Boolean, ByRef spread As FarPoint.Win.Spread.FpSpread, _
                                      ByVal str상점명 As String, _
                                      ByVal strID As String, _
                                      ByVal strURLArg As String, _
                                      Optional ByVal str상품코드 As String = "", _
                                      Optional ByVal b전체 As Boolean = False) As Boolean
        Dim bRet As Boolean = False
        Dim bTransBegin As Boolean = False
        Dim odCmd1 As Odbc.OdbcCommand
        Dim odRd1 As Odbc.OdbcDataReader
        Dim strURL As String
        Dim strURL_chk As String
        Dim cls종합쇼핑몰상품분류 As New cls종합쇼핑몰상품분류(scrid)
        Dim cls종합쇼핑몰상품정보 As New cls종합쇼핑몰상품정보(scrid)
        Dim frm As New ProgressForm
        Dim b상품삭제 As Boolean
        Dim i As Integer : Dim nCount As Integer
        Dim cls상품 As cls상품마스터
        Try
            strURL = strURLArg & "/products.php"
            strURL = strURL & "?id=" & getSplitValue(strID, ",", 0)
            strURL = strURL & "&pwd=" & UrlEncode(getSplitValue(strID, ",", 1))
            ' The product code is appended without URL encoding.
            If str상품코드 <> "" Then
                strURL = strURL & "&pcode=" & str상품코드
            End If
            ' Without b전체 no suziptype parameter is sent at all.
            If b전체 Then strURL = strURL & "&suziptype=" & "all"      '전체 자료를 가져오려면 all

            ' A second URL with the same credentials points at productsChk.php; sendProductsCheck
            ' uses it once for each saved product.
            strURL_chk = strURLArg & "/productsChk.php"
            strURL_chk = strURL_chk & "?id=" & getSplitValue(strID, ",", 0)
            strURL_chk = strURL_chk & "&pwd=" & UrlEncode(getSplitValue(strID, ",", 1))
            ' Rows are cleared first so that nCount below counts only what loadHTML puts in.
            spread.ActiveSheet.RowCount = 0
            bRet = Me.loadHTML(spread, "", strURL, "상품")
            ' The spread is hidden right after loading and is not shown again in this method,
            ' whichever way it exits.
            spread.Visible = False  '처리시간을 줄이기 위해서.
            If Not bRet Then
                MsgBox("자료를 가져오는데 실패하였습니다. URL=" & strURL, vbCritical)
                GoTo reset_object
            End If

            Application.DoEvents()

            '-----------------------------------------------------------------------------------------------
            ' 가져온 결과 유효성 검사
            '-----------------------------------------------------------------------------------------------

            Call Me.checkFormat_상품(spread)

            '-----------------------------------------------------------------------------------------------
            ' 레코드가 0건
            '-----------------------------------------------------------------------------------------------
            nCount = spread.ActiveSheet.RowCount
            ' An empty result returns False before any transaction or command has been opened.
            If nCount <= 0 Then
                bRet = False
                MsgBox("자료가 없습니다.", vbInformation)
                GoTo reset_object
            End If

            '-----------------------------------------------------------------------------------------------
            ' progress bar
            '-----------------------------------------------------------------------------------------------

            frm.setMsg("가져온 상품정보를 저장하고 있습니다...", False, False)
            frm.Show()
            Application.DoEvents()

            ' When bUseTrans is False no transaction is begun here, and neither the commit nor the
            ' rollback below runs.
            If bUseTrans Then
                beginTrans()
                bTransBegin = True
            End If

            setodbcCmd(odCmd1, odRd1)

            cls상품 = New cls상품마스터(scrid)

            ' b상품삭제 is set False once before the loop and passed to every write상품마스터레코드 call.
            b상품삭제 = False

            ' Every failure inside this loop throws instead of jumping to reset_object, so all of
            ' them reach the Catch, which rolls back and reports.
            For i = 0 To nCount - 1
                With cls종합쇼핑몰상품정보
                    .initData()
                    .상점명 = str상점명
                    .분류코드 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_상품.상품분류코드), "S").Replace("&nbsp;", "")
                    .분류명 = ""             '금지.이거 꼭 달아놔.분류명은 매칭된 상품분류로 구한다.
                    .제조사 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_상품.상품제조사), "S").Replace("&nbsp;", "")
                    .모델명 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_상품.상품모델명), "S").Replace("&nbsp;", "")
                    .상품코드 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_상품.상품코드), "S").Replace("&nbsp;", "")
                    .상품명 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_상품.상품명), "S").Replace("&nbsp;", "")
                    .규격 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_상품.상품규격), "S").Replace("&nbsp;", "")
                    .단위 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_상품.상품단위), "S").Replace("&nbsp;", "")

                    ' Rows lacking either a category code or a product code are skipped before any
                    ' price cell is converted.
                    If Trim(.분류코드) <> "" And Trim(.상품코드) <> "" Then        '분류코드와 상품코드가 있을때만.

                        ' The cell text has &nbsp; stripped first and only then goes through the
                        ' "D" conversion before CDbl.
                        .매입가격 = CDbl(checknull(checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_상품.매입단가), "S").Replace("&nbsp;", ""), "D"))
                        .매입부가세포함여부 = "N"
                        ' The VAT-included flags come from g_작업환경 for every row, not from the
                        ' downloaded data.
                        If g_작업환경.b부가세포함매입단가 Then .매입부가세포함여부 = "Y"
                        ' The wholesale price is always 0, and the retail price is taken from the
                        ' 매출단가 column.
                        .도매가격 = 0
                        .소매가격 = CDbl(checknull(checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_상품.매출단가), "S").Replace("&nbsp;", ""), "D"))
                        .매출부가세포함여부 = "N"
                        If g_작업환경.b부가세포함단가 Then .매출부가세포함여부 = "Y"

                        .만상_상품코드 = .상품코드
                        .만상_상품명 = .상품명
                        .만상_규격 = .규격
                        .만상_단위 = .단위

                        .매칭여부 = "N"
                        .만상등록여부 = "N"

                        ' Unlike the category import, write레코드 receives True as its second
                        ' argument here.
                        If .write레코드(DatabaseManager.cls기록종류.갱신, True) = False Then
                            Throw New Exception("상품정보 저장 중 오류가 발생되었습니다.")
                        End If

                        ' initKey and initData clear the previous product before its fields are
                        ' copied from the shopping-mall record.
                        cls상품.initKey()
                        cls상품.initData()

                        cls상품.상품분류코드 = .분류코드
                        cls상품.상품코드 = .상품코드
                        cls상품.상품명 = .상품명
                        cls상품.상품제조사 = .제조사
                        cls상품.상품모델명 = .모델명
                        cls상품.상품규격 = .규격
                        cls상품.상품단위 = .단위
                        cls상품.매입가격 = .매입가격
                        cls상품.매입가격세액포함여부 = .매입부가세포함여부
                        cls상품.상품도매출가격 = .도매가격
                        cls상품.상품소매출가격 = .소매가격

                        ' The master record receives the purchase price and its VAT flag, but the
                        ' 매출부가세포함여부 flag set above is not copied into it.
                        If cls상품.write상품마스터레코드(cls상품, DatabaseManager.cls기록종류.갱신, False, False, True, b상품삭제) = False Then
                            Throw New Exception("만상 상품정보 저장 중 오류가 발생되었습니다.")
                        End If

                        '2015.12.23 샵킬러 웹서버에 품절처리 수정 요청 전송
                        If Not Me.sendProductsCheck(strURL_chk, .상품코드) Then
                            Throw New Exception("가져온 상품을 샵킬러 서버에 알리는 중 오류가 발생되었습니다.")
                        End If

                        ' The flags move to "Y" only after both saves and the server notice
                        ' succeed.
                        .만상등록여부 = "Y"
                        If .update만상등록여부() = False Then
                            Throw New Exception("만상등록여부 갱신 중 오류가 발생되었습니다.")
                        End If

                        .매칭여부 = "Y"
                        If .update만상상품정보() = False Then
                            Throw New Exception("매칭여부 갱신 중 오류가 발생되었습니다.")
                        End If
                    End If
                End With
            Next
            ' The commit and the Catch both clear bTransBegin, so the rollback at reset_object
            ' does not act on a finished transaction.
            If bTransBegin Then
                commitTrans()
                bTransBegin = False
            End If


            ' No GoTo follows here: on success, flow leaves the Try and falls through to
            ' reset_object.
            bRet = True

        Catch ex As Exception
            ' bRet is reset to False here because an exception can come after earlier steps have
            ' already set it.
            bRet = False
            If bTransBegin Then rollbackTrans()
            bTransBegin = False
            resetodbcCmd(odCmd1, odRd1)
            frm.Hide()
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

reset_object:
        resetodbcCmd(odCmd1, odRd1)

        ' This checks only bTransBegin, not bRet.
        If bTransBegin Then rollbackTrans()

        frm.Hide()
        ' The form is disposed on every path, so it is never reused after this call.
        frm.Dispose()

        Return bRet
    End Function

End Class
