' Represents one product master record: its field values, ten sale price tiers, search conditions
' and column length limits, plus routines to create the product table and to issue the next unused
' product code. The constructor builds the price helper objects, settles scrid and then resets
' every value through initAll. Callers run check필드값 before storing a record, so that string fields
' pass through EStr with the matching LEN_ limit. create상품마스터 is Shared and builds its DDL
' according to g_작업환경.DB종류, while 신규상품코드구함 reads the highest existing code for a category and
' probes the table until it finds a free one.
Partial Public Class cls상품마스터
    Public Const clsName As String = "상품마스터"
    Public Shared TBLNAME_상품마스터 As String = "상품마스터"
    Public Shared TBLNAME_상품마스터_기본 As String = "상품마스터"
    Public Shared TBLNAME_상품마스터_기본_ENG As String = "products"
    ''' <summary>
    ''' Shared by every instance and created with an empty screen id, so it is not tied to any one
    ''' caller's scrid.
    ''' </summary>
    Public Shared 상품현재고 As New cls상품현재고("")

    ''' <summary>
    ''' These limits match the varchar widths in create상품마스터 (for example 상품명 255 and 상품검색키워드 4000),
    ''' and check필드값 applies them. Keep both in step when a column width changes.
    ''' </summary>
    Public Shared LEN_상품분류코드 As Integer = 32
    Public Shared LEN_상품제조사 As Integer = 32
    Public Shared LEN_상품모델명 As Integer = 32
    Public Shared LEN_상품명 As Integer = 255
    Public Shared LEN_상품규격 As Integer = 255
    Public Shared LEN_상품단위 As Integer = 32
    Public Shared LEN_상품설명 As Integer = 255
    Public Shared LEN_상품검색키워드 As Integer = 4000
    Public Shared LEN_상품매출계정코드 As Integer = 24
    Public Shared LEN_상품등록자 As Integer = 32
    Public Shared LEN_상품단종여부 As Integer = 1
    Public Shared LEN_상품폐기여부 As Integer = 1

    Public scrid As String
    Public ID As Long
    Public 등급매출가격 As Double
    ''' <summary>
    ''' Ten sale price tiers, each paired with the tax-included flag of the same number on the next
    ''' line. init매출가격 sets every price to 0 and every flag to cls여부.여.
    ''' </summary>
    Public 매출가격1, 매출가격2, 매출가격3, 매출가격4, 매출가격5, 매출가격6, 매출가격7, 매출가격8, 매출가격9, 매출가격10 As Double
    Public 세액포함여부1, 세액포함여부2, 세액포함여부3, 세액포함여부4, 세액포함여부5, 세액포함여부6, 세액포함여부7, 세액포함여부8, 세액포함여부9, 세액포함여부10 As String

    Public 창고번호 As Integer

    Public 매출단가 As cls상품매출가격
    Public 가격등급 As cls상품별가격등급

    '조건 변수
    Public 조건_검색항목2(10) As String
    ''' <summary>
    ''' The default search column is the product name.
    ''' </summary>
    Public 조건_검색항목 As String = "상품명"
    Public 조건_검색어 As String
    Public 조건_분류코드 As String
    Public 조건_분류명 As String
    Public 조건_단종여부, 조건_폐기여부 As Boolean
    Public 조건_정렬1, 조건_정렬2, 조건_정렬3 As String
    Public 조건_n최대개수, 조건_n창고번호 As Integer
    Public 결과_n자료개수 As Integer

    Public odbcCmd As Odbc.OdbcCommand

    ''' <summary>
    ''' A comma-separated column list in a fixed order. ID and 상품폐기여부 are not in it.
    ''' </summary>
    Public 상품마스터레코드필드 As String = "상품분류코드,상품코드,상품제조사,상품모델명,상품명,상품규격,상품단위,상품설명,상품검색키워드,상품매출계정코드,상품카드부가율,상품최대주문허용수량,상품도매출가격,상품소매출가격,상품기초재고,상품등록자,상품등록일자,상품단종여부"

    Private _loadCommand As Odbc.OdbcCommand
    Private bCmdCancel2 As Boolean = False

    ''' <summary>
    ''' The price helpers receive scr_id as passed, even when it is empty, whereas scrid falls back
    ''' to clsName. initAll runs last, so the defaults are in place before the constructor returns.
    ''' </summary>
    Sub New(Optional ByVal scr_id As String = "")
        매출단가 = New cls상품매출가격(scr_id)
        가격등급 = New cls상품별가격등급(scr_id)
        If scr_id <> "" Then
            scrid = scr_id
        Else
            scrid = clsName
        End If
        initAll()
    End Sub

    ''' <summary>
    ''' Resets the key, then the data, then the opening stock. initData already zeroes 기초매입가격 and
    ''' 상품기초재고, and init기초재고 zeroes them again together with the other opening quantities.
    ''' </summary>
    Public Sub initAll()
        initKey()
        initData()
        init기초재고()
    End Sub


    Public Sub init기초재고()
        기초매입가격 = 0
        상품기초재고 = 0
        AS상품기초재고 = 0
        데모상품기초재고 = 0
        수탁상품기초재고 = 0
        데모상품출고기초수량 = 0
        위탁상품출고기초수량 = 0
    End Sub

    Public Sub initKey()
        상품코드 = ""
    End Sub

    Public Sub initData()
        With Me
            .상품분류코드 = ""
            .상품제조사 = ""
            .상품모델명 = ""
            .상품명 = ""
            .상품규격 = ""
            .상품단위 = ""
            .상품설명 = ""
            .상품검색키워드 = ""
            ' New records default to the "매출" account code and a card surcharge rate of 4.
            .상품매출계정코드 = "매출"
            .상품카드부가율 = 4
            .상품최대주문허용수량 = 0
            .매입가격 = 0
            ' The purchase price tax flag is "Y" or "N", following the work environment setting at
            ' the time of the reset.
            .매입가격세액포함여부 = IIf(g_작업환경.b부가세포함매입단가, "Y", "N")
            .상품도매출가격 = 0
            .상품소매출가격 = 0
            init매출가격()
            .기초매입가격 = 0
            .상품기초재고 = 0
            ' New records default to warehouse 1.
            .창고번호 = 1
            .상품등록자 = g_작업환경.작업자아이디
            .상품등록일자 = Date.Now
            .상품단종여부 = "N"
            .상품폐기여부 = "N"
        End With
    End Sub
    Public Sub init매출가격()
        With Me
            .매출가격1 = 0
            .매출가격2 = 0
            .매출가격3 = 0
            .매출가격4 = 0
            .매출가격5 = 0
            .매출가격6 = 0
            .매출가격7 = 0
            .매출가격8 = 0
            .매출가격9 = 0
            .매출가격10 = 0
            .세액포함여부1 = cls여부.여
            .세액포함여부2 = cls여부.여
            .세액포함여부3 = cls여부.여
            .세액포함여부4 = cls여부.여
            .세액포함여부5 = cls여부.여
            .세액포함여부6 = cls여부.여
            .세액포함여부7 = cls여부.여
            .세액포함여부8 = cls여부.여
            .세액포함여부9 = cls여부.여
            .세액포함여부10 = cls여부.여
        End With
    End Sub
    ''' <summary>
    ''' Only the string fields are passed through EStr, each with its own LEN_ limit. Numeric and
    ''' date fields are left unchanged.
    ''' </summary>
    Public Sub check필드값()
        With Me
            .상품분류코드 = EStr(.상품분류코드, LEN_상품분류코드)
            .상품제조사 = EStr(.상품제조사, LEN_상품제조사)
            .상품모델명 = EStr(.상품모델명, LEN_상품모델명)
            .상품명 = EStr(.상품명, LEN_상품명)
            .상품규격 = EStr(.상품규격, LEN_상품규격)
            .상품단위 = EStr(.상품단위, LEN_상품단위)
            .상품설명 = EStr(.상품설명, LEN_상품설명)
            .상품검색키워드 = EStr(.상품검색키워드, LEN_상품검색키워드)
            .상품매출계정코드 = EStr(.상품매출계정코드, LEN_상품매출계정코드)
            .상품등록자 = EStr(.상품등록자, LEN_상품등록자)
            .상품단종여부 = EStr(.상품단종여부, LEN_상품단종여부)
            .상품폐기여부 = EStr(.상품폐기여부, LEN_상품폐기여부)
        End With
    End Sub

    ''' <summary>
    ''' Returns False only when g_canDoQuery refuses. Any exception raised by the DDL is caught
    ''' silently and bOK stays True, so a True result does not prove that the table or its indexes
    ''' exist.
    ''' </summary>
    Public Shared Function create상품마스터(ByVal scrid As String) As Boolean
        Dim bOK As Boolean = True

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcRd As Odbc.OdbcDataReader

        Try
            ' When the query check fails, the function shows a message and returns before any
            ' command is set up.
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If
            setodbcCmd(odbcCmd, odbcRd)

            Dim strSQL As String

            strSQL = "CREATE TABLE " & TBLNAME_상품마스터 & "("
            ' The auto-number syntax for ID depends on the database: AUTO_INCREMENT for MySQL and
            ' IDENTITY(1,1) otherwise. The primary key is 상품코드, and ID only carries a UNIQUE
            ' constraint.
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            ' No comma follows the g_strFloat and g_strFloatQty pieces, so those strings must
            ' supply the column type together with its trailing separator.
            strSQL = strSQL & " 상품분류코드  varchar (32)  NULL ," _
                & vbTab & "상품코드        varchar (128)  NOT NULL ," _
                & vbTab & "상품제조사      varchar (32)  NULL ," _
                & vbTab & "상품모델명      varchar (32)  NULL ," _
                & vbTab & "상품명          varchar (255)  NULL ," _
                & vbTab & "상품규격        varchar (255)  NULL ," _
                & vbTab & "상품단위        varchar (32)  NULL ," _
                & vbTab & "상품설명        varchar (255)  NULL ," _
                & vbTab & "상품검색키워드  varchar (4000)  NULL ," _
                & vbTab & "상품매입가격    " & g_strFloat _
                & vbTab & "상품도매출가격  " & g_strFloat _
                & vbTab & "상품소매출가격  " & g_strFloat _
                & vbTab & "상품기초재고    " & g_strFloatQty _
                & vbTab & "상품참고링크        varchar (255)  NULL ," _
                & vbTab & "상품제조사상품링크  varchar (255)  NULL ," _
                & vbTab & "상품제조사링크      varchar (255)  NULL ," _
                & vbTab & "상품매출계정코드    varchar (24)  NULL ," _
                & vbTab & "상품카드부가율      " & g_strFloat _
                & vbTab & "상품등록자          varchar (32)  NULL ," _
                & vbTab & "상품등록일자        datetime NULL ," _
                & vbTab & "상품최종수정자      varchar (32)  NULL ," _
                & vbTab & "상품최종수정일자    datetime NULL ," _
                & vbTab & "상품단종여부        varchar (1)  NULL  DEFAULT 'N'," _
                & vbTab & "상품단종일자        datetime NULL ," _
                & vbTab & "상품단종자          varchar (32)  NULL ," _
                & vbTab & "상품폐기여부        varchar (1)  NULL  DEFAULT 'N'," _
                & vbTab & "상품최대주문허용수량 " & g_strFloatQty _
                & vbTab & "CONSTRAINT PK_상품마스터 PRIMARY KEY (상품코드)," _
                & vbTab & "CONSTRAINT IX_상품마스터 UNIQUE  (" & "ID)" _
                & ")" & g_strCHARSET

            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()

            ' Builds three secondary indexes, one after another, on product name, manufacturer and
            ' model name. If any statement throws, the statements after it are skipped.
            strSQL = "CREATE INDEX IX_상품마스터_품명 ON " & TBLNAME_상품마스터 & " (" & "상품명" & ")"
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()

            strSQL = "CREATE INDEX IX_상품마스터_제조사 ON " & TBLNAME_상품마스터 & " (" & "상품제조사" & ")"
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()
            strSQL = "CREATE INDEX IX_상품마스터_모델명 ON " & TBLNAME_상품마스터 & " (" & "상품모델명" & ")"
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        ' Reached on both the success path and the exception path.
        resetodbcCmd(odbcCmd, odbcRd)

        Return bOK
    End Function


    '상품분류코드 + 일련번호 n 자리로 정해진다.
    Public Function get신규상품코드(ByVal str상품분류코드 As String) As String

        Return 신규상품코드구함(str상품분류코드)

    End Function


    ''' <summary>
    ''' The function name is used as the result variable. It starts as the category plus "000001",
    ''' and that value is returned when the max query yields no rows.
    ''' </summary>
    Public Function 신규상품코드구함(ByVal str상품분류코드 As String) As String
        Dim bOK As Boolean = True

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcRd As Odbc.OdbcDataReader
        Try
            신규상품코드구함 = str상품분류코드 & "000001"
            setodbcCmd(odbcCmd, odbcRd)

            Dim strSQL As String
            odbcCmd.Parameters.Clear()
            With g_작업환경.m_cls상품마스터_필드정보
                ' Column names come from g_작업환경.m_cls상품마스터_필드정보 rather than from literals.
                strSQL = "select max(" & .상품코드 & ") as max상품코드 from " & TBLNAME_상품마스터

                ' When no category column name is configured, candidate codes are matched by
                ' prefix and by the exact length of the default code. For example, category "AB"
                ' gives LIKE 'AB%' and a length of 8.
                If .상품분류코드 = "" Then
                    strSQL = strSQL _
                        & " where " & .상품코드 & " like ?"
                    odbcCmd.Parameters.AddWithValue("p1", str상품분류코드 & "%")

                    ' SQL Server uses LEN, while MySQL needs LENGTH.
                    Dim strLEN As String = "LEN"
                    If g_작업환경.DB종류 = "MYSQL" Then
                        strLEN = "LENGTH"
                    End If
                    strSQL = strSQL _
                    & " and " & strLEN & "(" & .상품코드 & ")" & "=" & 신규상품코드구함.Length
                Else
                    ' Otherwise, rows are filtered by the configured category column.
                    strSQL = strSQL _
                        & " where " & .상품분류코드 & "=?"
                    odbcCmd.Parameters.AddWithValue("p1", "" & str상품분류코드)
                End If
            End With
            odbcCmd.CommandText = strSQL
            odbcRd = odbcCmd.ExecuteReader
            If odbcRd.HasRows = False Then
                Exit Try
            End If
            odbcRd.Read()
            Dim strMaxCode As String = cls공통.checknull(odbcRd("max상품코드"), "S")
            Dim strFront As String
            Dim strRear As String = Mid(strMaxCode, str상품분류코드.Length + 1)
            Dim strFormat As String
            ' An empty tail is treated as "0", so the serial starts at 1 and yields the category
            ' plus "000001".
            If strRear = "" Then
                strRear = "0"
            End If

            Dim bFound As Boolean = False
            Dim nndx As Integer
            ' Scans the tail from the right for the last non-digit. If the tail is all digits, the
            ' loop leaves nndx at -1 and bFound stays False.
            For nndx = strRear.Length - 1 To 0 Step -1
                If strRear.Chars(nndx) < "0" Or strRear.Chars(nndx) > "9" Then
                    bFound = True
                    Exit For
                End If
            Next
            strFront = str상품분류코드
            ' The prefix is extended through the last non-digit, and the format width equals the
            ' count of digits after it, which keeps their zero padding. For example, with category
            ' "AB" and max "AB-X0042", the tail is "-X0042", 'X' sits at index 1, strFront is
            ' "AB-X" and the rear is "0042", so the next code is "AB-X0043".
            If bFound = True Then
                strFront = Mid(strMaxCode, 1, str상품분류코드.Length + (nndx + 1))
                strRear = Mid(strMaxCode, str상품분류코드.Length + (nndx + 1) + 1)
                strFormat = ""
                For i As Integer = 0 To strRear.Length - 1
                    strFormat = strFormat & "0"
                Next
            Else
                ' When the tail is all digits, the prefix is the category alone and the width is
                ' fixed at six. For example, "AB000123" becomes "AB000124".
                strFormat = "000000"
            End If

            odbcRd.Close()
            Dim nMaxSerial As Decimal

            nMaxSerial = CDbl(cls공통.checknull(strRear, "L")) + 1
            ' Each pass builds a candidate code and looks it up. The loop ends only when the
            ' lookup returns no row; if the code already exists, the serial is incremented and the
            ' loop tries again.
            Do While (1)
                신규상품코드구함 = strFront & Format(nMaxSerial, strFormat)

                With g_작업환경.m_cls상품마스터_필드정보
                    strSQL = "SELECT " & .상품코드 & " FROM " & TBLNAME_상품마스터
                    strSQL = strSQL _
                        & " WHERE " & .상품코드 & "=?"
                    odbcCmd.CommandText = strSQL
                    odbcCmd.Parameters.Clear()
                    odbcCmd.Parameters.AddWithValue("p1", 신규상품코드구함)
                    odbcRd = odbcCmd.ExecuteReader
                    If odbcRd.HasRows = False Then
                        odbcRd.Close()
                        Exit Try
                    Else
                        odbcRd.Close()
                    End If
                End With
                nMaxSerial = nMaxSerial + 1
            Loop

        Catch ex As Exception
            ' After an error, the function shows the message, and the final check sets the result
            ' to an empty string.
            bOK = False
            resetodbcCmd(odbcCmd, odbcRd)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Runs on both paths, so after an error resetodbcCmd is called a second time.
        resetodbcCmd(odbcCmd, odbcRd)

        If bOK = False Then
            신규상품코드구함 = ""
        End If
    End Function
End Class
