' Holds one row of the 매입매출장 table in public fields and writes it through ODBC using SQL text
' built by string concatenation. The optional-scr_id constructor clears the fields with initData
' and init수량금액; the other constructor only records DB명 and DB소유자, which write레코드 and delete전표 (but
' not write기초재고 or create매입매출장) use to qualify the table name. create매입매출장 builds the table and
' its index. write기초재고 inserts or updates the 자료종류 '1' opening-stock row for a product and
' warehouse. write레코드 inserts or updates a 자료종류 '0' row and then reloads its ID, while delete전표
' deletes or flags every row of a voucher. Text values pass through SqlText before being embedded.
Partial Public Class cls매입매출장

    Public Const clsName = "매입매출장"

#Region "변수선언"
    Public scrid As String = ""

    ''' <summary>
    ''' When DB명 is non-empty the table is addressed as "DB명.DB소유자.매입매출장", or "DB명.매입매출장" if DB소유자
    ''' is empty; for example "sales" and "dbo" give "sales.dbo.매입매출장". When DB명 is empty the bare
    ''' table name is used.
    ''' </summary>
    Public DB명 As String
    Public DB소유자 As String

    ''' <summary>
    ''' Column list for the insert in write레코드; the values there are appended in exactly this order.
    ''' ID, 자료종류 and 사업장코드 are absent, so inserted rows take the table defaults (auto ID, 자료종류 '0').
    ''' </summary>
    Public Const 레코드필드 As String = "거래일자,거래구분,전표번호,전표종류,거래처코드,상품코드,창고번호,수량,단가,이전단가,공급가,부가세,합계금액,현재고,비고,고객담당자,폐기여부"
    ''' <summary>
    ''' Value of the ID column; 0 means the row has not been stored yet, which makes write레코드 insert
    ''' rather than update.
    ''' </summary>
    Public RecordId As Long
    Public 거래일자 As Date
    ''' <summary>
    ''' Rows written by write레코드 and targeted by delete전표 are '0'; write기초재고 uses '1' for
    ''' opening-stock rows.
    ''' </summary>
    Public 자료종류 As String = "0"
    Public 거래구분 As String
    Public 전표번호 As Integer
    Public 전표종류 As String
    Public 전표종류명 As String
    Public 거래처코드 As String
    Public 거래처명 As String
    Public 상품코드 As String
    Public 창고번호, 대상창고번호 As Integer
    Public 평균매입단가 As Double
    Public 최저매입가격 As Double
    Public 최고매입가격 As Double
    Public 이전단가 As Double
    Public 단가 As Double
    Public 수량 As Double
    Public 공급가 As Double
    Public 부가세 As Double
    Public 합계금액 As Double
    Public 현재고 As Double
    Public 재고누계수량 As Double
    Public 비고 As String
    Public 폐기여부 As String
    Public 단가세액포함여부, 고객담당자 As String
    Public 이전단가세액포함여부 As String
    Public 수정전단가 As Double
    Public 수정전단가세액포함여부 As String

    ''' <summary>
    ''' Cleared together with this object's fields by initData.
    ''' </summary>
    Public 상품마스터 As New cls상품마스터("")

    Public strFieldList_매입매출집계표_통합() As String = {"상품분류명", "상품제조사", "상품모델명", "상품명", "상품규격", "상품단위", "매입수량", "평균매입단가", "매입금액", "매출수량", "평균매출단가", "매출금액", "매출원가", "매출이익", "매출이익율", "매출이익세액미포함", "매출이익율2", "사업장", "비고", "상품코드"}
    Public strFieldsArray_집계표_거래처별_통합() As String = {"사업장명", "고객담당자", "거래처명", "상품분류명", "상품제조사", "상품모델명", "상품명", "상품규격", "상품단위", "매입수량", "평균매입단가", "매입금액", "매출수량", "평균매출단가", "매출금액", "매출원가", "매출이익", "매출이익율", "매출이익세액미포함", "매출이익율2", "비고", "상품코드", "거래처코드"}
    Public strFieldArray_영업사원별거래내역() As String = {"고객담당자", "거래일자", "거래구분", "상품분류명", "상품코드", "상품명", "수량", "단가", "금액", "거래처코드", "거래처명", "상호", "전화", "주소"}


#End Region

#Region "Methods"
    ''' <summary>
    ''' Used without any database or owner prefix by create매입매출장 and write기초재고.
    ''' </summary>
    Public Shared TBLNAME_매입매출장 As String = "매입매출장"

    ''' <summary>
    ''' Resets both the identity/text fields and the quantity/amount fields, so a new object starts
    ''' from a known empty state.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        MyBase.New()

        scrid = scr_id
        Call initData()
        Call init수량금액()
    End Sub

    ''' <summary>
    ''' Does not call initData or init수량금액, so fields keep their declaration values: 자료종류 "0",
    ''' numbers 0, 거래일자 the default Date, and other strings Nothing.
    ''' </summary>
    Public Sub New(ByVal DB명 As String, ByVal DB소유자 As String)
        MyBase.New()
        Me.DB명 = DB명
        Me.DB소유자 = DB소유자
    End Sub

    ''' <summary>
    ''' Resets keys and text only; quantities and amounts are cleared separately by init수량금액, so a
    ''' caller can clear one group and keep the other. Both warehouse numbers return to 1 and 폐기여부
    ''' to "N".
    ''' </summary>
    Public Sub initData()
        With Me
            .RecordId = 0
            .거래일자 = CDate("0001-01-01")
            .자료종류 = "0"
            .거래구분 = ""
            .전표번호 = 0
            .전표종류 = ""
            .전표종류명 = ""
            .거래처코드 = ""
            .거래처명 = ""
            .상품코드 = ""
            .창고번호 = 1
            .대상창고번호 = 1
            .비고 = ""
            .폐기여부 = "N"
            .고객담당자 = ""
            .상품마스터.initData()
        End With
    End Sub

    Public Sub init수량금액()
        With Me
            .평균매입단가 = 0
            .최저매입가격 = 0
            .최고매입가격 = 0
            .이전단가 = 0
            .단가 = 0
            .수량 = 0
            .공급가 = 0
            .부가세 = 0
            .합계금액 = 0
            .현재고 = 0
            .재고누계수량 = 0
            .단가세액포함여부 = ""
            .이전단가세액포함여부 = ""
            .수정전단가 = 0
            .수정전단가세액포함여부 = ""
        End With
    End Sub

    ''' <summary>
    ''' Doubles single quotes so the value fits inside a '...' literal; on MYSQL it also doubles
    ''' backslashes, because MySQL treats a backslash in a string literal as an escape. For example
    ''' a'b\c becomes a''b\\c on MYSQL and a''b\c otherwise.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Dim strResult As String = Replace(value, "'", "''")
        If Common.g_작업환경.DB종류 = "MYSQL" Then strResult = Replace(strResult, "\", "\\")
        Return strResult
    End Function

    ''' <summary>
    ''' Returns False only when g_canDoQuery refuses the attempt, after showing a message; otherwise
    ''' it returns True.
    ''' </summary>
    Public Shared Function create매입매출장(ByVal scrid As String) As Boolean
        create매입매출장 = True

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcDr As Odbc.OdbcDataReader

        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            setodbcCmd(odbcCmd, odbcDr)

            Dim strQuery As String
            strQuery = "CREATE TABLE " & TBLNAME_매입매출장
            strQuery = strQuery & "("

            ' Auto-numbering syntax differs by engine: AUTO_INCREMENT on MySQL, IDENTITY(1,1)
            ' elsewhere.
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                strQuery = strQuery & "ID             INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strQuery = strQuery & "ID             INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            strQuery = strQuery & "사업장코드         VARCHAR (10)  NULL ,"
            strQuery = strQuery & "창고번호           INTEGER      NOT NULL DEFAULT 1,"
            strQuery = strQuery & "거래일자           datetime     NOT NULL ,"
            strQuery = strQuery & "자료종류           char (1)     NOT NULL DEFAULT '0',"
            strQuery = strQuery & "거래구분           VARCHAR (1)  NULL DEFAULT '0',"
            strQuery = strQuery & "전표번호           int          NOT NULL  DEFAULT 0,"
            strQuery = strQuery & "전표종류           VARCHAR (2)  NULL ,"
            strQuery = strQuery & "거래처코드         VARCHAR (32)  NOT NULL DEFAULT '',"
            strQuery = strQuery & "상품코드           VARCHAR (128)  NOT NULL  DEFAULT '',"

            strQuery = strQuery & "수량               " & DatabaseManager.g_strFloatQty
            strQuery = strQuery & "단가               " & DatabaseManager.g_strFloat
            strQuery = strQuery & "이전단가           " & DatabaseManager.g_strFloat
            strQuery = strQuery & "공급가             " & DatabaseManager.g_strFloat
            strQuery = strQuery & "부가세             " & DatabaseManager.g_strFloat
            strQuery = strQuery & "합계금액           " & DatabaseManager.g_strFloat
            strQuery = strQuery & "현재고             " & DatabaseManager.g_strFloatQty

            strQuery = strQuery & "비고               VARCHAR (255)  NULL ,"
            strQuery = strQuery & "고객담당자          VARCHAR(32) NOT NULL DEFAULT '',"
            strQuery = strQuery & "폐기여부           VARCHAR (1)  NOT NULL  DEFAULT 'N',"

            ' The key leads with 자료종류, 거래일자 and 전표번호, the same columns delete전표 filters on. ID is
            ' included because one voucher can hold several rows with the same 거래처코드 and 상품코드; U1
            ' also keeps ID unique on its own.
            strQuery = strQuery & "CONSTRAINT PK_매입매출장 PRIMARY KEY  (자료종류, 거래일자,전표번호,거래처코드,상품코드,ID),"
            strQuery = strQuery & "CONSTRAINT U1_매입매출장 UNIQUE (ID)"

            strQuery = strQuery & ") " & DatabaseManager.g_strCHARSET

            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()

            ' The index starts with the columns write기초재고 looks up: 상품코드, 자료종류, 거래일자 and 전표종류.
            strQuery = "CREATE INDEX I1_매입매출장 ON " & TBLNAME_매입매출장 & "(상품코드, 자료종류, 거래일자,  전표종류)"
            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        ' Runs on both paths, because any exception from either statement is caught above and
        ' dropped.
        Call resetodbcCmd(odbcCmd, odbcDr)
    End Function

    ''' <summary>
    ''' Inserts or updates the single opening-stock row identified by 자료종류 '1', the fixed date
    ''' cls기준일자종류.기초재고, str전표종류, 상품코드 and 창고번호. Only 수량 and 단가 are stored; the other columns keep
    ''' their defaults on insert and their old values on update. On failure it throws instead of
    ''' returning False.
    ''' </summary>
    Public Function write기초재고(ByVal str전표종류 As String) As Boolean
        write기초재고 = True

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcDr As Odbc.OdbcDataReader

        Try
            Dim bool추가 As Boolean = True
            Dim strDate As String = DATE_QT & cls기준일자종류.기초재고 & DATE_QT
            setodbcCmd(odbcCmd, odbcDr)
            Dim strSQL As String = "select 거래일자 from " & TBLNAME_매입매출장
            strSQL = strSQL & " where "
            strSQL = strSQL & "     자료종류='" & "1" & "'"
            strSQL = strSQL & " and 거래일자=" & strDate
            strSQL = strSQL & " and 전표종류='" & SqlText(str전표종류) & "'"
            strSQL = strSQL & " and 상품코드='" & SqlText(상품코드) & "'"
            strSQL = strSQL & " and 창고번호=" & 창고번호
            odbcCmd.CommandText = strSQL
            odbcDr = odbcCmd.ExecuteReader()
            ' The existence check decides between insert and update, so repeated calls for the
            ' same product and warehouse overwrite one row rather than adding another.
            If odbcDr.HasRows Then
                bool추가 = False
            End If
            ' The reader is closed before the same command object runs the insert or update.
            odbcDr.Close()
            If bool추가 Then
                strSQL = "insert into " & TBLNAME_매입매출장 _
                        & " ( 거래일자" _
                        & ", 자료종류" _
                        & ", 전표종류" _
                        & ", 상품코드" _
                        & ", 창고번호" _
                        & ", 수량" _
                        & ", 단가" _
                        & ") " _
                        & " values (" _
                        & "" & strDate _
                        & ",'" & "1" & "'" _
                        & ",'" & SqlText(str전표종류) & "'" _
                        & ",'" & SqlText(상품코드) & "'" _
                        & "," & 창고번호 _
                        & "," & 수량 _
                        & "," & 단가 _
                        & ")"
            Else
                strSQL = "update " & TBLNAME_매입매출장 & " set 수량=" & 수량 & " , 단가=" & 단가 _
                    & " where " _
                    & "     상품코드='" & SqlText(상품코드) & "'" _
                    & " and 자료종류='" & "1" & "'" _
                    & " and 거래일자=" & strDate _
                    & " and 전표종류='" & SqlText(str전표종류) & "'" _
                    & " and 창고번호=" & 창고번호
            End If
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()
        Catch ex As Exception
            write기초재고 = False

            Call resetodbcCmd(odbcCmd, odbcDr)
            ' The new exception carries the full text of the original (message and stack) as its
            ' message, and the command is released before it propagates.
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcDr)
    End Function

    ''' <summary>
    ''' Inserts when strMethod is cls기록종류.추가 or RecordId is 0; otherwise it updates the row whose ID
    ''' equals RecordId. An insert always stores 폐기여부 'N' and 자료종류 '0', whatever the fields hold,
    ''' while an update writes the current 폐기여부.
    ''' </summary>
    Public Function write레코드(ByVal strMethod As String) As Boolean
        write레코드 = True

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcDr As Odbc.OdbcDataReader
        Dim strQuery As String

        Dim str테이블주소 As String = ""
        If DB명 <> "" Then
            str테이블주소 = DB명
            If DB소유자 <> "" Then
                str테이블주소 = str테이블주소 & "." & DB소유자
            End If
            str테이블주소 = str테이블주소 & "."
        End If

        Try
            ' The date is rendered with ToShortDateString and wrapped in DATE_QT; the same text is
            ' reused in the ID lookup after an insert.
            Dim strDate As String = DATE_QT & Me.거래일자.ToShortDateString & DATE_QT
            '-----------------------------------------------------------------
            Call setodbcCmd(odbcCmd, odbcDr)

            Dim bln추가 As Boolean = False
            ' For example, strMethod other than 추가 with RecordId 0 still inserts, since an unsaved
            ' row has no ID to update.
            If strMethod = cls기록종류.추가 Or Me.RecordId = 0 Then
                bln추가 = True
            End If

            ' A blank 거래구분 becomes "0", matching the column default; this happens before both the
            ' write and the ID lookup, so the lookup compares against the stored value.
            If Trim(거래구분) = "" Then 거래구분 = "0"

            If bln추가 Then
                strQuery = "insert into " & str테이블주소 & TBLNAME_매입매출장 & " (" & 레코드필드 & ")" _
                        & "  values(" _
                        & strDate _
                        & ",'" & SqlText(Me.거래구분) _
                        & "'," & Me.전표번호 _
                        & ",'" & SqlText(Me.전표종류) & "'" _
                        & ",'" & SqlText(Me.거래처코드) & "'" _
                        & ",'" & SqlText(Me.상품코드) & "'" _
                        & "," & Me.창고번호 _
                        & "," & Me.수량 _
                        & "," & Me.단가 _
                        & "," & Me.이전단가 _
                        & "," & Me.공급가 _
                        & "," & Me.부가세 _
                        & "," & Me.합계금액 _
                        & "," & Me.현재고 _
                        & ",'" & SqlText(Me.비고) _
                        & "','" & SqlText(Me.고객담당자) _
                        & "', 'N'" _
                        & ")"
            Else
                strQuery = "update " & str테이블주소 & TBLNAME_매입매출장 & " set" _
                    & " 거래일자=" & strDate _
                    & ",거래구분='" & SqlText(Me.거래구분) & "'" _
                    & ",전표번호=" & Me.전표번호 _
                    & ",전표종류='" & SqlText(Me.전표종류) & "'" _
                    & ",거래처코드='" & SqlText(Me.거래처코드) & "'" _
                    & ",상품코드='" & SqlText(Me.상품코드) & "'" _
                    & ",창고번호=" & Me.창고번호 _
                    & ",수량=" & Me.수량 _
                    & ",단가=" & Me.단가 _
                    & ",이전단가=" & Me.이전단가 _
                    & ",공급가=" & Me.공급가 _
                    & ",부가세=" & Me.부가세 _
                    & ",합계금액=" & Me.합계금액 _
                    & ",현재고=" & Me.현재고 _
                    & ",비고='" & SqlText(Me.비고) & "'" _
                    & ",고객담당자='" & SqlText(Me.고객담당자) & "'" _
                    & ",폐기여부='" & SqlText(Me.폐기여부) & "'" _
                    & " where ID=" & Me.RecordId _
                    & ""
            End If

            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()

            ' After an insert, the new ID is taken as the largest ID among rows with the same
            ' date, 거래구분, 전표번호, 전표종류, 거래처코드, 상품코드 and 창고번호. For example, if two identical lines of
            ' one voucher hold IDs 40 and 41, RecordId becomes 41.
            If bln추가 Then
                strQuery = "select max(ID) as max_ID from " & str테이블주소 & TBLNAME_매입매출장
                strQuery = strQuery & " where " _
                        & " 거래일자=" & strDate _
                        & " and 거래구분='" & SqlText(거래구분) & "'" _
                        & " and 전표번호=" & 전표번호 _
                        & " and 전표종류='" & SqlText(전표종류) & "'" _
                        & " and 거래처코드='" & SqlText(거래처코드) & "'" _
                        & " and 상품코드='" & SqlText(상품코드) & "'" _
                        & " and 창고번호=" & 창고번호
                odbcCmd.CommandText = strQuery
                odbcDr = odbcCmd.ExecuteReader
                If odbcDr.HasRows Then
                    odbcDr.Read()
                    ' If no row matches, RecordId keeps its previous value.
                    Me.RecordId = CInt(cls공통.checknull(odbcDr("max_ID"), "N"))
                End If
                odbcDr.Close()
            End If
        Catch ex As Exception
            write레코드 = False

            Call resetodbcCmd(odbcCmd, odbcDr)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcDr)
    End Function

    ''' <summary>
    ''' Acts on every 자료종류 '0' row with this 거래일자 and 전표번호, whatever its 거래처코드 or 상품코드. With b영구삭제
    ''' True the rows are deleted; otherwise they stay in the table with 폐기여부 set to 'Y'. Errors are
    ''' rethrown as in write레코드.
    ''' </summary>
    Public Function delete전표(Optional ByVal b영구삭제 As Boolean = False) As Boolean
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcDr As Odbc.OdbcDataReader

        Dim str테이블주소 As String = ""
        If DB명 <> "" Then
            str테이블주소 = DB명
            If DB소유자 <> "" Then
                str테이블주소 = str테이블주소 & "." & DB소유자
            End If
            str테이블주소 = str테이블주소 & "."
        End If

        delete전표 = True

        Try
            Dim strDate As String = DATE_QT & 거래일자.ToShortDateString & DATE_QT
            Call setodbcCmd(odbcCmd, odbcDr)

            If b영구삭제 Then
                odbcCmd.CommandText = "delete from " & str테이블주소 & TBLNAME_매입매출장 & " where " _
                                & "     자료종류='" & "0" & "'" _
                                & " and 거래일자=" & strDate _
                                & " and 전표번호=" & 전표번호 _
                                & ""
            Else
                odbcCmd.CommandText = "update " & str테이블주소 & TBLNAME_매입매출장 & " set 폐기여부='Y'" & " where " _
                                & "     자료종류='" & "0" & "'" _
                                & " and 거래일자=" & strDate _
                                & " and 전표번호=" & 전표번호 _
                                & ""
            End If
            odbcCmd.ExecuteNonQuery()
            odbcCmd.Dispose()
        Catch ex As Exception
            delete전표 = False

            Call resetodbcCmd(odbcCmd, odbcDr)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcDr)
    End Function

#End Region

End Class
