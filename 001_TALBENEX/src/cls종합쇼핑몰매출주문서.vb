' Holds one order record from the combined shopping-mall sales table, along with search filters,
' and moves it between the database and a FarPoint Spread grid over ODBC. createDB테이블 builds the
' table. Its five text key columns are the same ones that initKey clears and that both update
' methods match in their WHERE clause. loadSpread reads the 검색조건 fields, queries the matching
' orders and writes them into the grid in the column order of strFieldList, then reports the shown
' count in 검색결과_n자료개수. update승인여부 and update취소여부 change the approval and cancellation flags for
' the current key, and each clears the other flag in the row when setting its own to Y.
' validate레코드 cuts string fields to the column widths declared in createDB테이블.
Imports FarPoint.Win.Spread

Partial Public Class cls종합쇼핑몰매출주문서
    ''' <summary>
    ''' Table name used in every SQL statement here; it is Shared and not Const, so a change at run
    ''' time affects every instance.
    ''' </summary>
    Public Shared TBLNAME_종합쇼핑몰매출주문서 As String = "종합쇼핑몰매출주문서"
    Public Const clsName As String = "종합쇼핑몰매출주문서"

    '화면아이디
    Public scrid As String

#Region "Fields.."
    'member variables : 매출주문서
    Public ID As Long
    ''' <summary>
    ''' 상점명, 거래구분, 마켓종류, 마켓주문번호 and 솔루션주문번호 form the record key: initKey clears only these, and both
    ''' update methods find the row by all five.
    ''' </summary>
    Public 상점명 As String
    Public 거래구분 As String
    Public 마켓종류 As String
    Public 마켓주문번호 As String
    Public 솔루션주문번호 As String
    ''' <summary>
    ''' Dates that have not been set hold 0001-01-01 after initData, and loadSpread shows such dates
    ''' as blank cells.
    ''' </summary>
    Public 주문일자 As Date
    Public 상품총액 As Double
    Public 추가할인금 As Double
    Public 사용적립금 As Double
    Public 배송비 As Double
    Public 결제금액 As Double
    Public 주문자아이디 As String
    Public 주문자명 As String
    Public 주문자연락처 As String
    Public 수령자명 As String
    Public 수령자전화번호 As String
    Public 수령자휴대폰 As String
    Public 수령자우편번호 As String
    Public 수령자주소 As String
    Public 결제방법 As String
    Public 카드사 As String
    Public 카드승인번호 As String
    Public 입금은행 As String
    Public 입금자명 As String
    Public 입금예정일자 As Date
    Public 입금확인일 As Date
    Public 습득적립금 As Double
    Public 완료일 As Date
    Public 송장번호 As String
    Public 기본결제금액 As Double
    ''' <summary>
    ''' Up to three card splits and three bank splits of a payment, each with its own amount, reset
    ''' to zero or empty by initData.
    ''' </summary>
    Public 카드금액1 As Double
    Public 카드사1 As String
    Public 카드승인번호1 As String
    Public 카드금액2 As Double
    Public 카드사2 As String
    Public 카드승인번호2 As String
    Public 카드금액3 As Double
    Public 카드사3 As String
    Public 카드승인번호3 As String
    Public 은행금액1 As Double
    Public 입금은행1 As String
    Public 은행금액2 As Double
    Public 입금은행2 As String
    Public 은행금액3 As Double
    Public 입금은행3 As String
    Public 현금금액 As Double
    Public 외상금액 As Double
    Public 기타금액 As Double
    Public 상품분류코드 As String
    Public 상품분류명 As String
    Public 상품코드 As String
    Public 상품명 As String
    Public 수량 As Double
    Public 단가 As Double
    Public 메모사항 As String
    Public 승인여부 As String
    Public 취소여부 As String
    Public 승인일자 As Date
    ''' <summary>
    ''' 승인번호 and 전표번호 are written by update승인여부 whatever the flag is, and update취소여부 zeroes them in
    ''' the table when cancelling.
    ''' </summary>
    Public 승인번호 As Integer
    Public 전표일자 As Date
    Public 전표번호 As Integer
    '은행관련
    Public 은행명 As String
    Public 계좌번호 As String
    ''' <summary>
    ''' Bank account details, reset as a group by init계좌정보 independently of the rest of the record.
    ''' </summary>
    Public 만상_은행코드 As String
    Public 만상_은행명 As String
    Public 만상_개설번호 As String
    Public 만상_계좌번호 As String
    Public 만상_계좌명 As String
    '카드관련
    Public 카드명 As String
    Public 카드번호 As String
    Public 만상_카드구분 As String
    Public 만상_카드번호 As String
    Public 만상_카드명 As String
    Public 만상_카드수수료율 As Double
    Public 만상_정액수수료 As Double

    '매출주문상품
    Public m_cls주문상품 As cls종합쇼핑몰매출주문상품 = New cls종합쇼핑몰매출주문상품("")

    ''' <summary>
    ''' Database column shown in each spread column: index n here is spread column n, and loadSpread
    ''' chooses formatting by these indexes (2 market kind, 5/17/18/28/30 dates, 9–13 amounts, 19/20
    ''' flags). The final empty entry at index 32 yields a column that is always left blank.
    ''' </summary>
    Public strFieldList() As String = {"ID", _
                                       "상점명", _
                                       "마켓종류", _
                                       "마켓주문번호", _
                                       "솔루션주문번호", _
                                       "주문일자", _
                                       "주문자명", _
                                       "입금자명", _
                                       "주문자아이디", _
                                       "상품총액", _
                                       "추가할인금", _
                                       "사용적립금", _
                                       "배송비", _
                                       "결제금액", _
                                       "결제방법", _
                                       "입금은행", _
                                       "카드사", _
                                       "입금확인일", _
                                       "완료일", _
                                       "승인여부", _
                                       "취소여부", _
                                       "카드승인번호", _
                                       "주문자연락처", _
                                       "수령자명", _
                                       "수령자전화번호", _
                                       "수령자휴대폰", _
                                       "수령자우편번호", _
                                       "수령자주소", _
                                       "전표일자", _
                                       "전표번호", _
                                       "승인일자", _
                                       "승인번호", _
                                       ""}
#Region "..search condition.."
    ''' <summary>
    ''' Filter inputs read by loadSpread; an empty string for 상점명, 거래구분 or 마켓종류 means that column is
    ''' not filtered.
    ''' </summary>
    Public 검색조건_상점명, 검색조건_거래구분, 검색조건_마켓종류, 검색조건_주문상태, _
            검색조건_배송방법 As String
    ''' <summary>
    ''' Both dates always enter the query, so a date left unset bounds the range at the default Date
    ''' value.
    ''' </summary>
    Public 검색조건_시작일자, 검색조건_종료일자 As Date
    ''' <summary>
    ''' When 검색조건_b전체 is True the two flags are ignored and orders in every approval and
    ''' cancellation state are returned; otherwise each flag picks Y or N for its own column.
    ''' </summary>
    Public 검색조건_b전체, 검색조건_b승인여부, 검색조건_b취소여부 As Boolean
    Public 검색조건_검색어 As String
    ''' <summary>
    ''' Unless 검색조건_b인증여부 is True, loadSpread shows at most 검색조건_n최대개수 rows; 검색결과_n자료개수 receives the
    ''' number actually shown.
    ''' </summary>
    Public 검색조건_b인증여부 As Boolean
    Public 검색조건_n최대개수 As Integer
    Public 검색결과_n자료개수 As Integer
#End Region


    '인터넷 체크 변수
    Private m_httpReq As System.Net.HttpWebRequest
    Private m_httpResp As System.Net.HttpWebResponse
#End Region

    ''' <summary>
    ''' Clears the key and then the remaining fields, so a new object starts with empty strings,
    ''' zero amounts, N flags and 0001-01-01 dates.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initKey()
        initData()
    End Sub

    ''' <summary>
    ''' Clears only the five key fields; initData does not touch them, so a caller can reset the
    ''' data while keeping the key.
    ''' </summary>
    Private Sub initKey()
        With Me
            .상점명 = ""
            .거래구분 = ""
            .마켓종류 = ""
            .마켓주문번호 = ""
            .솔루션주문번호 = ""
        End With
    End Sub

    ''' <summary>
    ''' 레코드 변수를 초기화 
    ''' </summary>
    Public Sub initData()
        ' Leaves the key fields alone; dates get 0001-01-01 as the empty value that loadSpread
        ' later blanks out, and the two flags start as N rather than empty.
        With Me
            .주문일자 = Date.Parse("0001-01-01")
            .상품총액 = 0.0
            .추가할인금 = 0.0
            .사용적립금 = 0.0
            .배송비 = 0.0
            .결제금액 = 0.0
            .주문자아이디 = ""
            .주문자명 = ""
            .주문자연락처 = ""
            .수령자명 = ""
            .수령자전화번호 = ""
            .수령자휴대폰 = ""
            .수령자우편번호 = ""
            .수령자주소 = ""
            .결제방법 = ""
            .카드사 = ""
            .카드승인번호 = ""
            .입금은행 = ""
            .입금자명 = ""
            .입금예정일자 = Date.Parse("0001-01-01")
            .입금확인일 = Date.Parse("0001-01-01")
            .습득적립금 = 0.0
            .완료일 = Date.Parse("0001-01-01")
            .송장번호 = ""
            .기본결제금액 = 0.0
            .카드금액1 = 0.0
            .카드사1 = ""
            .카드승인번호1 = ""
            .카드금액2 = 0.0
            .카드사2 = ""
            .카드승인번호2 = ""
            .카드금액3 = 0.0
            .카드사3 = ""
            .카드승인번호3 = ""
            .은행금액1 = 0.0
            .입금은행1 = ""
            .은행금액2 = 0.0
            .입금은행2 = ""
            .은행금액3 = 0.0
            .입금은행3 = ""
            .현금금액 = 0.0
            .외상금액 = 0.0
            .기타금액 = 0.0
            .상품분류코드 = ""
            .상품코드 = ""
            .상품명 = ""
            .수량 = 0.0
            .단가 = 0.0
            .메모사항 = ""
            .승인여부 = "N"
            .취소여부 = "N"
            .승인일자 = Date.Parse("0001-01-01")
            .승인번호 = 0
            .전표일자 = Date.Parse("0001-01-01")
            .전표번호 = 0
            ' Account and card details are reset last, through their own methods, which callers
            ' can also invoke on their own.
            .init계좌정보()
            .init카드정보()
        End With
    End Sub
    ''' <summary>
    ''' 계좌정보 초기화
    ''' </summary>
    Public Sub init계좌정보()
        With Me
            .은행명 = ""
            .계좌번호 = ""
            .만상_은행코드 = ""
            .만상_개설번호 = ""
            .만상_계좌번호 = ""
            .만상_은행명 = ""
            .만상_계좌명 = ""
        End With
    End Sub

    ''' <summary>
    ''' 카드정보 초기화
    ''' </summary>
    Public Sub init카드정보()
        With Me
            .카드명 = ""
            .카드번호 = ""
            .만상_카드구분 = ""
            .만상_카드번호 = ""
            .만상_카드명 = ""
            .만상_카드수수료율 = 0.0
            .만상_정액수수료 = 0.0
        End With
    End Sub

    ''' <summary>
    ''' Builds and runs a CREATE TABLE for the order table. Returns False only when g_canDoQuery
    ''' reports the screen is busy; otherwise it returns True, and an error raised while creating
    ''' the table does not change that result.
    ''' </summary>
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        Dim passOK As Boolean = True

        Dim odbc_cmd As Odbc.OdbcCommand
        Dim odbc_reader As Odbc.OdbcDataReader

        Try
            '처리중인지 확인
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If


            '초기화
            cls데이터테이블.initFirst()


            ' setodbcCmd fills odbc_cmd and odbc_reader by reference; the resetodbcCmd call after
            ' the Try is its counterpart.
            setodbcCmd(odbc_cmd, odbc_reader)
            Dim sql_query As String = "CREATE TABLE " & TBLNAME_종합쇼핑몰매출주문서
            ' The ID column syntax depends on DB종류: AUTO_INCREMENT for MYSQL, and IDENTITY(1,1)
            ' for any other value.
            sql_query = sql_query & "("
            'ID
            If g_작업환경.DB종류 = "MYSQL" Then
                '////////////////////////////////////////////////////////////
                'MYSQL
                sql_query = sql_query & "ID              INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                '////////////////////////////////////////////////////////////
                'MSSQL
                sql_query = sql_query & "ID              INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            ' Key text columns are NOT NULL with default '', so a key part can be empty but never
            ' null; 거래구분 defaults to '2'.
            sql_query = sql_query & "상점명              varchar(32) not NULL default '',"
            sql_query = sql_query & "거래구분            char(2) not NULL default '2',"
            sql_query = sql_query & "마켓종류            varchar(32) not NULL default '',"
            sql_query = sql_query & "마켓주문번호        varchar(64) not NULL default '',"
            sql_query = sql_query & "솔루션주문번호      varchar(64) not NULL default '',"
            sql_query = sql_query & "주문일자            datetime not NULL ,"
            ' g_strFloat is appended with nothing after it, so it has to supply both the numeric
            ' column type and the comma that separates it from the next column.
            sql_query = sql_query & "상품총액            " & g_strFloat
            sql_query = sql_query & "추가할인금          " & g_strFloat
            sql_query = sql_query & "사용적립금          " & g_strFloat
            sql_query = sql_query & "배송비              " & g_strFloat
            sql_query = sql_query & "결제금액            " & g_strFloat
            sql_query = sql_query & "주문자아이디        varchar(32) NULL ,"
            sql_query = sql_query & "주문자명            varchar(64) NULL ,"
            sql_query = sql_query & "주문자연락처        varchar(64) NULL ,"
            sql_query = sql_query & "수령자명            varchar(64) NULL ,"
            sql_query = sql_query & "수령자전화번호      varchar(64) NULL ,"
            sql_query = sql_query & "수령자휴대폰        varchar(64) NULL ,"
            sql_query = sql_query & "수령자우편번호      varchar(11) NULL ,"
            sql_query = sql_query & "수령자주소          varchar(255) NULL ,"
            sql_query = sql_query & "결제방법            varchar(32) NULL ,"
            sql_query = sql_query & "카드사              varchar(64) NULL ,"
            sql_query = sql_query & "카드승인번호        varchar(128) NULL ,"
            sql_query = sql_query & "입금자명            varchar(64) NULL ,"
            sql_query = sql_query & "입금은행            varchar(128) NULL ,"
            sql_query = sql_query & "입금예정일자         datetime NULL ,"
            sql_query = sql_query & "입금확인일           datetime NULL ,"
            sql_query = sql_query & "습득적립금         " & g_strFloat
            sql_query = sql_query & "완료일              datetime NULL ,"
            sql_query = sql_query & "송장번호           varchar(64) NULL ,"
            sql_query = sql_query & "기본결제금액        " & g_strFloat
            sql_query = sql_query & "카드금액1            " & g_strFloat
            sql_query = sql_query & "카드사1              varchar(64) NULL ,"
            sql_query = sql_query & "카드승인번호1        varchar(64) NULL ,"
            sql_query = sql_query & "카드금액2            " & g_strFloat
            sql_query = sql_query & "카드사2              varchar(64) NULL ,"
            sql_query = sql_query & "카드승인번호2        varchar(64) NULL ,"
            sql_query = sql_query & "카드금액3            " & g_strFloat
            sql_query = sql_query & "카드사3              varchar(64) NULL ,"
            sql_query = sql_query & "카드승인번호3        varchar(64) NULL ,"
            sql_query = sql_query & "은행금액1            " & g_strFloat
            sql_query = sql_query & "입금은행1            varchar(64) NULL ,"
            sql_query = sql_query & "은행금액2            " & g_strFloat
            sql_query = sql_query & "입금은행2            varchar(64) NULL ,"
            sql_query = sql_query & "은행금액3            " & g_strFloat
            sql_query = sql_query & "입금은행3            varchar(64) NULL ,"
            sql_query = sql_query & "현금금액            " & g_strFloat
            sql_query = sql_query & "외상금액            " & g_strFloat
            sql_query = sql_query & "기타금액            " & g_strFloat
            sql_query = sql_query & "메모사항           varchar(255) NULL ,"
            ' The flags are char(1), which matches the one-character cut in validate레코드 and the
            ' single Y or N that the update methods write.
            sql_query = sql_query & "승인여부           char(1) null default 'N',"
            sql_query = sql_query & "취소여부           char(1) null default 'N',"
            sql_query = sql_query & "승인일자           datetime NULL ,"
            sql_query = sql_query & "승인번호           integer null default 0,"
            sql_query = sql_query & "전표일자           datetime NULL ,"
            sql_query = sql_query & "전표번호           integer null default 0,"
            ' The primary key adds 주문일자 to the five key columns, while u1 makes the five alone
            ' unique, so one order cannot be stored under two dates and the update methods' WHERE
            ' on those five matches at most one row.
            sql_query = sql_query & "constraint p1_종합쇼핑몰매출주문서 primary key (상점명, 거래구분, 주문일자, 마켓종류, 마켓주문번호, 솔루션주문번호),"
            sql_query = sql_query & "constraint u1_종합쇼핑몰매출주문서 unique (상점명, 거래구분, 마켓종류, 마켓주문번호, 솔루션주문번호),"
            ' ID is kept unique by u2 even though it is not part of the primary key.
            sql_query = sql_query & "constraint u2_종합쇼핑몰매출주문서 unique (ID)"
            ' g_strCHARSET is appended after the closing parenthesis, where table options belong.
            sql_query = sql_query & ") " & g_strCHARSET
            odbc_cmd.CommandText = sql_query

            '실행!!
            odbc_cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        ' Runs after the Try on both the normal path and the caught-error path.
        resetodbcCmd(odbc_cmd, odbc_reader)
        Return passOK
    End Function

#Region "..IO.."

    ''' <summary>
    ''' 만상:  spread에 자료 표시
    ''' </summary>
    Public Function loadSpread(ByRef spread As FpSpread) As Boolean

        ' Stays False unless the query and the grid filling both finish without an exception.
        Dim bOK As Boolean = False
        Dim odbc_cmd As Odbc.OdbcCommand
        Dim odbc_da As Odbc.OdbcDataAdapter = New Odbc.OdbcDataAdapter()
        Dim datarow As DataRow
        Dim datatable As DataTable = New DataTable()
        Dim odbc_reader As Odbc.OdbcDataReader

        Dim sql, 검색조건 As String
        Dim str승인여부 As String


        Try
            setodbcCmd(odbc_cmd, odbc_reader)
            ' ODBC '?' markers are positional, so each AddWithValue below must stay in the same
            ' order as its marker in the final SQL: 상점명, 거래구분, 마켓종류, then the nine search-term
            ' markers.
            odbc_cmd.Parameters.Clear()

            '@@@ 자료개수 0
            검색결과_n자료개수 = 0

            '@@@ spread 초기화 
            With spread
                ' The sheet is emptied before the query, so a failed load leaves an empty grid
                ' rather than old rows.
                .ActiveSheet.RowCount = 0

                'SQL
                sql = "SELECT * FROM " & TBLNAME_종합쇼핑몰매출주문서
                ' The date range is always added after WHERE, inlined as quoted short-date text
                ' with DATE_QT rather than as parameters. So the later ' and' clauses always
                ' follow a condition, and the dates do not shift the positional parameter order.
                sql = sql & " WHERE "
                검색조건 = ""

                '@@@ 상점 조건
                If Me.검색조건_상점명 <> "" Then
                    If 검색조건 <> "" Then
                        검색조건 = 검색조건 & " AND "
                    End If
                    검색조건 = " 상점명=?"
                    odbc_cmd.Parameters.AddWithValue("상점명", Me.검색조건_상점명)
                End If

                '@@@ 거래구분 조건
                If Me.검색조건_거래구분 <> "" Then
                    If 검색조건 <> "" Then
                        검색조건 = 검색조건 & " AND "
                    End If
                    검색조건 = 검색조건 & " 거래구분=?"
                    odbc_cmd.Parameters.AddWithValue("거래구분", Me.검색조건_거래구분)
                End If

                '@@@ 년월일
                '1. 시작일자
                If 검색조건 <> "" Then
                    검색조건 = 검색조건 & " AND "
                End If
                검색조건 = 검색조건 & " 주문일자 >=" & DATE_QT & Me.검색조건_시작일자.ToShortDateString & DATE_QT
                '2. ~ 종료일자
                검색조건 = 검색조건 & " AND  주문일자 <=" & DATE_QT & Me.검색조건_종료일자.ToShortDateString & DATE_QT

                '@@@ 마켓종류 조건
                If Me.검색조건_마켓종류 <> "" Then
                    If 검색조건 <> "" Then
                        검색조건 = 검색조건 & " AND "
                    End If
                    검색조건 = 검색조건 & " 마켓종류=?"
                    odbc_cmd.Parameters.AddWithValue("마켓종류", Me.검색조건_마켓종류)
                End If

                '조건
                sql = sql & 검색조건

                'b전체
                If Me.검색조건_b전체 = False Then
                    '@@@ 승인여부
                    str승인여부 = "N"
                    ' b승인여부 True keeps only 승인여부='Y' and False keeps only 'N'; the same rule then
                    ' applies to 취소여부, reusing str승인여부 for that column.
                    If Me.검색조건_b승인여부 = True Then
                        str승인여부 = "Y"
                    End If
                    sql = sql & " and 승인여부='" & str승인여부 & "'"

                    '@@@ 취소여부
                    str승인여부 = "N"
                    If Me.검색조건_b취소여부 = True Then
                        str승인여부 = "Y"
                    End If
                    sql = sql & " and 취소여부='" & str승인여부 & "'"
                End If

                '검색어
                If Me.검색조건_검색어 <> "" Then
                    ' The term is matched anywhere in nine columns and one match is enough to keep
                    ' the row; % or _ typed in the term act as LIKE wildcards.
                    sql = sql & " and ("
                    sql = sql & " 마켓주문번호 like ?"
                    sql = sql & " or 주문자아이디 like ?"
                    sql = sql & " or 주문자명 like ?"
                    sql = sql & " or 주문자연락처 like ?"
                    sql = sql & " or 수령자명 like ?"
                    sql = sql & " or 수령자전화번호 like ?"
                    sql = sql & " or 수령자휴대폰 like ?"
                    sql = sql & " or 수령자주소 like ?"
                    sql = sql & " or 메모사항 like ?"
                    sql = sql & ")"
                    ' Nine parameters, one per LIKE marker above; for the term kim each one gets
                    ' %kim%, and the count has to change with the marker list.
                    For nParam As Integer = 1 To 9
                        odbc_cmd.Parameters.AddWithValue("검색어" & nParam, "%" & Me.검색조건_검색어 & "%")
                    Next
                End If

                ' Within each shop and trade kind, the newest orders come first.
                sql = sql & " ORDER BY 상점명, 거래구분, 주문일자 desc, 마켓종류, 솔루션주문번호 desc"

                'SQL문 복사
                odbc_cmd.CommandText = sql

                'Data Table 작성
                odbc_da.SelectCommand = odbc_cmd
                ' Fill loads every matching row into the DataTable; the cap below only limits how
                ' many of them reach the grid.
                odbc_da.Fill(datatable)

                '@@@ DataTable에서 행 개수 참조
                Dim num_of_rows As Integer = datatable.Rows.Count
                ' Example: 250 matching rows with 검색조건_n최대개수 = 100 and 검색조건_b인증여부 False shows the
                ' first 100 in sort order and sets 검색결과_n자료개수 to 100; with 검색조건_b인증여부 True, all
                ' 250 are shown.
                If num_of_rows > Me.검색조건_n최대개수 And Me.검색조건_b인증여부 = False Then
                    num_of_rows = Me.검색조건_n최대개수
                End If

                '@@@ 자료개수
                검색결과_n자료개수 = num_of_rows

                With .ActiveSheet
                    ' The grid is sized once to the capped count, so DataTable row and grid row
                    ' indexes advance together.
                    .RowCount = num_of_rows

                    Dim idx_row As Integer = 0
                    For row As Integer = 0 To num_of_rows - 1
                        '@ row
                        datarow = datatable.Rows(row)

                        '@ Row 추가
                        If idx_row >= .RowCount Then
                            .AddRows(idx_row, 1)
                        End If

                        ' Walks all 33 entries of strFieldList; the Case numbers are tied to those
                        ' positions, so reordering strFieldList means renumbering the cases as
                        ' well.
                        For col As Integer = 0 To 32
                            Dim strValue As String = ""
                            Select Case col
                                ' Displayed as the name from cls오픈마켓종류.get종류명, an equals sign and
                                ' then the stored code, so the raw code stays visible next to the
                                ' name.
                                Case 2             '"마켓종류",
                                    strValue = Trim(cls공통.checknull(datarow.Item(strFieldList(col)), "S"))
                                    strValue = cls오픈마켓종류.get종류명(strValue) & "=" & strValue
                                ' A Y in either case becomes the text True, anything else False.
                                ' Column 20 is handled after 19, so its row colour wins: a
                                ' cancelled row ends LightGray, and an approved but not cancelled
                                ' row ends Black with only its 승인여부 cell in Linen.
                                Case 19, 20        '"승인여부", "취소여부"
                                    strValue = Trim(cls공통.checknull(datarow.Item(strFieldList(col)), "S"))
                                    If strValue.ToUpper = "Y" Then
                                        strValue = "True"
                                        If col = 20 Then
                                            .Rows(idx_row).ForeColor = Color.LightGray
                                            .Cells(idx_row, col).BackColor = Color.White
                                        Else
                                            .Rows(idx_row).ForeColor = Color.DarkGray
                                            .Cells(idx_row, col).BackColor = Color.Linen
                                        End If
                                    Else
                                        strValue = "False"
                                        .Rows(idx_row).ForeColor = Color.Black
                                        .Cells(idx_row, col).BackColor = Color.White
                                    End If
                                    .Cells(idx_row, col).Formula = strValue
                                ' Blank for a null or empty value and for any text starting with
                                ' 0001, the year initData uses for an unset date.
                                Case 5, 17, 18, 28, 30  '@"주문일자", "입금확인일", "완료일", "전표일자", "승인일자"
                                    strValue = Trim(cls공통.checknull(datarow.Item(strFieldList(col)), "S"))
                                    If strValue = "" Or Mid(strValue, 1, 4) = "0001" Then
                                        strValue = ""
                                    End If
                                ' Amounts go through checknull with D and then
                                ' cls작업환경.format_internal to become display text.
                                Case 9, 10, 11, 12, 13  '@"상품총액", "추가할인금", "사용적립금", "배송비", "결제금액"
                                    strValue = cls작업환경.format_internal(cls공통.checknull(datarow.Item(strFieldList(col)), "D"))
                                Case Else
                                    '@ 각 열에 내용 복사
                                    '@ 칼럼이 출력에서 빠졌을 때
                                    If strFieldList(col) <> "" Then
                                        ' Index 32 has an empty name and skips this read, so its
                                        ' cell is set to empty text.
                                        strValue = cls공통.checknull(datarow.Item(strFieldList(col)), "S")
                                    End If
                            End Select
                            ' For the flag columns this writes the same True or False text that
                            ' was just set as the Formula.
                            .Cells(idx_row, col).Text = strValue
                        Next
                        '행번호 증가
                        idx_row += 1
                    Next
                End With
            End With

            bOK = True
        Catch ex As Exception
            resetodbcCmd(odbc_cmd, odbc_reader)

            disErrMsg(Me.scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(odbc_cmd, odbc_reader)

        Return bOK
    End Function

    '검증 절차
    '중복 없는 키. validate레코드

    Public Sub validate레코드()
        ' Cuts each listed string to the width of its column in createDB테이블, for example 수령자우편번호
        ' to 11 and 승인여부 and 취소여부 to 1; the fields are changed in place on this object.
        With Me
            '문자열 변수 길이 조절
            .상점명 = EStr(.상점명, 32)
            .거래구분 = EStr(.거래구분, 2)
            .마켓종류 = EStr(.마켓종류, 32)
            .마켓주문번호 = EStr(.마켓주문번호, 64)
            .솔루션주문번호 = EStr(.솔루션주문번호, 64)
            .주문자아이디 = EStr(.주문자아이디, 32)
            .주문자명 = EStr(.주문자명, 64)
            .주문자연락처 = EStr(.주문자연락처, 64)
            .수령자명 = EStr(.수령자명, 64)
            .수령자전화번호 = EStr(.수령자전화번호, 64)
            .수령자휴대폰 = EStr(.수령자휴대폰, 64)
            .수령자우편번호 = EStr(.수령자우편번호, 11)
            .수령자주소 = EStr(.수령자주소, 255)
            .결제방법 = EStr(.결제방법, 32)
            .카드사 = EStr(.카드사, 64)
            .카드승인번호 = EStr(.카드승인번호, 128)
            .입금은행 = EStr(.입금은행, 128)
            .입금자명 = EStr(.입금자명, 64)
            .메모사항 = EStr(.메모사항, 255)
            .승인여부 = EStr(.승인여부, 1)
            .취소여부 = EStr(.취소여부, 1)
        End With
    End Sub


#End Region

#Region "..etc req.."

    ''' <summary>
    ''' 승인여부 변경
    ''' </summary>
    Public Function update승인여부() As Boolean
        ' Returns False without any SQL when 마켓종류 or 마켓주문번호 is blank after trimming, and True only
        ' after the UPDATE runs without an exception.
        Dim bOK As Boolean = False

        Dim odbc_cmd As Odbc.OdbcCommand
        Dim odbc_reader As Odbc.OdbcDataReader

        Try
            '@ 마켓종류
            If Trim(Me.마켓종류) = "" Then
                GoTo EXIT_FUNCTION
            End If
            '@ 마켓주문번호
            If Trim(Me.마켓주문번호) = "" Then
                GoTo EXIT_FUNCTION
            End If

            '@ tmp변수에 문자열 올림
            Dim str승인여부 As String = Trim(Me.승인여부).ToUpper
            ' Normalises the flag: a trimmed Y in either case becomes Y, and anything else,
            ' including empty, becomes N, so the SQL and the checks below see only Y or N.
            If str승인여부 <> "Y" Then
                '@ 기본값 N로
                Me.승인여부 = "N"
            Else
                Me.승인여부 = "Y"
            End If

            setodbcCmd(odbc_cmd, odbc_reader)
            odbc_cmd.Parameters.Clear()
            Dim sql_query As String = "UPDATE " & TBLNAME_종합쇼핑몰매출주문서
            ' The approval date and slip date are written only when approving, inlined with
            ' DATE_QT; 승인번호 and 전표번호 are written either way, so whatever they hold when approval
            ' is withdrawn goes into the row.
            sql_query = sql_query & " SET 승인여부=?"
            odbc_cmd.Parameters.AddWithValue("승인여부", Me.승인여부 & "")
            If Me.승인여부 = "Y" Then
                sql_query = sql_query & ", 승인일자=" & DATE_QT & Me.승인일자.ToShortDateString & DATE_QT
            End If
            sql_query = sql_query & ", 승인번호=" & CStr(Me.승인번호)
            If Me.승인여부 = "Y" Then
                sql_query = sql_query & ", 전표일자=" & DATE_QT & Me.전표일자.ToShortDateString & DATE_QT
            End If
            sql_query = sql_query & ", 전표번호=" & CStr(Me.전표번호)
            ' Approving also sets 취소여부 to N in the row, so a row is not left both approved and
            ' cancelled; this object's own 취소여부 field is not changed.
            If Trim(Me.승인여부).ToUpper = "Y" Then
                sql_query = sql_query & ", 취소여부='N'"
            End If

            ' The row is found by all five key columns, whose parameters follow 승인여부 in marker
            ' order; appending "" turns a Nothing field into an empty string.
            sql_query = sql_query & " WHERE 상점명=?"
            sql_query = sql_query & " AND 거래구분=?"
            sql_query = sql_query & " AND 마켓종류=?"
            sql_query = sql_query & " AND 마켓주문번호=?"
            sql_query = sql_query & " AND 솔루션주문번호=?"
            odbc_cmd.Parameters.AddWithValue("상점명", Me.상점명 & "")
            odbc_cmd.Parameters.AddWithValue("거래구분", Me.거래구분 & "")
            odbc_cmd.Parameters.AddWithValue("마켓종류", Me.마켓종류 & "")
            odbc_cmd.Parameters.AddWithValue("마켓주문번호", Me.마켓주문번호 & "")
            odbc_cmd.Parameters.AddWithValue("솔루션주문번호", Me.솔루션주문번호 & "")
            odbc_cmd.CommandText = sql_query

            '실행!!
            odbc_cmd.ExecuteNonQuery()

            bOK = True
        Catch ex As Exception
            resetodbcCmd(odbc_cmd, odbc_reader)

            disErrMsg(Me.scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

' Reached both by the early GoTo and after the Try, so resetodbcCmd runs on every exit.
EXIT_FUNCTION:

        resetodbcCmd(odbc_cmd, odbc_reader)
        Return bOK
    End Function

    ''' <summary>
    ''' 취소여부 변경
    ''' </summary>
    Public Function update취소여부() As Boolean
        ' Uses the same blank-key guard and return rule as update승인여부.
        Dim bOK As Boolean = False

        Dim odbc_cmd As Odbc.OdbcCommand
        Dim odbc_reader As Odbc.OdbcDataReader

        Try
            '@ 마켓종류
            If Trim(Me.마켓종류) = "" Then
                GoTo EXIT_FUNCTION
            End If
            '@ 마켓주문번호
            If Trim(Me.마켓주문번호) = "" Then
                GoTo EXIT_FUNCTION
            End If

            '@ tmp변수에 문자열 올림
            Dim str승인여부 As String = Trim(Me.취소여부).ToUpper
            ' Unlike update승인여부, a Y value is not rewritten, so a lowercase y stays lowercase in
            ' the field and in the parameter, while the ToUpper test below still treats it as
            ' cancelling.
            If str승인여부 <> "Y" Then
                '@ 기본값 N로
                Me.취소여부 = "N"
            End If

            setodbcCmd(odbc_cmd, odbc_reader)
            odbc_cmd.Parameters.Clear()
            Dim sql_query As String = "UPDATE " & TBLNAME_종합쇼핑몰매출주문서
            sql_query = sql_query & " SET 취소여부=?"
            odbc_cmd.Parameters.AddWithValue("취소여부", Me.취소여부 & "")
            ' Cancelling also withdraws approval and zeroes 승인번호 and 전표번호 in the row; the approval
            ' and slip dates are left as they are.
            If Me.취소여부.ToUpper = "Y" Then
                sql_query = sql_query & ", 승인여부='N'"
                sql_query = sql_query & ", 승인번호=0"
                sql_query = sql_query & ", 전표번호=0"
            End If
            ' Key parameters follow 취소여부 in the same order as their markers.
            sql_query = sql_query & " WHERE 상점명=?"
            sql_query = sql_query & " AND 거래구분=?"
            sql_query = sql_query & " AND 마켓종류=?"
            sql_query = sql_query & " AND 마켓주문번호=?"
            sql_query = sql_query & " AND 솔루션주문번호=?"
            odbc_cmd.Parameters.AddWithValue("상점명", Me.상점명 & "")
            odbc_cmd.Parameters.AddWithValue("거래구분", Me.거래구분 & "")
            odbc_cmd.Parameters.AddWithValue("마켓종류", Me.마켓종류 & "")
            odbc_cmd.Parameters.AddWithValue("마켓주문번호", Me.마켓주문번호 & "")
            odbc_cmd.Parameters.AddWithValue("솔루션주문번호", Me.솔루션주문번호 & "")
            odbc_cmd.CommandText = sql_query

            '실행!!
            odbc_cmd.ExecuteNonQuery()

            bOK = True
        Catch ex As Exception
            resetodbcCmd(odbc_cmd, odbc_reader)

            disErrMsg(Me.scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

EXIT_FUNCTION:

        resetodbcCmd(odbc_cmd, odbc_reader)
        Return bOK
    End Function

#End Region


End Class
