''' <summary>
''' Reads a trading-partner ledger through ODBC, either one entry by its key or a whole date range
''' into a FarPoint spread sheet. Table and column names are shared fields that check버전종류 rewrites
''' from the environment's version code, so every instance sees the same mapping, and both query
''' methods call it first. Callers set the key fields before read레코드, or the 조건_ fields before
''' loadSpread. loadSpread fills the sheet and reports the row count and the last running balance
''' through the 결과_ fields. A 조건_거래처구분 of 2 switches both methods from the partner ledger table to
''' the customer ledger table.
''' </summary>
Public Class cls장돌거래처원장

    Public Const clsName As String = "거래처원장"

    ''' <summary>
    ''' Shared, so a value set by check버전종류 through one instance changes the table every other
    ''' instance queries; these initial values are replaced before any query runs.
    ''' </summary>
    Public Shared TBLNAME_거래처원장 As String = "BWMIO"
    Public Shared TBLNAME_고객원장 As String = "BGOWMIO"

    ''' <summary>
    ''' Column names; an empty string marks a column the current version's table lacks, and the
    ''' reading code touches such a column only under a version that sets it.
    ''' </summary>
    Public Shared fld거래처코드 As String = "FCIDNO"
    Public Shared fld거래처명 As String = "FCNAME"
    Public Shared fld거래처식별코드 As String = "FCCODE"
    Public Shared fld거래일자 As String = "FCSLDATE"
    Public Shared fld전표번호 As String = "FCSLNUM"
    Public Shared fld자료순서 As String = "FCLOCNO"
    Public Shared fld전표종류 As String = "FNSLSORT"
    Public Shared fld적요 As String = "FCBIGO"
    Public Shared fld현금매출금액 As String = "FNHYUMCH"
    Public Shared fld현금매입금액 As String = "FNHYUMIB"
    Public Shared fld외상매출금액 As String = "FNWAEMCH"
    Public Shared fld외상매입금액 As String = "FNWAEMIB"
    Public Shared fld외상입금액 As String = "FNWAEIN"
    Public Shared fld외상출금액 As String = "FNWAEOUT"
    Public Shared fld차입금잔액 As String = "FNCHAJAN"
    Public Shared fld외상잔액 As String = "FNWAEJAN"
    Public Shared fld현잔액 As String = "FNCURJAN"
    Public Shared fld품번 As String = "FCDAIDNO"
    Public Shared fld품명 As String = "FCDANAME"
    Public Shared fld분류명 As String = "FCDASORT"
    Public Shared fld수량 As String = "FNSURYANG"
    Public Shared fld단가 As String = "FNDANGA"
    Public Shared fld세율 As String = "FNBUGYUL"
    Public Shared fld합계금액 As String = "FNHABMNY"
    Public Shared fld기매출금액 As String = "FNGIMCH"
    Public Shared fld기매입금액 As String = "FNGIMIB"
    Public Shared fld자료종류 As String = "FCHABVIEW"
    Public Shared fld품목원가 As String = "FNWONGA"
    Public Shared fld합계원가 As String = "FNALLWONGA"
    Public Shared fld삭제여부 As String = "FDEL"

    ''' <summary>
    ''' Record fields filled by read레코드; 거래일자, 전표번호 and 자료순서 are the lookup key and must be set by
    ''' the caller beforehand.
    ''' </summary>
    Public 거래처코드 As String
    Public 거래처명 As String
    Public 거래처식별코드 As String
    Public 거래일자 As String
    Public 전표번호 As String
    Public 자료순서 As String
    Public 전표종류 As Integer
    Public 적요 As String
    Public 현금매출금액 As Double
    Public 현금매입금액 As Double
    Public 외상매출금액 As Double
    Public 외상매입금액 As Double
    Public 외상입금액 As Double
    Public 외상출금액 As Double
    Public 차입금잔액 As Double
    Public 외상잔액 As Double
    Public 현잔액 As Double
    Public 품번 As String
    Public 품명 As String
    Public 분류명 As String
    Public 수량 As Double
    Public 단가 As Double
    Public 세율 As Double
    Public 합계금액 As Double
    Public 기매출금액 As Double
    Public 기매입금액 As Double
    Public 자료종류 As String
    Public 품목원가 As Double
    Public 합계원가 As Double
    Public 삭제여부 As Boolean

    Protected scrid As String = ""
    Protected m_환경 As cls장돌환경

    ''' <summary>
    ''' Filter inputs for loadSpread; 조건_거래처구분 also picks the table for read레코드, and a 조건_전표종류 or
    ''' 조건_검색어 left at 0 or empty applies no filter.
    ''' </summary>
    Public 조건_거래처구분 As Integer = 0
    Public 조건_거래처코드 As String = ""
    Public 조건_시작일자 As String
    Public 조건_종료일자 As String
    Public 조건_품목포함 As Boolean = False
    Public 조건_전표종류 As Integer = 0
    Public 조건_검색어 As String = ""

    ''' <summary>
    ''' Outputs of loadSpread, reset to 0 at its start so a failed or blocked query leaves zeros.
    ''' </summary>
    Public 결과_자료개수 As Integer = 0
    Public 결과_외상잔액 As Double = 0

    ''' <summary>
    ''' The environment supplies the version code, the ODBC command setup and the query permission
    ''' check used by the methods below.
    ''' </summary>
    Public Sub New(ByVal a장돌환경 As cls장돌환경, Optional ByVal scr_id As String = "")
        scrid = scr_id
        m_환경 = a장돌환경
    End Sub

    Public Sub initAll()
        initKey()
        initData()
    End Sub
    ''' <summary>
    ''' Kept apart from initData so a record can be cleared without losing the key that read레코드 is
    ''' about to look up.
    ''' </summary>
    Public Sub initKey()
        With Me
            .거래일자 = ""
            .전표번호 = ""
            .자료순서 = ""
        End With
    End Sub
    ''' <summary>
    ''' read레코드 calls this before querying, so when no row matches, every non-key field keeps these
    ''' defaults.
    ''' </summary>
    Public Sub initData()
        With Me
            .거래처코드 = ""
            .거래처명 = ""
            .거래처식별코드 = ""
            .전표종류 = 0
            .적요 = ""
            .현금매출금액 = 0
            .현금매입금액 = 0
            .외상매출금액 = 0
            .외상매입금액 = 0
            .외상입금액 = 0
            .외상출금액 = 0
            .차입금잔액 = 0
            .외상잔액 = 0
            .현잔액 = 0
            .품번 = ""
            .품명 = ""
            .분류명 = ""
            .수량 = 0
            .단가 = 0
            .세율 = 0
            .합계금액 = 0
            .기매출금액 = 0
            .기매입금액 = 0
            .자료종류 = ""
            .품목원가 = 0
            .합계원가 = 0
            .삭제여부 = False
        End With
    End Sub

    Public Function valid환경설정() As Boolean
        Return m_환경.valid환경설정()
    End Function

    ''' <summary>
    ''' Version "W" maps to the BW tables with full item columns; any other code, including an empty
    ''' one, maps to the AW tables. In that mapping cash sales and credit receipts both read FSUIB,
    ''' and cash purchases and credit payments both read FJICHUL.
    ''' </summary>
    Public Sub check버전종류()
        Select Case m_환경.m_str버전종류
            Case "W"
                cls장돌거래처원장.TBLNAME_거래처원장 = "BWMIO"
                cls장돌거래처원장.TBLNAME_고객원장 = "BGOWMIO"

                cls장돌거래처원장.fld거래처코드 = "FCIDNO"
                cls장돌거래처원장.fld거래처명 = "FCNAME"
                cls장돌거래처원장.fld거래처식별코드 = "FCCODE"
                cls장돌거래처원장.fld거래일자 = "FCSLDATE"
                cls장돌거래처원장.fld전표번호 = "FCSLNUM"
                cls장돌거래처원장.fld자료순서 = "FCLOCNO"
                cls장돌거래처원장.fld전표종류 = "FNSLSORT"
                cls장돌거래처원장.fld적요 = "FCBIGO"
                cls장돌거래처원장.fld현금매출금액 = "FNHYUMCH"
                cls장돌거래처원장.fld현금매입금액 = "FNHYUMIB"
                cls장돌거래처원장.fld외상매출금액 = "FNWAEMCH"
                cls장돌거래처원장.fld외상매입금액 = "FNWAEMIB"
                cls장돌거래처원장.fld외상입금액 = "FNWAEIN"
                cls장돌거래처원장.fld외상출금액 = "FNWAEOUT"
                cls장돌거래처원장.fld차입금잔액 = "FNCHAJAN"
                cls장돌거래처원장.fld외상잔액 = "FNWAEJAN"
                cls장돌거래처원장.fld현잔액 = "FNCURJAN"
                cls장돌거래처원장.fld품번 = "FCDAIDNO"
                cls장돌거래처원장.fld품명 = "FCDANAME"
                cls장돌거래처원장.fld분류명 = "FCDASORT"
                cls장돌거래처원장.fld수량 = "FNSURYANG"
                cls장돌거래처원장.fld단가 = "FNDANGA"
                cls장돌거래처원장.fld세율 = "FNBUGYUL"
                cls장돌거래처원장.fld합계금액 = "FNHABMNY"
                cls장돌거래처원장.fld기매출금액 = "FNGIMCH"
                cls장돌거래처원장.fld기매입금액 = "FNGIMIB"
                cls장돌거래처원장.fld자료종류 = "FCHABVIEW"
                cls장돌거래처원장.fld품목원가 = "FNWONGA"
                cls장돌거래처원장.fld합계원가 = "FNALLWONGA"
                cls장돌거래처원장.fld삭제여부 = ""

            Case Else
                cls장돌거래처원장.TBLNAME_거래처원장 = "AWMIO"
                cls장돌거래처원장.TBLNAME_고객원장 = "ASOWIO"

                cls장돌거래처원장.fld거래처코드 = "FACBUN"
                cls장돌거래처원장.fld거래처명 = "FACNAME"
                cls장돌거래처원장.fld거래처식별코드 = ""
                cls장돌거래처원장.fld거래일자 = "FSLDATE"
                cls장돌거래처원장.fld전표번호 = "FSLNUM"
                cls장돌거래처원장.fld자료순서 = ""
                cls장돌거래처원장.fld전표종류 = "FSLSORT"
                cls장돌거래처원장.fld적요 = "FBIGO"
                cls장돌거래처원장.fld현금매출금액 = "FSUIB"
                cls장돌거래처원장.fld현금매입금액 = "FJICHUL"
                cls장돌거래처원장.fld외상매출금액 = "FWMAECH"
                cls장돌거래처원장.fld외상매입금액 = "FWMAEIB"
                cls장돌거래처원장.fld외상입금액 = "FSUIB"
                cls장돌거래처원장.fld외상출금액 = "FJICHUL"
                cls장돌거래처원장.fld차입금잔액 = ""
                cls장돌거래처원장.fld외상잔액 = ""
                cls장돌거래처원장.fld현잔액 = "FGERJAN"
                cls장돌거래처원장.fld품번 = "FACBUN2"
                cls장돌거래처원장.fld품명 = ""
                cls장돌거래처원장.fld분류명 = ""
                cls장돌거래처원장.fld수량 = ""
                cls장돌거래처원장.fld단가 = ""
                cls장돌거래처원장.fld세율 = "FBUGYUL"
                cls장돌거래처원장.fld합계금액 = ""
                cls장돌거래처원장.fld기매출금액 = ""
                cls장돌거래처원장.fld기매입금액 = ""
                cls장돌거래처원장.fld자료종류 = ""
                cls장돌거래처원장.fld품목원가 = ""
                cls장돌거래처원장.fld합계원가 = ""
                cls장돌거래처원장.fld삭제여부 = "FDEL"

        End Select
    End Sub

    ''' <summary>
    ''' Returns True whenever the query runs, whether or not a row matched; only the first matching
    ''' row is copied into the fields.
    ''' </summary>
    Public Function read레코드() As Boolean
        Dim ret As Boolean = False
        Call check버전종류()

        Dim cmdSel As Odbc.OdbcCommand
        Dim drSel As Odbc.OdbcDataReader

        Dim strSQL As String

        Dim current_tblname As String
        current_tblname = TBLNAME_거래처원장
        If 조건_거래처구분 = 2 Then current_tblname = TBLNAME_고객원장

        Try
            Call m_환경.setcmd(cmdSel, drSel)

            Call initData()

            strSQL = "SELECT * FROM " & current_tblname

            ' ODBC placeholders are positional, so the parameters below must be added in the same
            ' order as these conditions.
            strSQL = strSQL & " WHERE " & fld거래일자 & "=?"
            strSQL = strSQL & " AND " & fld전표번호 & "=?"
            If m_환경.m_str버전종류 = "W" Then
                strSQL = strSQL & " AND " & fld자료순서 & "=?"
            End If

            cmdSel.CommandText = strSQL
            cmdSel.Parameters.Clear()
            ' A key left as Nothing is sent as an empty string rather than a null parameter.
            cmdSel.Parameters.AddWithValue("@거래일자", If(거래일자, ""))
            cmdSel.Parameters.AddWithValue("@전표번호", If(전표번호, ""))
            If m_환경.m_str버전종류 = "W" Then
                cmdSel.Parameters.AddWithValue("@자료순서", If(자료순서, ""))
            End If

            drSel = cmdSel.ExecuteReader
            If drSel.HasRows = True Then
                Call drSel.Read()

                With Me
                    .거래처코드 = checknull(drSel(cls장돌거래처원장.fld거래처코드), "S")
                    .거래처명 = checknull(drSel(cls장돌거래처원장.fld거래처명), "S")
                    ' Fields guarded by version "W" have no column in the other mapping, so they
                    ' keep the defaults set by initData.
                    If m_환경.m_str버전종류 = "W" Then .거래처식별코드 = checknull(drSel(cls장돌거래처원장.fld거래처식별코드), "S")
                    .전표종류 = CInt(checknull(drSel(cls장돌거래처원장.fld전표종류), "N"))
                    .적요 = checknull(drSel(cls장돌거래처원장.fld적요), "S")

                    .현금매출금액 = CDbl(checknull(drSel(cls장돌거래처원장.fld현금매출금액), "D"))
                    .현금매입금액 = CDbl(checknull(drSel(cls장돌거래처원장.fld현금매입금액), "D"))
                    .외상매출금액 = CDbl(checknull(drSel(cls장돌거래처원장.fld외상매출금액), "D"))
                    .외상매입금액 = CDbl(checknull(drSel(cls장돌거래처원장.fld외상매입금액), "D"))

                    If m_환경.m_str버전종류 = "W" Then .외상입금액 = CDbl(checknull(drSel(cls장돌거래처원장.fld외상입금액), "D"))
                    If m_환경.m_str버전종류 = "W" Then .외상출금액 = CDbl(checknull(drSel(cls장돌거래처원장.fld외상출금액), "D"))
                    If m_환경.m_str버전종류 = "W" Then .차입금잔액 = CDbl(checknull(drSel(cls장돌거래처원장.fld차입금잔액), "D"))
                    If m_환경.m_str버전종류 = "W" Then .외상잔액 = CDbl(checknull(drSel(cls장돌거래처원장.fld외상잔액), "D"))
                    .현잔액 = CDbl(checknull(drSel(cls장돌거래처원장.fld현잔액), "D"))

                    .품번 = checknull(drSel(cls장돌거래처원장.fld품번), "S")
                    If m_환경.m_str버전종류 = "W" Then .품명 = checknull(drSel(cls장돌거래처원장.fld품명), "S")
                    If m_환경.m_str버전종류 = "W" Then .분류명 = checknull(drSel(cls장돌거래처원장.fld분류명), "S")
                    If m_환경.m_str버전종류 = "W" Then .수량 = CDbl(checknull(drSel(cls장돌거래처원장.fld수량), "D"))
                    If m_환경.m_str버전종류 = "W" Then .단가 = CDbl(checknull(drSel(cls장돌거래처원장.fld단가), "D"))
                    .세율 = CDbl(checknull(drSel(cls장돌거래처원장.fld세율), "D"))
                    If m_환경.m_str버전종류 = "W" Then .합계금액 = CDbl(checknull(drSel(cls장돌거래처원장.fld합계금액), "D"))
                    If m_환경.m_str버전종류 = "W" Then .기매출금액 = CDbl(checknull(drSel(cls장돌거래처원장.fld기매출금액), "D"))
                    If m_환경.m_str버전종류 = "W" Then .기매입금액 = CDbl(checknull(drSel(cls장돌거래처원장.fld기매입금액), "D"))
                    If m_환경.m_str버전종류 = "W" Then .자료종류 = checknull(drSel(cls장돌거래처원장.fld자료종류), "S")
                    If m_환경.m_str버전종류 = "W" Then .품목원가 = CDbl(checknull(drSel(cls장돌거래처원장.fld품목원가), "D"))
                    If m_환경.m_str버전종류 = "W" Then .합계원가 = CDbl(checknull(drSel(cls장돌거래처원장.fld합계원가), "D"))


                    ' The deleted flag is read only under version "D"; a DBNull value leaves it
                    ' False.
                    If m_환경.m_str버전종류 = "D" AndAlso Not IsDBNull(drSel(cls장돌거래처원장.fld삭제여부)) Then .삭제여부 = CBool(drSel(cls장돌거래처원장.fld삭제여부))
                End With

            End If

            drSel.Close()

            ret = True
        Catch exp As Exception
            ret = False

            ' The command is released before rethrowing, and the new exception carries the
            ' original's full ToString text, stack trace included.
            Call m_환경.resetCmd(cmdSel, drSel)

            Throw New Exception(exp.ToString)
        End Try

        Call m_환경.resetCmd(cmdSel, drSel)

        Return ret
    End Function

    ''' <summary>
    ''' Sheet column indexes, kept parallel to the cols array in loadSpread; COUNT ends the per-row
    ''' column loop.
    ''' </summary>
    Public Enum COL_LIST As Integer
        거래일자 = 0
        전표번호 = 1
        자료순서 = 2
        전표종류 = 3
        적요 = 4
        외상매출금 = 5
        외상매입금 = 6
        외상잔액 = 7
        차입금잔액 = 8

        COUNT = 9
    End Enum

    ''' <summary>
    ''' Display names ordered so that types 1 to 4 sit at indexes 0 to 3 and the adjustment types 95
    ''' and 96 at indexes 4 and 5.
    ''' </summary>
    Private strList전표종류() As String = New String() {"매입", "매출", "입금", "출금", "원가조정", "재고조정"}
    Public Enum DEF_전표종류 As Integer
        매입 = 1
        매출 = 2
        입금 = 3
        출금 = 4
        원가조정 = 95
        재고조정 = 96
    End Enum
    ''' <summary>
    ''' Values of the 자료종류 column separating summary rows from item rows, used by the item filter in
    ''' loadSpread.
    ''' </summary>
    Public Class cls자료종류
        Public Const 합계 As String = "2"
        Public Const 품목 As String = "9"
    End Class

    ''' <summary>
    ''' Maps a slip type code to its name, for example 95 minus 91 gives index 4, "원가조정", and 3
    ''' minus 1 gives index 2, "입금"; any other code returns "".
    ''' </summary>
    Public Function get전표종류명(ByVal n전표종류 As Integer) As String
        If n전표종류 >= 95 And n전표종류 <= 96 Then
            Return strList전표종류(n전표종류 - 91)
        ElseIf n전표종류 >= 1 And n전표종류 <= 4 Then
            Return strList전표종류(n전표종류 - 1)
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Queries one partner's ledger between two dates, writes one sheet row per entry with computed
    ''' credit columns and type colors, and returns False if the environment forbids the query.
    ''' </summary>
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim ret As Boolean = False

        Dim adpt As Odbc.OdbcDataAdapter
        Dim cmd조회 As Odbc.OdbcCommand
        Dim dr조회 As Odbc.OdbcDataReader

        adpt = New Odbc.OdbcDataAdapter
        Dim drow As DataRow
        Dim datat거래처원장 As New DataTable

        Dim strSQL As String
        Dim cnt As Integer = 0
        Dim crow As Integer = 0

        Dim id, idx, i As Integer
        Dim str결과 As String


        Dim dresult As Double = 0
        Dim ncol전표종류 As Integer

        Call check버전종류()

        ' Entries 5 and 6 are labels, not table columns; those sheet columns are computed from two
        ' amounts each, and the sheet column named 외상잔액 shows the 현잔액 column.
        Dim cols() As String = New String() {fld거래일자, fld전표번호, fld자료순서, fld전표종류, fld적요, "외상매출금", "외상매입금", fld현잔액, fld차입금잔액}

        Dim current_tblname As String
        current_tblname = TBLNAME_거래처원장
        If 조건_거래처구분 = 2 Then current_tblname = TBLNAME_고객원장

        Try

            결과_자료개수 = 0
            결과_외상잔액 = 0


            ' The sheet is emptied before the permission check, so a blocked query still leaves a
            ' blank sheet.
            With spread.ActiveSheet
                .RowCount = 0
            End With


            ' Exit Try skips the query, leaving ret False, and still reaches the resetCmd call
            ' after the block.
            If m_환경.canDoQuery = False Then Exit Try


            Call m_환경.setcmd(cmd조회, dr조회)

            strSQL = "SELECT A.* FROM " & current_tblname & " A"

            strSQL = strSQL & " WHERE A." & fld거래처코드 & "=?"

            strSQL = strSQL & " AND A." & fld거래일자 & " >= ?"
            strSQL = strSQL & " AND A." & fld거래일자 & " <= ?"


            ' Under "W", excluding item rows keeps summary rows; including items instead drops
            ' summary rows, so an entry is not shown twice. Rows with a null type appear in both
            ' cases.
            If m_환경.m_str버전종류 = "W" Then
                If 조건_품목포함 = False Then
                    strSQL = strSQL & " AND (A." & cls장돌거래처원장.fld자료종류 & "<>'" & cls장돌거래처원장.cls자료종류.품목 & "' OR A." & cls장돌거래처원장.fld자료종류 & " IS NULL)"
                Else
                    strSQL = strSQL & " AND (A." & cls장돌거래처원장.fld자료종류 & "<>'" & cls장돌거래처원장.cls자료종류.합계 & "' OR A." & cls장돌거래처원장.fld자료종류 & " IS NULL)"
                End If
            End If


            If 조건_전표종류 <> 0 Then
                ' The type code is an Integer, so it is appended as a literal instead of being
                ' bound to a placeholder.
                strSQL = strSQL & " AND A." & cls장돌거래처원장.fld전표종류 & "=" & CStr(조건_전표종류)
            End If


            ' One search term is matched as a substring against partner code, partner name or
            ' remark.
            If 조건_검색어 <> "" Then
                strSQL = strSQL & " AND ("
                strSQL = strSQL & " A." & cls장돌거래처원장.fld거래처코드 & " LIKE ?"
                strSQL = strSQL & " OR A." & cls장돌거래처원장.fld거래처명 & " LIKE ?"
                strSQL = strSQL & " OR A." & cls장돌거래처원장.fld적요 & " LIKE ?"
                strSQL = strSQL & ")"
            End If

            ' Rows come back in date and slip order, so the balance taken from the last row is the
            ' latest one in the range.
            strSQL = strSQL & " ORDER BY A." & cls장돌거래처원장.fld거래일자 & ", A." & cls장돌거래처원장.fld전표번호
            If m_환경.m_str버전종류 = "W" Then
                strSQL = strSQL & ", A." & cls장돌거래처원장.fld자료순서
            End If

            cmd조회.CommandText = strSQL
            cmd조회.Parameters.Clear()
            cmd조회.Parameters.AddWithValue("@거래처코드", If(조건_거래처코드, ""))
            cmd조회.Parameters.AddWithValue("@시작일자", If(조건_시작일자, ""))
            cmd조회.Parameters.AddWithValue("@종료일자", If(조건_종료일자, ""))
            If 조건_검색어 <> "" Then
                ' The same wrapped term is bound three times, once per LIKE placeholder above,
                ' e.g. "abc" becomes "%abc%".
                cmd조회.Parameters.AddWithValue("@검색어1", "%" & 조건_검색어 & "%")
                cmd조회.Parameters.AddWithValue("@검색어2", "%" & 조건_검색어 & "%")
                cmd조회.Parameters.AddWithValue("@검색어3", "%" & 조건_검색어 & "%")
            End If

            datat거래처원장.Clear()

            adpt.SelectCommand = cmd조회
            adpt.Fill(datat거래처원장)

            idx = 0
            cnt = datat거래처원장.Rows.Count
            str결과 = ""
            ncol전표종류 = 0
            dresult = 0

            결과_자료개수 = cnt

            crow = 0

            With spread.ActiveSheet

                ' 결과_외상잔액 is overwritten for each row, so it ends holding the last row's 현잔액, or
                ' stays 0 when no row is found.
                For id = 0 To cnt - 1

                    drow = datat거래처원장.Rows(id)

                    ' The sheet starts empty, so one row is appended per data row and crow always
                    ' equals the data row index.
                    If crow >= .RowCount Then .AddRows(crow, 1)

                    i = 0

                    Do

                        str결과 = ""
                        Select Case i
                            ' Columns 0, 4, 7 and 8 have no case of their own and are handled by
                            ' Case Else as plain text.
                            Case cls장돌거래처원장.COL_LIST.전표번호, 1
                                str결과 = checknull2(drow(cols(i)), "S")

                            Case cls장돌거래처원장.COL_LIST.자료순서, 2
                                ' The non-"W" mapping has no sequence column, so the cell is left
                                ' blank there.
                                If m_환경.m_str버전종류 = "W" Then
                                    str결과 = checknull2(drow(cols(i)), "S")
                                End If

                            Case cls장돌거래처원장.COL_LIST.전표종류, 3
                                ncol전표종류 = CInt(checknull(drow(cols(i)), "N"))
                                str결과 = get전표종류명(ncol전표종류)

                                Select Case ncol전표종류
                                    ' Purchase and sales rows keep the default color; receipts are
                                    ' red, payments blue and adjustments light pink, on both the
                                    ' type and remark cells.
                                    Case cls장돌거래처원장.DEF_전표종류.매입, cls장돌거래처원장.DEF_전표종류.매출

                                    Case cls장돌거래처원장.DEF_전표종류.입금
                                        .Cells(crow, i).ForeColor = System.Drawing.Color.Red
                                        .Cells(crow, cls장돌거래처원장.COL_LIST.적요).ForeColor = System.Drawing.Color.Red

                                    Case cls장돌거래처원장.DEF_전표종류.출금
                                        .Cells(crow, i).ForeColor = System.Drawing.Color.Blue
                                        .Cells(crow, cls장돌거래처원장.COL_LIST.적요).ForeColor = System.Drawing.Color.Blue

                                    Case cls장돌거래처원장.DEF_전표종류.원가조정, cls장돌거래처원장.DEF_전표종류.재고조정
                                        .Cells(crow, i).ForeColor = System.Drawing.Color.LightPink
                                        .Cells(crow, cls장돌거래처원장.COL_LIST.적요).ForeColor = System.Drawing.Color.LightPink


                                End Select

                            Case cls장돌거래처원장.COL_LIST.외상매출금, 5
                                ' Credit sales plus credit payment, e.g. 100000 plus 0 gives
                                ' 100000, shown in red; -5000 shows in blue; a zero sum leaves the
                                ' cell blank.
                                dresult = CDbl(checknull(drow(cls장돌거래처원장.fld외상매출금액), "D")) + CDbl(checknull(drow(cls장돌거래처원장.fld외상출금액), "D"))
                                If dresult <> 0 Then str결과 = cls작업환경.format_internal(dresult)
                                If dresult > 0 Then
                                    .Cells(crow, i).ForeColor = System.Drawing.Color.Red
                                ElseIf dresult < 0 Then
                                    .Cells(crow, i).ForeColor = System.Drawing.Color.Blue
                                End If

                            Case cls장돌거래처원장.COL_LIST.외상매입금, 6
                                ' Credit purchase plus credit receipt, e.g. 0 plus -20000 gives
                                ' -20000, shown in red, while a positive sum shows in blue; a zero
                                ' sum stays blank.
                                dresult = CDbl(checknull(drow(cls장돌거래처원장.fld외상매입금액), "D")) + CDbl(checknull(drow(cls장돌거래처원장.fld외상입금액), "D"))
                                If dresult <> 0 Then str결과 = cls작업환경.format_internal(dresult)
                                If dresult > 0 Then
                                    .Cells(crow, i).ForeColor = System.Drawing.Color.Blue
                                ElseIf dresult < 0 Then
                                    .Cells(crow, i).ForeColor = System.Drawing.Color.Red
                                End If

                            Case Else
                                ' An empty column name, such as 차입금잔액 outside "W", leaves the cell
                                ' blank instead of indexing the row with "".
                                If cols(i) <> "" Then
                                    str결과 = checknull(drow(cols(i)), "S")
                                End If

                        End Select


                        ' Every column is written, even when blank.
                        .SetValue(crow, i, str결과)

                        i = i + 1
                    Loop Until i > cls장돌거래처원장.COL_LIST.COUNT - 1


                    결과_외상잔액 = CDbl(checknull(drow(fld현잔액), "D"))


                    crow = crow + 1
                Next

            End With

            ret = True

        Catch exp As Exception
            ret = False

            ' The command is released before rethrowing, as in read레코드.
            Call m_환경.resetCmd(cmd조회, dr조회)

            Throw New Exception(exp.ToString)
        End Try


        Call m_환경.resetCmd(cmd조회, dr조회)

        Return ret
    End Function


End Class
