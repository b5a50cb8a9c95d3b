''' <summary>
''' Represents one slip row and maps it to either of two table layouts: BSLIP when the environment's
''' version mode is "W", and ASLIP for any other mode. The column names live in shared fields that
''' check버전종류 rewrites from m_환경.m_str버전종류, and both database methods call it first. The names are
''' therefore shared by every instance and follow whichever mode ran last. To load one slip, set the
''' two key fields and call read레코드, which fills the public fields. To list slips, set the 조건_
''' fields and call loadSpread, which fills a FarPoint sheet column by column in COL_LIST order and
''' reports the row count in 결과_자료개수.
''' </summary>
Public Class cls장돌전표
    Public Const clsName As String = "전표"

    '데이타 맴버 
    Public 거래일자 As String
    ''' <summary>
    ''' Together with 거래일자, this is the key read레코드 matches on; initKey resets both, and initData
    ''' leaves them alone.
    ''' </summary>
    Public 전표번호 As String
    Public 자료순서 As String
    ''' <summary>
    ''' Holds a DEF_전표종류 value (1 to 4, 95 or 96); get전표종류명 turns it into a display name.
    ''' </summary>
    Public 전표종류 As Integer
    Public 거래처코드 As String
    Public 거래처명 As String
    Public 품번 As String
    Public 품명 As String
    Public 품목분류명 As String
    Public 수량 As Double
    Public 단가 As Double
    Public 계정코드 As String
    Public 계정명 As String
    Public 고객번호 As String
    Public 고객명 As String
    Public 세율 As Double
    Public 공급가액 As Double
    Public 세액 As Double
    Public 합계금액 As Double
    ''' <summary>
    ''' Read only in "W" mode, where it keeps the value initData gave it.
    ''' </summary>
    Public 반품합계금액 As Double
    Public 현금금액 As Double
    Public 외상금액 As Double
    Public 카드금액 As Double
    Public 카드번호 As String
    Public 카드명 As String
    Public 은행금액 As Double
    Public 계좌번호 As String
    Public 계좌명 As String
    Public 어음금액 As Double
    Public 어음번호 As String
    Public 어음구분 As Integer
    Public 어음회계일자 As String
    Public 어음회계전표번호 As String
    Public 적요 As String
    Public 삭제일자 As String
    Public 매출원가 As Double
    Public 반품원가 As Double
    ''' <summary>
    ''' In modes other than "W", read레코드 derives this as 합계금액 minus 매출원가 rather than reading a
    ''' column.
    ''' </summary>
    Public 매출손익 As Double
    Public 반품손익 As Double
    ''' <summary>
    ''' Read only in "D" mode, and only when the column is not DBNull; it is False otherwise.
    ''' </summary>
    Public 삭제여부 As Boolean


    Protected scrid As String = ""
    ''' <summary>
    ''' Supplies the version mode, the query gate, and the command/reader pair that both database
    ''' methods borrow and hand back through resetCmd.
    ''' </summary>
    Protected m_환경 As cls장돌환경

    ''' <summary>
    ''' Shared column-name map. These starting values match the "W" layout except for the item,
    ''' account and delete-flag names, which hold ASLIP names until check버전종류 runs. An empty name
    ''' means the layout has no such column.
    ''' </summary>
    Public Shared TBLNAME_전표 As String = "BSLIP"
    Public Shared fld거래일자 As String = "FCSLDATE"
    Public Shared fld전표번호 As String = "FCSLNUM"
    Public Shared fld자료순서 As String = "FCLOCNO"
    Public Shared fld전표종류 As String = "FNSLSORT"
    Public Shared fld거래처코드 As String = "FCGEIDNO"
    Public Shared fld거래처명 As String = "FCGENAME"
    Public Shared fld품번 As String = "FACBUN2"
    Public Shared fld품명 As String = "FACNAME2"
    Public Shared fld품목분류명 As String = "FACCODE2"
    Public Shared fld단가 As String = "FDANGA"
    Public Shared fld수량 As String = "FSURAYNG"
    Public Shared fld계정코드 As String = "FACBUN3"
    Public Shared fld계정명 As String = "FACNAME3"
    Public Shared fld고객번호 As String = "FCGOIDNO"
    Public Shared fld고객명 As String = "FCGONAME"
    Public Shared fld세율 As String = "FNBUGYUL"
    Public Shared fld공급가액 As String = "FNGONMNY"
    Public Shared fld세액 As String = "FNBUGMNY"
    Public Shared fld합계금액 As String = "FNHABMNY"
    Public Shared fld반품합계금액 As String = "FNBHABMNY"
    Public Shared fld현금금액 As String = "FNHYUNMNY"
    Public Shared fld외상금액 As String = "FNCRMNY"
    Public Shared fld카드금액 As String = "FNCDMNY"
    Public Shared fld카드번호 As String = "FCCDIDNO"
    Public Shared fld카드명 As String = "FCCDNAME"
    Public Shared fld은행금액 As String = "FNBAMNY"
    Public Shared fld계좌번호 As String = "FCBAIDNO"
    Public Shared fld계좌명 As String = "FCBANAME"
    Public Shared fld어음금액 As String = "FNEUMMNY"
    Public Shared fld어음번호 As String = "FCEUMNUM"
    Public Shared fld어음구분 As String = "FNEUMGUBU"
    Public Shared fld어음회계일자 As String = "FCEUSLDATE"
    Public Shared fld어음회계전표번호 As String = "FCEUSLNUM"
    Public Shared fld적요 As String = "FCBIGO"
    Public Shared fld삭제일자 As String = "FCDELDATE"
    Public Shared fld매출원가 As String = "FNWONGA"
    Public Shared fld반품원가 As String = "FNBWONGA"
    Public Shared fld매출손익 As String = "FNALLPROF"
    Public Shared fld반품손익 As String = "FNBALLPROF"
    Public Shared fld삭제여부 As String = "FDEL"
    ''' <summary>
    ''' The first four entries are indexed by kind minus 1 (kinds 1 to 4), and the last two by kind
    ''' minus 91 (kinds 95 and 96).
    ''' </summary>
    Private Shared strList전표종류() As String = New String() {"매입", "매출", "입금", "출금", "원가조정", "재고조정"}

    ''' <summary>
    ''' Filter inputs for loadSpread. The dates are compared as strings against the slip date
    ''' column, a 조건_전표종류 of 0 means every kind, and an empty 조건_검색어 means no text filter.
    ''' </summary>
    Public 조건_시작일자 As String
    Public 조건_종료일자 As String
    Public 조건_전표종류 As Integer
    Public 조건_검색어 As String
    ''' <summary>
    ''' Set by loadSpread to the number of rows the query returned. It is reset to 0 on each call
    ''' before anything can exit early.
    ''' </summary>
    Public 결과_자료개수 As Integer = 0


    ''' <summary>
    ''' Only stores references; no fields are initialised here, so call initAll before relying on
    ''' defaults.
    ''' </summary>
    Public Sub New(ByVal a장돌환경 As cls장돌환경, Optional ByVal scr_id As String = "")
        scrid = scr_id
        m_환경 = a장돌환경
    End Sub

    Public Sub initAll()
        ' The key is reset separately so that read레코드 can clear the data fields without losing the
        ' key the caller set.
        Call initKey()
        Call initData()
    End Sub

    Public Sub initKey()
        With Me
            .거래일자 = ""
            .전표번호 = ""
        End With
    End Sub

    Public Sub initData()
        With Me
            ' 자료순서 starts as "0", but read레코드 overwrites it with "" in modes other than "W" when a
            ' row is found.
            .자료순서 = "0"
            .전표종류 = 0
            .거래처코드 = ""
            .거래처명 = ""
            .품번 = ""
            .품명 = ""
            .품목분류명 = ""
            .수량 = 0.0#
            .단가 = 0.0#
            .계정코드 = ""
            .계정명 = ""
            .고객번호 = ""
            .고객명 = ""
            .세율 = 0.0#
            .공급가액 = 0.0#
            .세액 = 0.0#
            .합계금액 = 0.0#
            .반품합계금액 = 0.0#
            .현금금액 = 0.0#
            .외상금액 = 0.0#
            .카드금액 = 0.0#
            .카드번호 = ""
            .카드명 = ""
            .은행금액 = 0.0#
            .계좌번호 = ""
            .계좌명 = ""
            .어음금액 = 0.0#
            .어음번호 = ""
            .어음구분 = 0
            .어음회계일자 = ""
            .어음회계전표번호 = ""
            .적요 = ""
            .삭제일자 = ""
            .매출원가 = 0.0#
            .반품원가 = 0.0#
            .매출손익 = 0.0#
            .반품손익 = 0.0#
            .삭제여부 = False
        End With
    End Sub


    ''' <summary>
    ''' Rewrites every shared column name for the current mode. Any mode other than "W" gets the
    ''' ASLIP names, including "D" and unknown modes. Because the fields are Shared, this affects
    ''' all instances, so it is rerun before each query.
    ''' </summary>
    Public Sub check버전종류()
        Select Case m_환경.m_str버전종류
            Case "W"
                TBLNAME_전표 = "BSLIP"
                fld거래일자 = "FCSLDATE"
                fld전표번호 = "FCSLNUM"
                fld자료순서 = "FCLOCNO"
                fld전표종류 = "FNSLSORT"
                fld거래처코드 = "FCGEIDNO"
                fld거래처명 = "FCGENAME"
                ' The BSLIP layout has no item or account columns, so these names stay empty and
                ' loadSpread leaves their cells blank.
                fld품번 = ""
                fld품명 = ""
                fld품목분류명 = ""
                fld수량 = ""
                fld단가 = ""
                fld계정코드 = ""
                fld계정명 = ""
                fld고객번호 = "FCGOIDNO"
                fld고객명 = "FCGONAME"
                fld세율 = "FNBUGYUL"
                fld공급가액 = "FNGONMNY"
                fld세액 = "FNBUGMNY"
                fld합계금액 = "FNHABMNY"
                fld반품합계금액 = "FNBHABMNY"
                fld현금금액 = "FNHYUNMNY"
                fld외상금액 = "FNCRMNY"
                fld카드금액 = "FNCDMNY"
                fld카드번호 = "FCCDIDNO"
                fld카드명 = "FCCDNAME"
                fld은행금액 = "FNBAMNY"
                fld계좌번호 = "FCBAIDNO"
                fld계좌명 = "FCBANAME"
                fld어음금액 = "FNEUMMNY"
                fld어음번호 = "FCEUMNUM"
                fld어음구분 = "FNEUMGUBU"
                fld어음회계일자 = "FCEUSLDATE"
                fld어음회계전표번호 = "FCEUSLNUM"
                fld적요 = "FCBIGO"
                fld삭제일자 = "FCDELDATE"
                fld매출원가 = "FNWONGA"
                fld반품원가 = "FNBWONGA"
                fld매출손익 = "FNALLPROF"
                fld반품손익 = "FNBALLPROF"
                ' BSLIP has no delete-flag column; 삭제일자 is the only deletion information in this
                ' layout.
                fld삭제여부 = ""
            Case Else
                TBLNAME_전표 = "ASLIP"
                fld거래일자 = "FSLDATE"
                fld전표번호 = "FSLNUM"
                fld자료순서 = ""
                fld전표종류 = "FSLSORT"
                fld거래처코드 = "FACBUN"
                fld거래처명 = "FACNAME"
                fld품번 = "FACBUN2"
                fld품명 = "FACNAME2"
                fld품목분류명 = "FACCODE2"
                fld수량 = "FSURAYNG"
                fld단가 = "FDANGA"
                fld계정코드 = "FACBUN3"
                fld계정명 = "FACNAME3"
                ' ASLIP has no customer-number column, so read레코드 and the search filter test
                ' fld고객번호 only in "W" mode.
                fld고객번호 = ""
                fld고객명 = "FGONAME"
                fld세율 = "FBUGYUL"
                fld공급가액 = "FGONMNY"
                fld세액 = "FBUGMNY"
                fld합계금액 = "FTOTMNY"
                fld반품합계금액 = ""
                fld현금금액 = "FHYUNMNY"
                fld외상금액 = "FCRMNY"
                fld카드금액 = "FCDMNY"
                ' In ASLIP, the account, card and bank-account number and name all point to the
                ' same FACBUN3/FACNAME3 pair.
                fld카드번호 = "FACBUN3"
                fld카드명 = "FACNAME3"
                ' Bank and card amounts map to the same FCDMNY column in this layout.
                fld은행금액 = "FCDMNY"
                fld계좌번호 = "FACBUN3"
                fld계좌명 = "FACNAME3"
                fld어음금액 = ""
                fld어음번호 = ""
                fld어음구분 = ""
                fld어음회계일자 = ""
                fld어음회계전표번호 = ""
                fld적요 = "FBIGO"
                fld삭제일자 = ""
                fld매출원가 = "FIWONGA"
                fld반품원가 = ""
                fld매출손익 = ""
                fld반품손익 = ""
                fld삭제여부 = "FDEL"
        End Select
    End Sub

    Public Function valid환경설정() As Boolean
        ' Delegates to the environment; this class adds no checks of its own.
        Return m_환경.valid환경설정()
    End Function

    ''' <summary>
    ''' Loads the slip whose date and number match the key fields. It returns True when the query
    ''' runs, whether or not a row exists; on a miss the data fields keep the values initData set.
    ''' Any error releases the command and reader and is rethrown as a new exception whose message
    ''' is the full text of the original.
    ''' </summary>
    Public Function read레코드() As Boolean
        read레코드 = False
        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim dr As System.Data.Odbc.OdbcDataReader
        Try
            ' This runs before the SQL is built, so the table and column names match the current
            ' mode.
            check버전종류()
            Call m_환경.setcmd(cmd, dr)

            ' Clearing first means a slip that is not found leaves no values behind from an
            ' earlier read.
            Call initData()

            Dim strSql As String = "SELECT * FROM " & TBLNAME_전표
            strSql += " WHERE " & fld거래일자 & "=?"
            strSql += " AND " & fld전표번호 & "=?"
            cmd.CommandText = strSql
            cmd.Parameters.Clear()
            ' ODBC binds "?" markers by position, so these values must be added in the same order
            ' as the placeholders; the names are ignored. A Nothing key is sent as an empty
            ' string.
            cmd.Parameters.AddWithValue("@거래일자", If(Me.거래일자, ""))
            cmd.Parameters.AddWithValue("@전표번호", If(Me.전표번호, ""))
            dr = cmd.ExecuteReader
            If dr.HasRows = True Then
                ' Only the first matching row is read, even if the key matches more than one.
                Call dr.Read()
                With Me
                    .자료순서 = ""
                    ' Only the "W" layout has a sequence column; other modes leave this as "", not
                    ' the "0" that initData set.
                    If (m_환경.m_str버전종류 = "W") Then .자료순서 = checknull2(dr(fld자료순서), "S")
                    .전표종류 = CType(checknull(dr(fld전표종류), "N"), Integer)
                    .거래처코드 = checknull(dr(fld거래처코드), "S")
                    .거래처명 = checknull(dr(fld거래처명), "S")
                    ' Item and account fields are read only in "D" mode. Other modes that are not
                    ' "W" also use ASLIP but get blanks here.
                    If (m_환경.m_str버전종류 = "D") Then
                        .품번 = checknull(dr(fld품번), "S")
                        .품명 = checknull(dr(fld품명), "S")
                        .품목분류명 = checknull(dr(fld품목분류명), "S")
                        .수량 = CType(checknull(dr(fld수량), "D"), Double)
                        .단가 = CType(checknull(dr(fld단가), "D"), Double)
                        .계정코드 = checknull(dr(fld계정코드), "S")
                        .계정명 = checknull(dr(fld계정명), "S")
                    Else
                        .품번 = ""
                        .품명 = ""
                        .품목분류명 = ""
                        .수량 = 0.0#
                        .단가 = 0.0#
                        .계정코드 = ""
                        .계정명 = ""
                    End If
                    .고객번호 = ""
                    If (m_환경.m_str버전종류 = "W") Then .고객번호 = checknull(dr(fld고객번호), "S")
                    .고객명 = checknull(dr(fld고객명), "S")
                    .세율 = CType(checknull(dr(fld세율), "D"), Double)
                    .공급가액 = CType(checknull(dr(fld공급가액), "D"), Double)
                    .세액 = CType(checknull(dr(fld세액), "D"), Double)
                    .합계금액 = CType(checknull(dr(fld합계금액), "D"), Double)
                    ' Outside "W", the value is left at initData's 0 because ASLIP has no
                    ' return-total column.
                    If (m_환경.m_str버전종류 = "W") Then .반품합계금액 = CType(checknull(dr(fld반품합계금액), "D"), Double)
                    .현금금액 = CType(checknull(dr(fld현금금액), "D"), Double)
                    .외상금액 = CType(checknull(dr(fld외상금액), "D"), Double)
                    .카드금액 = CType(checknull(dr(fld카드금액), "D"), Double)
                    .카드번호 = checknull(dr(fld카드번호), "S")
                    .카드명 = checknull(dr(fld카드명), "S")
                    .은행금액 = CType(checknull(dr(fld은행금액), "D"), Double)
                    .계좌번호 = checknull(dr(fld계좌번호), "S")
                    .계좌명 = checknull(dr(fld계좌명), "S")
                    If m_환경.m_str버전종류 = "W" Then
                        .어음금액 = CType(checknull(dr(fld어음금액), "D"), Double)
                        .어음번호 = checknull(dr(fld어음번호), "S")
                        .어음구분 = CType(checknull(dr(fld어음구분), "N"), Integer)
                        .어음회계일자 = checknull(dr(fld어음회계일자), "S")
                        .어음회계전표번호 = checknull2(dr(fld어음회계전표번호), "S")
                    Else
                        .어음금액 = 0.0#
                        .어음번호 = ""
                        .어음구분 = 0
                        .어음회계일자 = ""
                        .어음회계전표번호 = ""
                    End If
                    .적요 = checknull(dr(fld적요), "S")
                    If (m_환경.m_str버전종류 = "W") Then
                        .삭제일자 = checknull(dr(fld삭제일자), "S")
                    Else
                        .삭제일자 = ""
                    End If
                    .매출원가 = CType(checknull(dr(fld매출원가), "D"), Double)
                    If (m_환경.m_str버전종류 = "W") Then
                        .반품원가 = CType(checknull(dr(fld반품원가), "D"), Double)
                        .매출손익 = CType(checknull(dr(fld매출손익), "D"), Double)
                        .반품손익 = CType(checknull(dr(fld반품손익), "D"), Double)
                    Else
                        .반품원가 = 0.0#
                        ' Example: a total of 11000 and a cost of 8000 give a profit of 3000.
                        ' Return cost and return profit are set to 0 because ASLIP has no columns
                        ' for them.
                        .매출손익 = .합계금액 - .매출원가
                        .반품손익 = 0.0#
                    End If
                    .삭제여부 = False
                    ' The flag is assigned straight from the reader, so the column must hold a
                    ' value that converts to Boolean.
                    If (m_환경.m_str버전종류 = "D") AndAlso Not IsDBNull(dr(fld삭제여부)) Then .삭제여부 = dr(fld삭제여부)
                End With
            End If
            ' The reader is closed here, and resetCmd then returns both objects to the environment
            ' on the success path.
            dr.Close()
            read레코드 = True
        Catch ex As Exception
            read레코드 = False
            Call m_환경.resetCmd(cmd, dr)
            Throw New System.Exception(ex.ToString)
        End Try
        Call m_환경.resetCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Maps a kind code to its name. For example, 95 gives index 4 ("원가조정"), 3 gives index 2
    ''' ("입금"), and 0, 5 or 94 give "".
    ''' </summary>
    Public Shared Function get전표종류명(ByVal n전표종류 As Integer) As String
        ' The adjustment kinds are checked first; subtracting 91 places 95 and 96 right after the
        ' four basic kinds in strList전표종류.
        If n전표종류 >= DEF_전표종류.원가조정 And n전표종류 <= DEF_전표종류.재고조정 Then
            Return strList전표종류(n전표종류 - 91)
        ElseIf n전표종류 >= DEF_전표종류.매입 And n전표종류 <= DEF_전표종류.출금 Then
            Return strList전표종류(n전표종류 - 1)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Empties the sheet, queries slips between the two dates with optional kind and text filters,
    ''' and writes one sheet row per record. Each of the COL_LIST columns is filled from the
    ''' matching FLD_LIST entry or built by its own case. It returns False without querying when the
    ''' environment refuses queries.
    ''' </summary>
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        loadSpread = False
        Dim objAdapter As New System.Data.Odbc.OdbcDataAdapter
        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim dr As System.Data.Odbc.OdbcDataReader
        Dim dtbl As New DataTable
        Dim drow As DataRow
        Dim nSpreadRow As Integer = 0
        Dim nCol As Integer = 0

        check버전종류()

        ' Must stay in exactly the same order as COL_LIST, because nCol indexes this array. "은행계좌"
        ' and "신용카드" only hold their slots; their columns are built from other fields.
        Dim FLD_LIST As String() = New String() {fld거래일자, fld전표번호, fld전표종류, fld거래처명, fld거래처코드, fld고객번호, fld적요, fld합계금액, _
        fld공급가액, fld세액, fld현금금액, fld외상금액, fld은행금액, "은행계좌", fld카드금액, "신용카드", fld어음금액, fld어음번호, fld어음회계일자, fld어음회계전표번호, _
        fld매출원가, fld매출손익, fld반품원가, fld반품손익, fld삭제일자}
        Dim strSql As String
        Dim n전표종류 As Integer
        Dim n금액 As Double

        Try
            ' The count and the sheet are cleared before the query gate, so a refused or failed
            ' query leaves an empty sheet and a count of 0.
            Me.결과_자료개수 = 0

            With spread.ActiveSheet
                .RowCount = 0
            End With

            With m_환경
                ' Exit Try skips the rest of the block, including the assignment to True, so the
                ' function returns False after resetCmd runs below.
                If .canDoQuery = False Then Exit Try
                .setcmd(cmd, dr)
            End With

            ' Parameters are added alongside each "?" as the SQL grows, because ODBC binds them by
            ' position.
            cmd.Parameters.Clear()
            strSql = "SELECT A.* FROM " & TBLNAME_전표 & " A"
            strSql += " WHERE A." & fld거래일자 & " >= ?"
            cmd.Parameters.AddWithValue("@시작일자", If(Me.조건_시작일자, ""))
            strSql += " AND A." & fld거래일자 & " <= ?"
            cmd.Parameters.AddWithValue("@종료일자", If(Me.조건_종료일자, ""))
            ' The kind is appended as a literal number, not a parameter; 0 leaves it out so every
            ' kind is listed.
            If (Me.조건_전표종류 <> 0) Then
                strSql += " AND A." & fld전표종류 & "=" & Me.조건_전표종류
            End If
            If (Me.조건_검색어 <> "") Then
                ' Wrapping the term in % turns each LIKE into a contains match; for example, "kim"
                ' becomes "%kim%".
                Dim str검색어 As String = "%" & Me.조건_검색어 & "%"
                strSql += " AND ("
                strSql += " A." & fld거래처코드 & " LIKE ?"
                cmd.Parameters.AddWithValue("@거래처코드", str검색어)
                strSql += " OR A." & fld거래처명 & " LIKE ?"
                cmd.Parameters.AddWithValue("@거래처명", str검색어)
                ' The customer-number and bill-number columns are searched only in "W" mode, where
                ' those names are not empty.
                If m_환경.m_str버전종류 = "W" Then
                    strSql += " OR A." & fld고객번호 & " LIKE ?"
                    cmd.Parameters.AddWithValue("@고객번호", str검색어)
                End If
                strSql += " OR A." & fld고객명 & " LIKE ?"
                cmd.Parameters.AddWithValue("@고객명", str검색어)
                ' Outside "W", the card-name and account-name clauses test the same FACNAME3
                ' column.
                strSql += " OR A." & fld카드명 & " LIKE ?"
                cmd.Parameters.AddWithValue("@카드명", str검색어)
                strSql += " OR A." & fld계좌명 & " LIKE ?"
                cmd.Parameters.AddWithValue("@계좌명", str검색어)
                If m_환경.m_str버전종류 = "W" Then
                    strSql += " OR A." & fld어음번호 & " LIKE ?"
                    cmd.Parameters.AddWithValue("@어음번호", str검색어)
                End If
                strSql += " OR A." & fld적요 & " LIKE ?"
                cmd.Parameters.AddWithValue("@적요", str검색어)
                strSql += ")"
            End If
            cmd.CommandText = strSql
            dtbl.Clear()
            objAdapter.SelectCommand = cmd
            ' The adapter runs the prepared command and copies every matching row into dtbl, so
            ' the sheet is filled from memory afterwards.
            objAdapter.Fill(dtbl)

            Dim i As Integer = 0
            Dim nRowCount As Integer
            Dim strValue As String = ""
            n전표종류 = 0
            n금액 = 0.0#
            nRowCount = dtbl.Rows.Count
            Me.결과_자료개수 = nRowCount
            nSpreadRow = 0

            With spread.ActiveSheet
                For i = 0 To nRowCount - 1
                    drow = dtbl.Rows(i)

                    ' The sheet was emptied at the start, so this adds one row for every record.
                    If nSpreadRow >= .RowCount Then
                        .AddRows(nSpreadRow, 1)
                    End If

                    ' Every column from 0 to COUNT minus 1 is written, including blanks, so each
                    ' cell in a row is set to a string.
                    For nCol = 0 To COL_LIST.COUNT - 1
                        strValue = ""
                        Select Case nCol
                            ' These two columns go through checknull2 rather than checknull, and
                            ' are skipped when the current layout has no such column.
                            Case COL_LIST.전표번호, COL_LIST.어음회계전표번호
                                If FLD_LIST(nCol) = "" Then
                                Else
                                    strValue = checknull2(drow(FLD_LIST(nCol)), "S")
                                End If
                            Case COL_LIST.전표종류
                                n전표종류 = checknull(drow(FLD_LIST(nCol)), "N")
                                strValue = get전표종류명(n전표종류)

                                ' Colours the kind cell and the total cell of the same row. Sales
                                ' (매출) keep the default colour, purchases are green, receipts red,
                                ' payments blue, and the adjustment kinds light pink.
                                Select Case n전표종류
                                    Case DEF_전표종류.매입
                                        .Cells(nSpreadRow, nCol).ForeColor = System.Drawing.Color.Green
                                        .Cells(nSpreadRow, COL_LIST.합계금액).ForeColor = System.Drawing.Color.Green
                                    Case DEF_전표종류.매출
                                    Case DEF_전표종류.입금
                                        .Cells(nSpreadRow, nCol).ForeColor = System.Drawing.Color.Red
                                        .Cells(nSpreadRow, COL_LIST.합계금액).ForeColor = System.Drawing.Color.Red
                                    Case DEF_전표종류.출금
                                        .Cells(nSpreadRow, nCol).ForeColor = System.Drawing.Color.Blue
                                        .Cells(nSpreadRow, COL_LIST.합계금액).ForeColor = System.Drawing.Color.Blue
                                    Case DEF_전표종류.원가조정, DEF_전표종류.재고조정
                                        .Cells(nSpreadRow, nCol).ForeColor = System.Drawing.Color.LightPink
                                        .Cells(nSpreadRow, COL_LIST.합계금액).ForeColor = System.Drawing.Color.LightPink
                                End Select

                            Case COL_LIST.거래처명
                                ' In "W" mode, a row with a customer number shows
                                ' "customer(partner)", for example "Lee(ABC)", and a row without
                                ' one shows just the partner name.
                                If (m_환경.m_str버전종류 = "W") Then
                                    If checknull(drow(fld고객번호), "S") = "" Then
                                        strValue = checknull(drow(fld거래처명), "S")
                                    Else
                                        strValue = checknull(drow(fld고객명), "S") & "(" & _
                                                            checknull(drow(fld거래처명), "S") & ")"
                                    End If
                                Else
                                    ' Other modes decide by the customer name instead and add a
                                    ' space before the parenthesis, for example "Lee (ABC)". An
                                    ' empty customer name falls back to the partner name.
                                    strValue = checknull(drow(fld고객명), "S")
                                    If strValue <> "" Then
                                        strValue += " (" & checknull(drow(fld거래처명), "S") & ")"
                                    Else
                                        strValue = checknull(drow(fld거래처명), "S")
                                    End If
                                End If

                            Case COL_LIST.합계금액        '2013-09-12 합계금액이 없을 때 합계금액을 현금+외상+카드+은행+어음 합을 표시하도록 한다.
                                n금액 = checknull(drow(fld합계금액), "D")
                                ' A zero stored total is replaced by the sum of the payment
                                ' amounts. For example, cash 3000 plus credit 2000 with nothing
                                ' else shows 5000. Bills are added only in "W" mode, where that
                                ' column exists.
                                If (n금액 = 0) Then
                                    n금액 = checknull(drow(fld현금금액), "D")
                                    n금액 += checknull(drow(fld외상금액), "D")
                                    n금액 += checknull(drow(fld카드금액), "D")
                                    n금액 += checknull(drow(fld은행금액), "D")
                                    If (m_환경.m_str버전종류 = "W") Then
                                        n금액 += checknull(drow(fld어음금액), "D")
                                    End If
                                End If
                                strValue = cls작업환경.format_internal(n금액)

                            ' Shown only when the bank amount is nonzero, as "name[number]", for
                            ' example "Payroll[123-45]". The cell is left empty when there is no
                            ' account number.
                            Case COL_LIST.은행계좌    '은행계좌
                                If (checknull(drow(fld은행금액), "D") <> 0) Then
                                    strValue = checknull(drow(fld계좌번호), "S")
                                    If strValue <> "" Then
                                        strValue = checknull(drow(fld계좌명), "S") & "[" & strValue & "]"
                                    End If
                                End If
                            ' Built the same way as the bank column, from the card amount, number
                            ' and name.
                            Case COL_LIST.신용카드    '신용카드
                                If (checknull(drow(fld카드금액), "D") <> 0) Then
                                    strValue = checknull(drow(fld카드번호), "S")
                                    If strValue <> "" Then
                                        strValue = checknull(drow(fld카드명), "S") & "[" & strValue & "]"
                                    End If
                                End If
                            Case Else
                                ' An empty name marks a column that the current layout lacks, and
                                ' its cell stays blank.
                                If FLD_LIST(nCol) = "" Then
                                Else
                                    strValue = checknull(drow(FLD_LIST(nCol)), "S")
                                End If
                        End Select
                        ' Values are written as text, including amounts, which are formatted by
                        ' cls작업환경.format_internal.
                        .SetValue(nSpreadRow, nCol, strValue)
                    Next
                    nSpreadRow += 1
                Next
            End With

            loadSpread = True
        Catch ex As Exception
            loadSpread = False
            ' The command and reader are returned to the environment before rethrowing, because
            ' the resetCmd after End Try would be skipped.
            Call m_환경.resetCmd(cmd, dr)
            Throw New System.Exception(ex.ToString)
        End Try

        Call m_환경.resetCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Sheet column order. FLD_LIST in loadSpread relies on this same order, so the two must change
    ''' together.
    ''' </summary>
    Public Enum COL_LIST
        거래일자
        전표번호
        전표종류
        거래처명
        거래처코드
        고객번호
        적요
        합계금액
        공급가액
        세액
        현금금액
        외상금액
        은행금액
        은행계좌
        카드금액
        신용카드
        어음금액
        어음번호
        어음회계일자
        어음회계전표번호
        매출원가
        매출손익
        반품원가
        반품손익
        삭제일자
        ''' <summary>
        ''' Not a column; it equals the number of columns above and bounds the column loop in
        ''' loadSpread.
        ''' </summary>
        COUNT
    End Enum

    ''' <summary>
    ''' Stored kind codes. 95 and 96 are offset so that get전표종류명 subtracts 91 instead of 1 to reach
    ''' the last two names.
    ''' </summary>
    Public Enum DEF_전표종류
        매입 = 1
        매출 = 2
        입금 = 3
        출금 = 4
        원가조정 = 95
        재고조정 = 96
    End Enum


End Class
