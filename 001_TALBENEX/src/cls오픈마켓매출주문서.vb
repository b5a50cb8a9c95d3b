' Represents one open-market sales order: it can create the order table, search orders into a
' FarPoint spread grid, bound field widths and record approval results. Callers set the 검색조건
' fields before calling loadSpread, which reads them to build a filtered SELECT and writes the
' displayed row count back into 검색결과_n자료개수. The spread's column positions follow the order of
' strFieldList, so the Case numbers in loadSpread depend on that array. update승인여부 finds its row
' by the 오픈마켓번호 and 주문번호 pair, which the table's u1 unique constraint keeps to at most one row.
' The constructor runs initKey and initData, so a new instance starts from the same blank values
' that later calls reset to.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Imports FarPoint.Win.Spread

Partial Public Class cls오픈마켓매출주문서

    '//화면ID

    '===============================================
    Public Const clsName As String = "오픈마켓매출주문서"
    '===============================================

    Public ID As Long

    Public 주문상태명 As String
    Public 주문자우편번호 As String
    Public 주문자주소 As String
    Public 주문자상호 As String
    Public 주문자사업자번호 As String
    Public 주문자대표자명 As String
    Public 주문자업태 As String
    Public 주문자종목 As String
    ''' <summary>
    ''' initData and update승인여부 both set this to "0". loadSpread paints the amount cells red when it
    ''' reads "1".
    ''' </summary>
    Public 금액변동여부 As String

    ''' <summary>
    ''' Two field declarations share this line through the colon separator.
    ''' </summary>
    Public 결제방법명 As String : Public 결제카드계좌 As String
    Public 결제상태명 As String
    Public 입금예정자 As String
    Public 영수증발행 As String
    Public 배송방법명 As String
    Public 배송상태명 As String
    Public 배송메모 As String

    '//사용자가 계좌이체로 결제한 경우
    Public 만상_은행코드 As String
    ''' <summary>
    ''' init계좌정보 clears these account fields together with 은행명 and 계좌번호.
    ''' </summary>
    Public 만상_은행명 As String
    Public 만상_개설번호 As String
    Public 만상_계좌번호 As String
    Public 만상_계좌명 As String

    '//사용자가 신용카드로 결제한 경우
    Public 만상_카드구분 As String
    Public 만상_카드번호 As String
    Public 만상_카드명 As String

    ''' <summary>
    ''' Each order instance creates its own product object when it is constructed, passing an empty
    ''' string argument.
    ''' </summary>
    Public m_cls주문상품 As New cls오픈마켓매출주문상품("")
    ''' <summary>
    ''' The array index is the spread column index in loadSpread: ID is 0, 오픈마켓번호 is 1, and so on up
    ''' to 금액변동여부 at 49. Index 11 (할인금액합계) is not a table column; loadSpread computes it. The
    ''' trailing empty entry at 50 makes the 0-to-50 column loop leave its last cell blank.
    ''' </summary>
    Public strFieldList() As String = {"ID", _
                                       "오픈마켓번호", _
                                       "주문번호", _
                                       "주문일자", _
                                       "주문자명", _
                                       "주문자아이디", _
                                       "주문금액", _
                                       "사용적립금", _
                                       "사용이머니", _
                                       "사용쿠폰금액", _
                                       "기타할인금액", _
                                       "할인금액합계", _
                                       "배송방법", _
                                       "배송비", _
                                       "서비스이용료", _
                                       "후불광고비", _
                                       "결제금액", _
                                       "결제방법", _
                                       "결제카드계좌", _
                                       "결제일자", _
                                       "입금예정자", _
                                       "주문상태", _
                                       "결제상태", _
                                       "배송상태", _
                                       "승인여부", _
                                       "취소여부", _
                                       "영수증발행", _
                                       "판매자메모", _
                                       "배송메모", _
                                       "배송일자", _
                                       "주문자이메일", _
                                       "주문자전화번호", _
                                       "주문자휴대폰", _
                                       "주문자우편번호", _
                                       "주문자주소", _
                                       "주문자상호", _
                                       "주문자사업자번호", _
                                       "주문자대표자명", _
                                       "주문자업태", _
                                       "주문자종목", _
                                       "수령인명", _
                                       "수령인전화번호", _
                                       "수령인휴대폰", _
                                       "수령인우편번호", _
                                       "수령인주소", _
                                       "배송회사", _
                                       "송장번호", _
                                       "승인일자", _
                                       "승인번호", _
                                       "금액변동여부", _
                                       ""}

    '//검색조건
    Public 검색조건_오픈마켓번호 As String = ""
    ''' <summary>
    ''' An empty string for any of these status or method conditions means loadSpread adds no filter
    ''' for it.
    ''' </summary>
    Public 검색조건_주문상태 As String = ""
    Public 검색조건_결제상태 As String = ""
    Public 검색조건_배송상태 As String = ""
    Public 검색조건_배송방법 As String = ""
    ''' <summary>
    ''' The start and end dates are compared with 결제일자, not 주문일자. Both ends are inclusive.
    ''' </summary>
    Public 검색조건_시작일자 As DateTime
    Public 검색조건_종료일자 As DateTime
    ''' <summary>
    ''' When this is False, loadSpread requires an exact match on both 승인여부 and 취소여부, as set by the
    ''' next two flags.
    ''' </summary>
    Public 검색조건_b전체 As Boolean = False
    Public 검색조건_b승인여부 As Boolean = False
    Public 검색조건_b취소여부 As Boolean = False
    Public 검색조건_검색어 As String = ""
    ''' <summary>
    ''' When this is True, the 검색조건_n최대개수 cap is ignored.
    ''' </summary>
    Public 검색조건_b인증여부 As Boolean = False
    ''' <summary>
    ''' Zero means no cap on the number of rows shown.
    ''' </summary>
    Public 검색조건_n최대개수 As Int32
    ''' <summary>
    ''' An output written by loadSpread: the number of rows actually put into the spread, after any
    ''' cap.
    ''' </summary>
    Public 검색결과_n자료개수 As Int32

    '//oracle에서 table name은 30자리로 제한, 필드는 255자리로 제한
    '//제약명은 전체DB에서 kye값을 가짐, 30으로 제한, user, public구분없음
    Public Shared TBLNAME_오픈마켓매출주문서 As String = "오픈마켓매출주문서"

    ''' <summary>
    ''' Sets the screen id first, then clears the key fields, then clears all data fields. This
    ''' leaves the object in the same state that initData produces later.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")

        scrid = scr_id
        initKey()
        initData()

    End Sub

    ''' <summary>
    ''' Clears the two fields that together form the u1 unique key, which update승인여부 uses in its
    ''' WHERE clause.
    ''' </summary>
    Private Sub initKey()
        오픈마켓번호 = ""
        주문번호 = ""
    End Sub

    ''' <summary>
    ''' Every date is set to 0001-01-01, which loadSpread treats as empty and shows as a blank cell.
    ''' The flags start at the same values as the table defaults: "N" for 승인여부 and 취소여부, and "0" for
    ''' 금액변동여부.
    ''' </summary>
    Public Sub initData()
        Me.주문일자 = Date.Parse("0001-01-01")
        Me.주문금액 = 0
        Me.주문상태 = ""
        Me.주문자명 = ""
        Me.주문자아이디 = ""
        Me.주문자이메일 = ""
        Me.주문자전화번호 = ""
        Me.주문자휴대폰 = ""
        Me.주문자우편번호 = ""
        Me.주문자주소 = ""
        Me.주문자상호 = ""
        Me.주문자사업자번호 = ""
        Me.주문자대표자명 = ""
        Me.주문자업태 = ""
        Me.주문자종목 = ""
        Me.수령인명 = ""
        Me.수령인전화번호 = ""
        Me.수령인휴대폰 = ""
        Me.수령인우편번호 = ""
        Me.수령인주소 = ""
        Me.사용적립금 = 0
        Me.사용쿠폰금액 = 0
        Me.사용이머니 = 0
        Me.기타할인금액 = 0
        Me.결제금액 = 0
        Me.서비스이용료 = 0
        Me.후불광고비 = 0
        Me.금액변동여부 = "0"
        Me.결제방법 = ""
        Me.결제카드계좌 = ""
        Me.결제상태 = ""
        Me.결제일자 = Date.Parse("0001-01-01")
        Me.입금예정자 = ""
        Me.영수증발행 = ""
        Me.배송방법 = ""
        Me.배송비 = 0
        Me.배송상태 = ""
        Me.배송일자 = Date.Parse("0001-01-01")
        Me.배송회사 = ""
        Me.송장번호 = ""
        Me.판매자메모 = ""
        Me.배송메모 = ""
        Me.승인여부 = "N"
        Me.취소여부 = "N"
        Me.승인일자 = Date.Parse("0001-01-01")
        Me.승인번호 = 0
        Me.전표일자 = Date.Parse("0001-01-01")
        Me.전표번호 = 0
        Me.매입전표일자 = Date.Parse("0001-01-01")
        Me.매입전표번호 = 0
        ' Account and card details are reset by their own methods, so either one can also be
        ' cleared separately when the payment method changes.
        Me.init계좌정보()
        Me.init카드정보()
        Me.상품번호 = ""
        Me.상품명 = ""
        Me.제조사 = ""
        Me.수량 = 0
        Me.단가 = 0
        Me.공급가액 = 0
        Me.세액 = 0
        Me.합계금액 = 0
    End Sub

    ''' <summary>
    ''' Clears both the plain bank and account fields and every 만상_ account field.
    ''' </summary>
    Public Sub init계좌정보()
        Me.은행명 = ""
        Me.계좌번호 = ""
        Me.만상_은행코드 = ""
        Me.만상_개설번호 = ""
        Me.만상_계좌번호 = ""
        Me.만상_은행명 = ""
        Me.만상_계좌명 = ""
    End Sub

    ''' <summary>
    ''' Clears both the plain card fields and every 만상_ card field.
    ''' </summary>
    Public Sub init카드정보()
        Me.카드명 = ""
        Me.카드번호 = ""
        Me.만상_카드구분 = ""
        Me.만상_카드번호 = ""
        Me.만상_카드명 = ""
    End Sub

    ''' <summary>
    ''' Builds and runs CREATE TABLE. The result is False only when g_canDoQuery refuses. Any
    ''' exception from execution, such as one raised because the table already exists, is swallowed,
    ''' and the result is still True.
    ''' </summary>
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        Dim ret As Boolean = True

        Dim odbcCmd As OdbcCommand = Nothing
        Dim udtRs As OdbcDataReader = Nothing

        Try
            ' Shows a retry message and returns before touching the database or preparing a
            ' command.
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            '//table구조 변경시에는 cls데이터테이블.vb 수정
            cls데이터테이블.initFirst()

            ' Fills odbcCmd and udtRs by reference. The resetodbcCmd call after the Try is its
            ' pair and runs whether or not execution succeeded.
            DatabaseManager.setodbcCmd(odbcCmd, udtRs)

            Dim strSQL As String = "CREATE TABLE " & TBLNAME_오픈마켓매출주문서
            strSQL &= "("

            ' MySQL uses AUTO_INCREMENT. Every other database type gets IDENTITY(1,1), which is
            ' SQL Server syntax.
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                strSQL &= "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL &= "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            strSQL &= "오픈마켓번호        char(02) not NULL default '',"
            strSQL &= "주문번호            varchar(64) not NULL default '',"
            strSQL &= "주문일자            datetime not NULL ,"
            ' Nothing is added after g_strFloat here, so that string must supply both the column
            ' type and the trailing comma before the next column.
            strSQL &= "주문금액            " & DatabaseManager.g_strFloat
            strSQL &= "주문상태            varchar(32) NULL ,"
            strSQL &= "주문자명            varchar(64) NULL ,"
            strSQL &= "주문자아이디        varchar(32) NULL ,"
            strSQL &= "주문자이메일        varchar(128) NULL ,"
            strSQL &= "주문자전화번호      varchar(64) NULL ,"
            strSQL &= "주문자휴대폰        varchar(64) NULL ,"
            strSQL &= "주문자우편번호      varchar(11) NULL ,"
            strSQL &= "주문자주소          varchar(255) NULL ,"
            strSQL &= "주문자상호          varchar(64) NULL ,"
            strSQL &= "주문자사업자번호    varchar(14) NULL ,"
            strSQL &= "주문자대표자명      varchar(32) NULL ,"
            strSQL &= "주문자업태          varchar(50) NULL ,"
            strSQL &= "주문자종목          varchar(255) NULL ,"
            strSQL &= "수령인명            varchar(64) NULL ,"
            strSQL &= "수령인전화번호      varchar(64) NULL ,"
            strSQL &= "수령인휴대폰        varchar(64) NULL ,"
            strSQL &= "수령인우편번호      varchar(11) NULL ,"
            strSQL &= "수령인주소          varchar(255) NULL ,"
            strSQL &= "사용적립금          " & DatabaseManager.g_strFloat
            strSQL &= "사용이머니          " & DatabaseManager.g_strFloat
            strSQL &= "사용쿠폰금액        " & DatabaseManager.g_strFloat
            strSQL &= "기타할인금액        " & DatabaseManager.g_strFloat
            strSQL &= "결제금액            " & DatabaseManager.g_strFloat
            strSQL &= "서비스이용료        " & DatabaseManager.g_strFloat
            strSQL &= "후불광고비          " & DatabaseManager.g_strFloat
            ' Defaults to '0', matching initData and the reset done by update승인여부.
            strSQL &= "금액변동여부        char(01) null default '0',"
            strSQL &= "결제방법            varchar(03) NULL ,"
            strSQL &= "결제카드계좌        varchar(64) NULL ,"
            strSQL &= "결제상태            varchar(03) NULL ,"
            strSQL &= "결제일자            datetime NULL ,"
            strSQL &= "입금예정자          varchar(64) NULL ,"
            strSQL &= "영수증발행          varchar(03) NULL ,"
            strSQL &= "배송방법            varchar(32) NULL ,"
            strSQL &= "배송비              " & DatabaseManager.g_strFloat
            strSQL &= "배송상태            varchar(03) NULL ,"
            strSQL &= "배송일자            datetime NULL ,"
            strSQL &= "배송회사            varchar(64) NULL ,"
            strSQL &= "송장번호            varchar(64) NULL ,"
            strSQL &= "판매자메모          varchar(255) NULL ,"
            strSQL &= "배송메모            varchar(255) NULL ,"
            ' Both flags default to 'N', the same values initData sets.
            strSQL &= "승인여부            char(1) null default 'N',"
            strSQL &= "취소여부            char(1) null default 'N',"
            strSQL &= "승인일자            datetime NULL ,"
            strSQL &= "승인번호            integer null default 0,"
            strSQL &= "전표일자            datetime NULL ,"
            strSQL &= "전표번호            integer null default 0,"

            strSQL &= "매입전표일자        datetime NULL ,"
            strSQL &= "매입전표번호        integer null default 0,"

            ' The primary key includes ID, so the ID column itself is what makes each key unique.
            ' u1 stops the same order number from appearing twice within one market. u2 keeps ID
            ' unique by itself as well.
            strSQL &= "constraint p1_오픈마켓매출주문서 primary key (오픈마켓번호, 주문일자, ID),"
            strSQL &= "constraint u1_오픈마켓매출주문서 unique (오픈마켓번호, 주문번호),"
            strSQL &= "constraint u2_오픈마켓매출주문서 unique (ID)"
            ' The character-set clause goes after the closing parenthesis, as MySQL table options
            ' require.
            strSQL &= ") " & DatabaseManager.g_strCHARSET

            ' The whole statement runs in one ExecuteNonQuery call, so the table is created either
            ' completely or not at all.
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, udtRs)

        Return ret

    End Function

    '//Page Function
    '//===========================================================
    '//+ loadSpread
    '//===========================================================
    Public Function loadSpread(ByRef spread As FpSpread) As Boolean

        ' Runs one SELECT built from the 검색조건 fields, loads every matching row into a DataTable,
        ' and then writes at most the capped number of rows into the spread's active sheet.
        ' Returns True only when the whole process finishes without an exception.
        Dim blnRtn As Boolean = False
        Dim strSQL As String
        Dim strTemp As String
        Dim cmd As OdbcCommand = Nothing
        Dim rs As OdbcDataReader = Nothing
        Dim objAdapter As New OdbcDataAdapter
        Dim dt As New DataTable ''Imports System.Data
        Dim rowData As DataRow
        Dim j As Integer

        Try
            DatabaseManager.setodbcCmd(cmd, rs)
            ' ODBC binds the ? placeholders by position. Each AddWithValue below must therefore
            ' run in the same order as its ? appears in strSQL.
            cmd.Parameters.Clear()

            ' Reset before the query so that a failure leaves the count at 0.
            Me.검색결과_n자료개수 = 0

            With spread
                .ActiveSheet.RowCount = 0

                strSQL = "SELECT * FROM " & TBLNAME_오픈마켓매출주문서
                strSQL &= " WHERE "

                ' With no market chosen, all markets are included except the two 사용자 kinds.
                ' Otherwise the query matches the chosen market exactly.
                If Me.검색조건_오픈마켓번호 = "" Then
                    strSQL &= " 오픈마켓번호 <> '" & cls오픈마켓종류.사용자 & "'"
                    strSQL &= " AND 오픈마켓번호 <> '" & cls오픈마켓종류.사용자_매입 & "'"
                Else
                    strSQL &= " 오픈마켓번호=?"
                    cmd.Parameters.AddWithValue("@오픈마켓번호", Me.검색조건_오픈마켓번호)
                End If

                ' ToShortDateString drops the time and formats the date using the current
                ' culture's short-date pattern. DATE_QT wraps it as a literal.
                strSQL &= " AND 결제일자 >=" & DatabaseManager.DATE_QT & Me.검색조건_시작일자.ToShortDateString & DatabaseManager.DATE_QT
                strSQL &= " AND 결제일자 <=" & DatabaseManager.DATE_QT & Me.검색조건_종료일자.ToShortDateString & DatabaseManager.DATE_QT
                If Me.검색조건_주문상태 <> "" Then
                    strSQL &= " and 주문상태=?"
                    cmd.Parameters.AddWithValue("@주문상태", Me.검색조건_주문상태)
                End If
                If Me.검색조건_결제상태 <> "" Then
                    strSQL &= " and 결제상태=?"
                    cmd.Parameters.AddWithValue("@결제상태", Me.검색조건_결제상태)
                End If
                If Me.검색조건_배송상태 <> "" Then
                    strSQL &= " and 배송상태=?"
                    cmd.Parameters.AddWithValue("@배송상태", Me.검색조건_배송상태)
                End If
                If Me.검색조건_배송방법 <> "" Then
                    ' This is a prefix match. For example, a 배송방법 of "ab" is bound as "ab%".
                    strSQL &= " and 배송방법 like ?"
                    cmd.Parameters.AddWithValue("@배송방법", Me.검색조건_배송방법 & "%")
                End If
                ' For example, with b승인여부 True and b취소여부 False, the query adds 승인여부='Y' and
                ' 취소여부='N'.
                If Me.검색조건_b전체 = False Then
                    strTemp = "N"
                    If Me.검색조건_b승인여부 = True Then strTemp = "Y"
                    strSQL &= " and 승인여부='" & strTemp & "'"
                    strTemp = "N"
                    If Me.검색조건_b취소여부 = True Then strTemp = "Y"
                    strSQL &= " and 취소여부='" & strTemp & "'"
                End If

                ' One "%term%" value is bound ten times, once for each LIKE placeholder. The loop
                ' count must stay equal to the number of LIKE clauses.
                If Me.검색조건_검색어 <> "" Then
                    Dim strLike As String = "%" & Me.검색조건_검색어 & "%"
                    strSQL &= " and ("
                    strSQL &= " 주문번호 like ?"
                    strSQL &= " or 주문자아이디 like ?"
                    strSQL &= " or 주문자명 like ?"
                    strSQL &= " or 주문자이메일 like ?"
                    strSQL &= " or 주문자전화번호 like ?"
                    strSQL &= " or 주문자휴대폰 like ?"
                    strSQL &= " or 수령인주소 like ?"
                    strSQL &= " or 수령인전화번호 like ?"
                    strSQL &= " or 배송메모 like ?"
                    strSQL &= " or 판매자메모 like ?"
                    strSQL &= ")"
                    For k As Integer = 1 To 10
                        cmd.Parameters.AddWithValue("@검색어" & k, strLike)
                    Next
                End If

                ' Rows are sorted by market, then newest order date first, then highest ID first
                ' within the same date.
                strSQL &= " ORDER BY 오픈마켓번호, 주문일자 desc, ID desc"

                Dim row As Integer
                Dim col As Integer
                Dim 자료수 As Int32
                Dim dblTemp As Double

                cmd.CommandText = strSQL
                objAdapter.SelectCommand = cmd
                ' All matching rows are loaded. The display cap below only limits how many of them
                ' reach the spread.
                objAdapter.Fill(dt)

                자료수 = dt.Rows.Count

                ' For example, with 500 matching rows, a cap of 100 and b인증여부 False, only the
                ' first 100 rows in the sort order are shown and the count becomes 100. With b인증여부
                ' True, all 500 are shown.
                If Me.검색조건_n최대개수 <> 0 Then
                    If 자료수 > Me.검색조건_n최대개수 And _
                       Me.검색조건_b인증여부 = False Then
                        자료수 = Me.검색조건_n최대개수
                    End If
                End If

                Me.검색결과_n자료개수 = 자료수

                With spread.ActiveSheet
                    ' The sheet is sized once, up front, to the final row count.
                    .RowCount = 자료수
                    row = 0
                    For j = 0 To 자료수 - 1
                        rowData = dt.Rows(j)

                        If row >= .RowCount Then .AddRows(row, 1)

                        ' The column index doubles as the strFieldList index, so 51 columns are
                        ' filled, from 0 through 50.
                        For col = 0 To 50
                            strTemp = ""
                            Select Case col
                                Case 1 '오픈마켓번호 
                                    ' Codes are shown as "name=code", so the raw code can still be
                                    ' read after the "=" sign.
                                    strTemp = Trim(cls공통.checknull(rowData(Me.strFieldList(col)), "S"))
                                    strTemp = cls오픈마켓종류.get종류명(strTemp) & "=" & strTemp
                                Case 24, 25 '승인여부, 취소여부
                                    ' The flag is matched case-insensitively: "Y" or "y" becomes
                                    ' "True". It is written both as the cell Formula and, after
                                    ' the Select, as the cell Text.
                                    strTemp = Trim(cls공통.checknull(rowData(Me.strFieldList(col)), "S"))
                                    If strTemp.ToUpper = "Y" Then
                                        strTemp = "True"
                                    Else
                                        strTemp = "False"
                                    End If
                                    .Cells(row, col).Formula = strTemp
                                    ' An approved row gets gray text and a salmon flag cell. A
                                    ' cancelled row gets light gray text. Because the cancel check
                                    ' runs second, its color replaces the approved row's gray.
                                    If col = 24 And strTemp = "True" Then
                                        .Rows(row).ForeColor = Color.Gray
                                        .Cells(row, col).BackColor = Color.LightSalmon
                                    End If
                                    If col = 25 And strTemp = "True" Then
                                        .Rows(row).ForeColor = Color.LightGray
                                    End If
                                Case 3, 19, 47 '주문일자, 결제일자, 승인일자
                                    strTemp = Trim(cls공통.checknull(rowData(Me.strFieldList(col)), "S"))
                                    ' An empty date, or the 0001-01-01 value that initData uses,
                                    ' is shown as a blank cell.
                                    If strTemp = "" Or Mid(strTemp, 1, 4) = "0001" Then
                                        strTemp = ""
                                    End If
                                Case 21 '주문상태
                                    strTemp = Trim(cls공통.checknull(rowData(Me.strFieldList(col)), "S"))
                                    strTemp = cls오픈마켓_주문상태.get명칭(strTemp) & "=" & strTemp
                                Case 11 '할인금액합계
                                    ' Adds the four discount columns. For example, 1000 + 500 + 0
                                    ' + 200 gives 1700, which is then formatted.
                                    dblTemp = cls공통.checknull(rowData("사용적립금"), "D")
                                    dblTemp = dblTemp + cls공통.checknull(rowData("사용이머니"), "D")
                                    dblTemp = dblTemp + cls공통.checknull(rowData("사용쿠폰금액"), "D")
                                    dblTemp = dblTemp + cls공통.checknull(rowData("기타할인금액"), "D")
                                    strTemp = cls작업환경.format_internal(dblTemp)
                                Case 17 '결제방법
                                    strTemp = Trim(cls공통.checknull(rowData(Me.strFieldList(col)), "S"))
                                    strTemp = cls오픈마켓_결제방법.get명칭(strTemp) & "=" & strTemp
                                Case 22 '결제상태
                                    strTemp = Trim(cls공통.checknull(rowData(Me.strFieldList(col)), "S"))
                                    strTemp = cls오픈마켓_결제상태.get명칭(strTemp) & "=" & strTemp
                                Case 12 '배송방법
                                    strTemp = Trim(cls공통.checknull(rowData(Me.strFieldList(col)), "S"))
                                    strTemp = cls오픈마켓_배송방법.get명칭(strTemp) & "=" & strTemp
                                Case 23 '배송상태
                                    strTemp = Trim(cls공통.checknull(rowData(Me.strFieldList(col)), "S"))
                                    strTemp = cls오픈마켓_배송상태.get명칭(strTemp) & "=" & strTemp
                                Case 6 '주문금액
                                    strTemp = cls작업환경.format_internal(cls공통.checknull(rowData(Me.strFieldList(col)), "D"))
                                ' 서비스이용료 and 후불광고비 show their real value only when the
                                ' work-environment setting is on; otherwise they show "0". 결제금액
                                ' always shows its value.
                                Case 14, 15, 16 '서비스이용료, 후불광고비, 결제금액
                                    strTemp = "0"
                                    If col = 14 Or col = 15 Then
                                        If Common.g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 = True Then
                                            strTemp = cls작업환경.format_internal(cls공통.checknull(rowData(Me.strFieldList(col)), "D"))
                                        End If
                                    Else
                                        strTemp = cls작업환경.format_internal(cls공통.checknull(rowData(Me.strFieldList(col)), "D"))
                                    End If
                                    ' A 금액변동여부 of "1" paints all three amount cells red with white
                                    ' text, whatever values they show.
                                    If cls공통.checknull(rowData("금액변동여부"), "S") = "1" Then
                                        .Cells(row, col).BackColor = Color.Red
                                        .Cells(row, col).ForeColor = Color.White
                                    End If

                                Case Else
                                    ' Any other column shows its raw string value. Column 50 has
                                    ' an empty field name and stays blank.
                                    If Me.strFieldList(col) <> "" Then
                                        strTemp = cls공통.checknull(rowData(Me.strFieldList(col)), "S")
                                    End If
                            End Select
                            .Cells(row, col).Text = strTemp
                        Next

                        row += 1
                    Next
                End With
            End With

            ' Reached only after every row has been written.
            blnRtn = True
        Catch ex As Exception
            DatabaseManager.resetodbcCmd(cmd, rs)
            ' Errors are reported through disErrMsg under this object's screen id, and the method
            ' then returns False.
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        DatabaseManager.resetodbcCmd(cmd, rs)
        Return blnRtn

    End Function

    ''' <summary>
    ''' Passes each string field through EStr with the width of its column in createDB테이블. For
    ''' example, 오픈마켓번호 gets 2, matching char(02), and 주문번호 gets 64. Date and numeric fields are not
    ''' touched.
    ''' </summary>
    Public Sub validate레코드()

        오픈마켓번호 = DatabaseManager.EStr(오픈마켓번호, 2)
        주문번호 = DatabaseManager.EStr(주문번호, 64)
        주문상태 = DatabaseManager.EStr(주문상태, 32)
        주문자명 = DatabaseManager.EStr(주문자명, 64)
        주문자아이디 = DatabaseManager.EStr(주문자아이디, 32)
        주문자이메일 = DatabaseManager.EStr(주문자이메일, 128)
        주문자전화번호 = DatabaseManager.EStr(주문자전화번호, 64)
        주문자휴대폰 = DatabaseManager.EStr(주문자휴대폰, 64)
        주문자우편번호 = DatabaseManager.EStr(주문자우편번호, 11)
        주문자주소 = DatabaseManager.EStr(주문자주소, 255)
        주문자상호 = DatabaseManager.EStr(주문자상호, 64)
        주문자사업자번호 = DatabaseManager.EStr(주문자사업자번호, 14)
        주문자대표자명 = DatabaseManager.EStr(주문자대표자명, 32)
        주문자업태 = DatabaseManager.EStr(주문자업태, 50)
        주문자종목 = DatabaseManager.EStr(주문자종목, 255)
        수령인명 = DatabaseManager.EStr(수령인명, 64)
        수령인전화번호 = DatabaseManager.EStr(수령인전화번호, 64)
        수령인휴대폰 = DatabaseManager.EStr(수령인휴대폰, 64)
        수령인우편번호 = DatabaseManager.EStr(수령인우편번호, 11)
        수령인주소 = DatabaseManager.EStr(수령인주소, 255)
        결제방법 = DatabaseManager.EStr(결제방법, 3)
        결제카드계좌 = DatabaseManager.EStr(결제카드계좌, 64)
        결제상태 = DatabaseManager.EStr(결제상태, 3)
        입금예정자 = DatabaseManager.EStr(입금예정자, 64)
        배송방법 = DatabaseManager.EStr(배송방법, 32)
        배송상태 = DatabaseManager.EStr(배송상태, 3)
        배송회사 = DatabaseManager.EStr(배송회사, 64)
        송장번호 = DatabaseManager.EStr(송장번호, 64)
        배송메모 = DatabaseManager.EStr(배송메모, 255)
        판매자메모 = DatabaseManager.EStr(판매자메모, 255)
        승인여부 = DatabaseManager.EStr(승인여부, 1)
        취소여부 = DatabaseManager.EStr(취소여부, 1)

    End Sub

    ''' <summary>
    ''' Writes the approval flag, the approval number and the voucher numbers to the row matching
    ''' this object's market and order number. Returns False without querying when 주문번호 is blank,
    ''' and True once the UPDATE runs, even if it matched no row.
    ''' </summary>
    Public Function update승인여부() As Boolean

        update승인여부 = False
        Dim retbool As Boolean = False

        Dim odbcCmd As OdbcCommand = Nothing
        Dim udtRs As OdbcDataReader = Nothing
        Dim strSQL As String

        Try
            If Trim(Me.주문번호) = "" Then
                Exit Try
            End If

            ' This local variable hides the member of the same name. That is why the member is
            ' reached through Me below.
            Dim 승인여부 As String
            승인여부 = Trim(Me.승인여부).ToUpper
            ' Normalizes the flag. For example, " y " becomes "Y", while "X" or an empty value
            ' becomes "N".
            If 승인여부 <> "Y" Then
                Me.승인여부 = "N"
            Else
                Me.승인여부 = "Y"
            End If

            DatabaseManager.setodbcCmd(odbcCmd, udtRs)
            odbcCmd.Parameters.Clear()

            strSQL = "UPDATE " & TBLNAME_오픈마켓매출주문서
            strSQL &= " SET 승인여부='" & Me.승인여부 & "'"

            ' The dates are written only when approving. The numbers are always written, so
            ' setting the flag to N overwrites 승인번호 and 전표번호 but leaves the stored dates
            ' unchanged.
            If Me.승인여부 = "Y" Then
                strSQL &= ", 승인일자=" & DatabaseManager.DATE_QT & Me.승인일자.ToShortDateString & DatabaseManager.DATE_QT
            End If
            strSQL &= ", 승인번호=" & Me.승인번호
            If Me.승인여부 = "Y" Then
                strSQL &= ", 전표일자=" & DatabaseManager.DATE_QT & Me.전표일자.ToShortDateString & DatabaseManager.DATE_QT
            End If
            strSQL &= ", 전표번호=" & Me.전표번호
            ' The purchase voucher fields are written only when 서비스이용료 is nonzero. Otherwise their
            ' stored values are kept.
            If Me.서비스이용료 <> 0 Then
                If Me.승인여부 = "Y" Then
                    strSQL &= ", 매입전표일자=" & DatabaseManager.DATE_QT & Me.매입전표일자.ToShortDateString & DatabaseManager.DATE_QT
                End If
                strSQL &= ", 매입전표번호=" & Me.매입전표번호
            End If

            ' Approving an order also clears its cancel flag, so a row cannot end up both approved
            ' and cancelled through this method.
            If Trim(Me.승인여부).ToUpper = "Y" Then
                strSQL &= ", 취소여부='N'"
            End If

            ' Every update resets 금액변동여부, which removes the red amount highlight in loadSpread.
            strSQL &= ", 금액변동여부='0'"

            strSQL &= " WHERE 오픈마켓번호=?"
            strSQL &= " AND 주문번호=?"
            ' A Nothing market number is sent as an empty string. The parameters are added in the
            ' same order as the two ? placeholders.
            odbcCmd.Parameters.AddWithValue("@오픈마켓번호", If(Me.오픈마켓번호, ""))
            odbcCmd.Parameters.AddWithValue("@주문번호", Me.주문번호)

            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()
            ' This is set only after ExecuteNonQuery returns. An exception leaves it False.
            retbool = True
        Catch ex As Exception
            DatabaseManager.resetodbcCmd(odbcCmd, udtRs)
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Runs on both the success path and the failure path.
        DatabaseManager.resetodbcCmd(odbcCmd, udtRs)

        Return retbool

    End Function


End Class
