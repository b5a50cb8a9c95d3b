' Builds settlement totals for goods over a date range from the voucher and purchase-sales ledger
' tables. It works either on one business site's database or, in combined mode, on every site
' database with the results summed. The class owns six accumulator objects: purchases, sales, AS
' pre-shipment, cost of sales with profit, and inter-site inbound and outbound. init resets them
' and get상품집계금액 fills them. Callers set 조건_사업장코드 and 조건_b통합집계, then call get상품집계금액 with the
' period. It resets the accumulators, chooses the target databases, and for each one runs an
' amount query and a cost query whose results are added to the public fields callers read
' afterwards.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports System.Data.Odbc
Imports Microsoft.VisualBasic.Compatibility
Partial Module 결산보고서


    '///////////////////////////////////////////////////////////////
    '상품
    Public Class cls결산상품계_단순

        ''' <summary>
        ''' An empty code means no single site is selected. Any non-empty code limits the run to
        ''' that site's database and overrides 조건_b통합집계.
        ''' </summary>
        Public 조건_사업장코드 As String
        ''' <summary>
        ''' When True and no site code is set, get상품집계금액 walks every database listed in the site
        ''' info table and adds their totals together.
        ''' </summary>
        Public 조건_b통합집계 As Boolean

        '//상품매입계
        Public 상품매입계 As cls결산상품매입계
        '//상품매출계
        Public 상품매출계 As cls결산상품매출계
        '//AS선출고계
        Public AS선출고계 As cls결산상품AS선출고계
        '//상품매출원가-매출이익계
        Public 상품매출원가 As cls결산상품매출원가
        '//사업장간입출고계 정보(타사업장이동)
        Public 사업장입고계 As cls결산상품매입계
        ''' <summary>
        ''' Inter-site transfers reuse the purchase and sales total classes, but get상품집계금액 fills
        ''' only their 합계금액, 공급가 and 부가세 members.
        ''' </summary>
        Public 사업장출고계 As cls결산상품매출계

        ''' <summary>
        ''' Every accumulator is allocated before init runs, because init calls a reset method on
        ''' each of them.
        ''' </summary>
        Public Sub New()
            Me.조건_사업장코드 = ""
            Me.조건_b통합집계 = False

            '//상품매입계
            Me.상품매입계 = New cls결산상품매입계
            '//상품매출계
            Me.상품매출계 = New cls결산상품매출계
            '//AS선출고계
            Me.AS선출고계 = New cls결산상품AS선출고계
            '//상품매출원가-매출이익계
            Me.상품매출원가 = New cls결산상품매출원가
            '//사업장간입출고계 정보(타사업장이동)
            Me.사업장입고계 = New cls결산상품매입계
            Me.사업장출고계 = New cls결산상품매출계

            init()
        End Sub

        ''' <summary>
        ''' Zeroes all accumulators. get상품집계금액 calls it first, so one instance can be reused for
        ''' several periods without carrying totals over. The cost object is reset through initData,
        ''' the others through initVars.
        ''' </summary>
        Public Sub init()
            '//상품매입계
            Me.상품매입계.initVars()
            '//상품매출계
            Me.상품매출계.initVars()
            '//AS선출고계
            Me.AS선출고계.initVars()
            '//상품매출원가-매출이익계
            Me.상품매출원가.initData()
            '//사업장간입출고계 정보(타사업장이동)
            Me.사업장입고계.initVars()
            Me.사업장출고계.initVars()
        End Sub
        '------------------------------------------------------------------------------
        '매입매출장에서 기간별 상품출력을 얻어서 클래스에 담아준다.
        '------------------------------------------------------------------------------
        Public Function get상품집계금액(ByVal scrid As String, ByVal dt시작일자 As Date, ByVal dt종료일자 As Date) As Boolean
            Dim adt As OdbcDataAdapter = New OdbcDataAdapter
            Dim cmd As OdbcCommand
            Dim rd As OdbcDataReader
            Dim dt As DataTable = New DataTable
            Dim dr As DataRow
            Dim i As Integer
            Dim strSQL As String
            Dim str필드SQL, strDB As String
            Dim v As Double
            Dim j As Integer, strDB목록(), str사업장명() As String, n, k As Integer
            Dim clsSS As cls사업장정보 = New cls사업장정보("")

            ' The result starts as True. A site code with no matching record therefore jumps to
            ' exit_proc and returns True with every total still zero.
            get상품집계금액 = True
            strDB = ""
            ' VAT multiplier from the configured rate in percent: a rate of 10 gives v = 1.1. It
            ' is pasted into the SQL text to remove or add tax.
            v = (g_작업환경.d부가세율 + 100) / 100

            Try
                init() '//변수초기화

                '//사업장별 DB를 배열에 할당
                If Me.조건_사업장코드 <> "" Then
                    '//해당 사업장만
                    If clsSS.read레코드(Me.조건_사업장코드) = False Then GoTo exit_proc

                    ' For a single site the target prefix is its database name, plus its owner
                    ' when one is set. For example, database A with owner dbo gives "A.dbo." once
                    ' the trailing dot is added below.
                    strDB = clsSS.DB명
                    If clsSS.DB소유자명 <> "" Then
                        strDB = strDB & "." & clsSS.DB소유자명
                    End If
                Else
                    ' Without a site code the environment's own database is the target, with
                    ' ".dbo" appended for MSSQL. strDB then ends in a dot so table names can
                    ' follow directly.
                    strDB = g_작업환경.DB명
                    If g_작업환경.DB종류 = "MSSQL" Then
                        strDB = strDB & ".dbo"
                    End If
                End If
                strDB = strDB & "."

                '//사업자별 DB명 가져오기
                Call setodbcCmd(cmd, rd)
                ' Reads each site's database name and owner in site-code order. strDB목록 is built
                ' in the same "name.owner." text form as strDB so the two can be matched as
                ' strings.
                strSQL = "SELECT 사업장명, DB명, DB소유자명 FROM " & cls사업장정보.TBLNAME_사업장정보
                strSQL = strSQL & " ORDER BY 사업장코드"
                cmd.CommandText = strSQL
                adt.SelectCommand = cmd
                adt.Fill(dt)

                If dt.Rows.Count > 0 Then
                    ReDim strDB목록(dt.Rows.Count - 1)
                    ReDim str사업장명(dt.Rows.Count - 1)

                    For i = 0 To dt.Rows.Count - 1
                        dr = dt.Rows(i)

                        If checknull(dr("DB소유자명"), "S") <> "" Then
                            strDB목록(i) = checknull(dr("DB명"), "S") & "." & checknull(dr("DB소유자명"), "S")
                        Else
                            strDB목록(i) = checknull(dr("DB명"), "S")
                        End If
                        strDB목록(i) = strDB목록(i) & "."

                        str사업장명(i) = checknull(dr("사업장명"), "S")
                    Next i
                End If
                dt.Clear()

                ' n stays -1 when the site table has no rows, so the Do loop exits at once and all
                ' totals stay zero.
                j = 0: n = -1
                If Not strDB목록 Is Nothing Then
                    n = UBound(strDB목록)
                End If

                '개별조회이거나, 통합조회가 아니면 설정된 DB(None)에서만 조회
                If Me.조건_사업장코드 <> "" Or Me.조건_b통합집계 = False Then
                    ' In single-site or non-combined mode this search moves j to the entry whose
                    ' prefix equals strDB, ignoring case. If none matches, the For leaves j at n +
                    ' 1 and nothing is queried. In combined mode j stays 0, so every listed site
                    ' is visited.
                    For j = 0 To n
                        If strDB목록(j).ToLower = strDB.ToLower Then '//(none)설정된 DB
                            Exit For
                        End If
                    Next
                End If

                ' Each pass handles the prefix strDB목록(j). It runs an amount query on the voucher
                ' table, then a cost query on the ledger, and both add into the accumulators.
                Do While True
                    If j > n Then Exit Do
                    strDB = strDB목록(j)

                    '//사업자별 상품합계 가져오기 START ///////////////////////////////////////////////////////////
                    Select Case g_작업환경.DB종류
                        Case "MDB"

                        Case Else
                            '//hcode 데이터영역 추가(cls결산보고서에서 사용)
                            str필드SQL = " SUM(CASE WHEN A.전표종류='" & cls전표종류.매입 & "' THEN A.합계금액 ELSE 0 END) AS 매입합계"
                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매입 & "' THEN A.공급가액 ELSE 0 END) AS 매입공급가액"
                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매입 & "' THEN A.부가세 ELSE 0 END) AS 매입부가세액"
                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매입 & "' THEN A.외상금액 ELSE 0 END) AS 매입외상"
                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매입 & "' THEN A.현금금액 ELSE 0 END) AS 매입현금"
                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매입 & "' THEN A.은행금액 ELSE 0 END) AS 매입은행"
                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매입 & "' THEN A.카드금액 ELSE 0 END) AS 매입카드"
                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매입 & "' THEN A.어음금액 ELSE 0 END) AS 매입어음"

                            ' Sales sums count both 매출 and AS선출고 vouchers. The AS pre-shipment
                            ' totals read below are therefore a part of 상품매출계, not an addition to
                            ' it.
                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.합계금액 ELSE 0 END) AS 매출합계"
                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.공급가액 ELSE 0 END) AS 매출공급가액"
                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.부가세 ELSE 0 END) AS 매출부가세액"
                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.외상금액 ELSE 0 END) AS 매출외상"
                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.현금금액 ELSE 0 END) AS 매출현금"
                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.은행금액 ELSE 0 END) AS 매출은행"
                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.카드금액 ELSE 0 END) AS 매출카드"
                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.어음금액 ELSE 0 END) AS 매출어음"

                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.합계금액 ELSE 0 END) AS AS선출고합계"
                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.공급가액 ELSE 0 END) AS AS선출고공급가액"
                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.부가세 ELSE 0 END) AS AS선출고부가세액"
                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.외상금액 ELSE 0 END) AS AS선출고외상"
                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.현금금액 ELSE 0 END) AS AS선출고현금"
                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.은행금액 ELSE 0 END) AS AS선출고은행"
                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.카드금액 ELSE 0 END) AS AS선출고카드"
                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.어음금액 ELSE 0 END) AS AS선출고어음"

                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "'"
                            ' The gross card fee applies the rate in percent to the card part of
                            ' each sales or AS voucher, whatever its VAT.
                            str필드SQL = str필드SQL & "     OR A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.카드금액*A.카드수수료율/100 ELSE 0 END) AS 매출카드수수료"
                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "'"
                            ' The fee excluding tax divides by the VAT multiplier v only for vouchers
                            ' with nonzero VAT. Example: card 110,000 at a 2% rate gives a fee of
                            ' 2,200, or 2,000 excluding tax at a 10% VAT rate.
                            str필드SQL = str필드SQL & "     OR A.전표종류='" & cls전표종류.AS선출고 & "' THEN (CASE WHEN A.부가세 <> 0 THEN A.카드금액*A.카드수수료율/100/" & v & " ELSE A.카드금액*A.카드수수료율/100 END)  ELSE 0 END) AS 매출카드수수료세액미포함"

                            '//사업장간입출고정보(타사업장이동)
                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.사업장입고 & "' THEN A.합계금액 ELSE 0 END) AS 사업장입고합계"
                            ' Inter-site transfers only get total, supply and VAT sums, with no
                            ' split by payment method.
                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.사업장입고 & "' THEN A.공급가액 ELSE 0 END) AS 사업장입고공급가액"
                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.사업장입고 & "' THEN A.부가세 ELSE 0 END) AS 사업장입고부가세액"
                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.사업장출고 & "' THEN A.합계금액 ELSE 0 END) AS 사업장출고합계"
                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.사업장출고 & "' THEN A.공급가액 ELSE 0 END) AS 사업장출고공급가액"
                            str필드SQL = str필드SQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.사업장출고 & "' THEN A.부가세 ELSE 0 END) AS 사업장출고부가세액"
                    End Select

                    strSQL = "SELECT " & str필드SQL
                    strSQL = strSQL & " FROM " & strDB & cls전표.TBLNAME_전표 & " A"
                    ' Both date bounds are inclusive. Dates are written with ToShortDateString
                    ' between DATE_QT marks, so the literal follows the current culture's short
                    ' date format. Vouchers whose 폐기여부 is not 'N' are left out.
                    strSQL = strSQL & " WHERE 거래일자 >=" & DATE_QT & dt시작일자.ToShortDateString & DATE_QT
                    strSQL = strSQL & " AND 거래일자 <= " & DATE_QT & dt종료일자.ToShortDateString & DATE_QT
                    strSQL = strSQL & " AND 폐기여부='N'"

                    cmd.CommandText = strSQL
                    ' SUM without GROUP BY returns a single row. Sums over no matching vouchers
                    ' come back as NULL, which is why each column goes through checknull before
                    ' CDbl.
                    rd = cmd.ExecuteReader
                    If rd.HasRows Then
                        rd.Read()
                        '//상품매입계
                        With Me.상품매입계
                            ' Values are added, not assigned, so in combined mode each site's sums
                            ' pile onto those of the sites before it.
                            .합계금액 = .합계금액 + CDbl(checknull(rd("매입합계"), "D"))
                            .공급가 = .공급가 + CDbl(checknull(rd("매입공급가액"), "D"))
                            .부가세 = .부가세 + CDbl(checknull(rd("매입부가세액"), "D"))
                            .외상 = .외상 + CDbl(checknull(rd("매입외상"), "D"))
                            .현금 = .현금 + CDbl(checknull(rd("매입현금"), "D"))
                            .은행 = .은행 + CDbl(checknull(rd("매입은행"), "D"))
                            .카드 = .카드 + CDbl(checknull(rd("매입카드"), "D"))
                            .어음 = .어음 + CDbl(checknull(rd("매입어음"), "D"))
                        End With
                        '//상품매출계
                        With Me.상품매출계
                            .합계금액 = .합계금액 + CDbl(checknull(rd("매출합계"), "D"))
                            .공급가 = .공급가 + CDbl(checknull(rd("매출공급가액"), "D"))
                            .부가세 = .부가세 + CDbl(checknull(rd("매출부가세액"), "D"))
                            .외상 = .외상 + CDbl(checknull(rd("매출외상"), "D"))
                            .현금 = .현금 + CDbl(checknull(rd("매출현금"), "D"))
                            .은행 = .은행 + CDbl(checknull(rd("매출은행"), "D"))
                            .카드 = .카드 + CDbl(checknull(rd("매출카드"), "D"))
                            .어음 = .어음 + CDbl(checknull(rd("매출어음"), "D"))

                            .카드수수료 = .카드수수료 + CDbl(checknull(rd("매출카드수수료"), "D"))
                            .카드수수료세액미포함 = .카드수수료세액미포함 + CDbl(checknull(rd("매출카드수수료세액미포함"), "D"))
                        End With
                        '//AS선출고계
                        With Me.AS선출고계
                            .합계금액 = .합계금액 + CDbl(checknull(rd("AS선출고합계"), "D"))
                            .공급가 = .공급가 + CDbl(checknull(rd("AS선출고공급가액"), "D"))
                            .부가세 = .부가세 + CDbl(checknull(rd("AS선출고부가세액"), "D"))
                            .외상 = .외상 + CDbl(checknull(rd("AS선출고외상"), "D"))
                            .현금 = .현금 + CDbl(checknull(rd("AS선출고현금"), "D"))
                            .은행 = .은행 + CDbl(checknull(rd("AS선출고은행"), "D"))
                            .카드 = .카드 + CDbl(checknull(rd("AS선출고카드"), "D"))
                            .어음 = .어음 + CDbl(checknull(rd("AS선출고어음"), "D"))
                        End With
                        '//사업장입고계
                        With Me.사업장입고계
                            .합계금액 = .합계금액 + CDbl(checknull(rd("사업장입고합계"), "D"))
                            .공급가 = .공급가 + CDbl(checknull(rd("사업장입고공급가액"), "D"))
                            .부가세 = .부가세 + CDbl(checknull(rd("사업장입고부가세액"), "D"))
                        End With
                        '//사업장출고계
                        With Me.사업장출고계
                            .합계금액 = .합계금액 + CDbl(checknull(rd("사업장출고합계"), "D"))
                            .공급가 = .공급가 + CDbl(checknull(rd("사업장출고공급가액"), "D"))
                            .부가세 = .부가세 + CDbl(checknull(rd("사업장출고부가세액"), "D"))
                        End With
                    End If
                    ' The reader must be closed before the cost query runs ExecuteReader on the
                    ' same command. An open reader on the connection would make that call fail.
                    rd.Close()
                    '//사업자별 상품합계 가져오기 END ///////////////////////////////////////////////////////////

                    '//사업자별 상품매출원가(이익) 가져오기 START ///////////////////////////////////////////////////////////
                    strSQL = ""
                    Select Case g_작업환경.DB종류
                        Case "MDB"
                        Case Else
                            ' Cost is quantity times 이전단가, summed over sales and AS lines. The
                            ' 매출단가0 setting decides whether lines with zero supply value count
                            ' toward cost. The 부가세포함매입단가 setting decides which cost figure is the
                            ' raw sum and which is derived through v.
                            If g_작업환경.b매출손익계산여부_매출단가0 Then
                                '//0 매출단가 포함
                                If g_작업환경.b부가세포함매입단가 Then
                                    ' Prices already include VAT, so the raw sum is the
                                    ' tax-inclusive cost and dividing by v gives the net cost. For
                                    ' example, 10 units at 11,000 give 110,000, and 100,000 at v =
                                    ' 1.1.
                                    strSQL = strSQL & "  SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "'"
                                    strSQL = strSQL & "     THEN A.수량*A.이전단가 ELSE 0 END) AS 매출원가세액포함"
                                    strSQL = strSQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "'"
                                    strSQL = strSQL & "     THEN A.수량*A.이전단가 ELSE 0 END) / " & v & " AS 매출원가"
                                Else
                                    '//매출이익 분석표 버그 개선...
                                    strSQL = strSQL & "  SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "'"
                                    ' Prices exclude VAT, so the raw sum is the net cost and
                                    ' multiplying by v gives the tax-inclusive cost. For example,
                                    ' 10 units at 10,000 give 100,000, and 110,000 at v = 1.1.
                                    strSQL = strSQL & "     THEN A.수량*A.이전단가 ELSE 0 END) * " & v & " AS 매출원가세액포함"
                                    strSQL = strSQL & ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "'"
                                    strSQL = strSQL & "     THEN A.수량*A.이전단가 ELSE 0 END) AS 매출원가"
                                End If
                            Else
                                '//0 매출단가 미포함
                                If g_작업환경.b부가세포함매입단가 Then
                                    ' Same two formulas as the branch above, except that lines
                                    ' whose 공급가 is 0 add nothing to either cost.
                                    strSQL = strSQL & "  SUM(CASE WHEN (A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "') AND A.공급가 <> 0"
                                    strSQL = strSQL & "     THEN A.수량*A.이전단가 ELSE 0 END) AS 매출원가세액포함"
                                    strSQL = strSQL & ", SUM(CASE WHEN (A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "') AND A.공급가 <> 0"
                                    strSQL = strSQL & "     THEN A.수량*A.이전단가 ELSE 0 END) / " & v & "  AS 매출원가"
                                Else
                                    strSQL = strSQL & "  SUM(CASE WHEN (A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "') AND A.공급가 <> 0"
                                    strSQL = strSQL & "     THEN A.수량*A.이전단가 ELSE 0 END) * " & v & "  AS 매출원가세액포함"
                                    strSQL = strSQL & ", SUM(CASE WHEN (A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "') AND A.공급가 <> 0"
                                    strSQL = strSQL & "     THEN A.수량*A.이전단가 ELSE 0 END) AS 매출원가"
                                End If
                            End If
                    End Select

                    strSQL = "SELECT " & strSQL
                    strSQL = strSQL & " FROM " & strDB & cls매입매출장.TBLNAME_매입매출장 & " A"
                    ' No columns of B are selected. Being a LEFT JOIN, it keeps every ledger row
                    ' of A whether or not B has a matching purchase price row.
                    strSQL = strSQL & " LEFT JOIN " & strDB & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " B"
                    strSQL = strSQL & "    ON A.거래일자=B.거래일자 AND A.전표번호=B.전표번호 AND A.상품코드=B.상품코드"
                    strSQL = strSQL & " WHERE "
                    ' Only ledger rows with 자료종류 '0', of the same sales and AS kinds counted in
                    ' 상품매출계, within the period and not discarded, are costed.
                    strSQL = strSQL & "     A.자료종류='0'"
                    strSQL = strSQL & " AND A.거래일자 >=" & DATE_QT & dt시작일자.ToShortDateString & DATE_QT
                    strSQL = strSQL & " AND A.거래일자 <= " & DATE_QT & dt종료일자.ToShortDateString & DATE_QT

                    strSQL = strSQL & " AND (A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "')"
                    strSQL = strSQL & " AND A.폐기여부='N'"
                    cmd.CommandText = strSQL
                    rd = cmd.ExecuteReader
                    If rd.HasRows Then
                        rd.Read()
                        With Me.상품매출원가
                            .매출원가세액포함 = .매출원가세액포함 + CDbl(checknull(rd("매출원가세액포함"), "D"))
                            .매출원가 = .매출원가 + CDbl(checknull(rd("매출원가"), "D"))

                            ' Profit is recomputed from the running sales and cost totals after
                            ' each site, so after the last pass it covers all visited sites. For
                            ' example, sales supply 150,000 less cost 100,000 gives 매출이익 50,000.
                            ' If the reader has no row, profit keeps its previous value.
                            .매출이익세액포함 = Me.상품매출계.합계금액 - .매출원가세액포함
                            .매출이익 = Me.상품매출계.공급가 - .매출원가
                        End With
                    End If
                    rd.Close()
                    '//사업자별 상품매출원가(이익) 가져오기 END ///////////////////////////////////////////////////////////

                    j = j + 1
                    ' j is advanced first, but this exit stops after the first processed database
                    ' unless combined mode is on and no site code is set.
                    If Me.조건_b통합집계 = False Or Me.조건_사업장코드 <> "" Then
                        Exit Do '//개별조회일 경우 통합조회여부 체크는 무시한다.
                    End If
                Loop
                '//사업장별 가져오기 END //////////////////////////////////////////////////////////////////////////////

exit_proc:

            Catch ex As Exception
                ' The False result does not reach the caller, because the method rethrows. The new
                ' exception keeps the original's full text, stack trace included, as its message,
                ' but not its type.
                get상품집계금액 = False
                resetodbcCmd(cmd, rd)
                Throw New Exception(ex.ToString)
            End Try

            ' The normal path, including the jump to exit_proc, releases the command and reader
            ' here.
            resetodbcCmd(cmd, rd)
        End Function

    End Class

End Module
