' Gathers period figures for a closing report. One routine runs a daily close for a single date
' and then loads asset, liability and equity figures. A voucher tally finds the database prefix of
' the selected business site, or of the working database, and lists every site's prefix from the
' site table. It then runs one aggregate query per selected database against the voucher table and
' counts and sums vouchers by type over a date range. Results are added into public fields with
' +=, so ResetCounters must clear them first, and several databases can be summed into one result
' when combined totaling is on and no site code is set.
Imports System.Data.Odbc
Partial Module 결산보고서

    Partial Public Class cls시재_단순

        ''' <summary>
        ''' Runs the close for the single day dt기준일자, which is passed as both start and end, through
        ''' a fresh cls계정일계 that carries this object's site and combined-totaling settings. It then
        ''' loads assets, liabilities and equity for the same date, in that order. The first step
        ''' that reports False makes the function return False, and the later steps are skipped.
        ''' </summary>
        Public Function get시재(ByVal scrid As String, ByVal dt기준일자 As Date) As Boolean
            Try
                init()
                Dim lcl계정일계 As cls계정일계 = New cls계정일계("")

                ' The site filter and combined flag are copied before 일마감 so that the close covers
                ' the same scope as this object.
                lcl계정일계.조건_사업장코드 = 조건_사업장코드
                lcl계정일계.조건_b통합집계 = 조건_b통합집계

                If Not lcl계정일계.일마감(scrid, dt기준일자, dt기준일자, False, Nothing) Then Return False

                If Not 자산.get자산(dt기준일자) Then Return False
                If Not 부채.get부채(dt기준일자) Then Return False
                If Not 자본.get자본(dt기준일자) Then Return False

                Return True
            Catch ex As Exception
                ' Any failure is rethrown as a plain Exception whose message is the original's
                ' full text, stack trace included, so callers never see the original exception
                ' type.
                Throw New Exception(ex.ToString)
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Voucher tally over a date range. get집계 fills the public fields, which are all Double even
    ''' though counts are read as Long.
    ''' </summary>
    Public Class cls전표집계

        ''' <summary>
        ''' Site code to tally. When it is empty, the working database is used to locate the site.
        ''' </summary>
        Public 조건_사업장코드 As String = ""

        ''' <summary>
        ''' When this is True and no site code is set, get집계 sums every site's database; in every
        ''' other case only one database is read.
        ''' </summary>
        Public 조건_b통합집계 As Boolean = False

        ''' <summary>
        ''' Total voucher rows in the range, discarded ones included. On an MDB database this is the
        ''' only figure that gets filled.
        ''' </summary>
        Public 전표개수 As Double
        ''' <summary>
        ''' This and the other per-type counts include only rows with 폐기여부='N'.
        ''' </summary>
        Public 입금전표개수 As Double
        Public 출금전표개수 As Double
        Public 매입전표개수 As Double
        Public 매출전표개수 As Double
        Public 대체전표개수 As Double
        Public AS입고개수 As Double
        Public AS출고개수 As Double
        Public AS교체개수 As Double
        Public AS선출고개수 As Double
        Public 데모위탁전표개수 As Double
        Public 판매위탁전표개수 As Double
        Public 데모수탁전표개수 As Double
        Public 판매수탁전표개수 As Double
        Public 재고조정전표개수 As Double
        Public 재고이동전표개수 As Double
        Public 계좌이체전표개수 As Double
        Public 자체소모전표개수 As Double
        Public 정상품전환전표개수 As Double
        Public 사업장입고전표개수 As Double
        Public 사업장출고전표개수 As Double

        ''' <summary>
        ''' Sums of 합계금액 per voucher type, over non-discarded rows only.
        ''' </summary>
        Public 입금금액합계 As Double
        Public 출금금액합계 As Double
        Public 매입금액합계 As Double
        Public 매출금액합계 As Double
        ''' <summary>
        ''' Filled from the query column AS선출고금액합계, whose name differs from this field's name.
        ''' </summary>
        Public AS선출고합계 As Double
        Public 사업장입고금액합계 As Double
        Public 사업장출고금액합계 As Double


        ''' <summary>
        ''' 전표입력개수 counts every row, and 전표수정개수 counts rows with a nonzero 이전전표번호. 전표폐기개수 is the 'Y'
        ''' discard count minus 전표수정개수.
        ''' </summary>
        Public 전표입력개수 As Double
        Public 전표수정개수 As Double
        Public 전표폐기개수 As Double

        Public Sub New()
            ResetCounters()
        End Sub

        ''' <summary>
        ''' Zeroes every figure. get집계 calls this first because each figure is added with +=, so
        ''' without it a second call would add onto the previous run.
        ''' </summary>
        Public Sub ResetCounters()
            전표개수 = 0
            입금전표개수 = 0
            출금전표개수 = 0
            매입전표개수 = 0
            매출전표개수 = 0
            대체전표개수 = 0
            AS입고개수 = 0
            AS출고개수 = 0
            AS교체개수 = 0
            AS선출고개수 = 0
            데모위탁전표개수 = 0
            판매위탁전표개수 = 0
            데모수탁전표개수 = 0
            판매수탁전표개수 = 0
            재고조정전표개수 = 0
            재고이동전표개수 = 0
            계좌이체전표개수 = 0
            자체소모전표개수 = 0
            정상품전환전표개수 = 0
            사업장입고전표개수 = 0
            사업장출고전표개수 = 0

            입금금액합계 = 0
            출금금액합계 = 0
            매입금액합계 = 0
            매출금액합계 = 0
            AS선출고합계 = 0
            사업장입고금액합계 = 0
            사업장출고금액합계 = 0

            전표입력개수 = 0
            전표수정개수 = 0
            전표폐기개수 = 0
        End Sub

        ''' <summary>
        ''' Returns True on a normal end, including when the site or its database cannot be found,
        ''' in which case the figures stay zero. Errors are thrown rather than returned as False.
        ''' </summary>
        Public Function get집계(ByVal scrid As String, ByVal 시작일자 As Date, ByVal 종료일자 As Date) As Boolean
            Dim b As Boolean = True
            Dim da As OdbcDataAdapter = New OdbcDataAdapter
            Dim cmd As OdbcCommand
            Dim dr As OdbcDataReader
            Dim dt As DataTable = New DataTable

            Dim r As DataRow
            Dim i As Integer
            Dim strsql As String
            Dim strDB As String
            Dim f합산 As String
            Dim idx As Integer

            Dim arrDB() As String = Nothing
            Dim arr사업장명() As String = Nothing
            Dim cls사업장 As cls사업장정보 = New cls사업장정보("")
            strDB = ""
            Try
                ResetCounters()
                If 조건_사업장코드 <> "" Then
                    ' If the site code is not found, Exit Try jumps to finish, and the function
                    ' returns True with every figure still zero.
                    If Not cls사업장.read레코드(조건_사업장코드) Then Exit Try
                    strDB = cls사업장.DB명
                    If cls사업장.DB소유자명 <> "" Then strDB &= "." & cls사업장.DB소유자명
                Else
                    ' Without a site code, the prefix comes from the working environment. On MSSQL
                    ' the dbo owner is added so the prefix has the same "DB.owner." shape as the
                    ' site rows built below.
                    strDB = g_작업환경.DB명
                    If g_작업환경.DB종류 = "MSSQL" Then strDB &= ".dbo"
                End If
                ' The trailing dot lets a table name be appended directly; for example, database
                ' ABC with owner dbo gives "ABC.dbo.".
                strDB &= "."
                ' The cmd prepared here serves both the site-list query and every voucher query
                ' that follows.
                setodbcCmd(cmd, dr)
                ' The site list is read without a prefix, so it comes from the database the
                ' command connects to. Ordering by 사업장코드 fixes the order in which sites are
                ' summed.
                strsql = "SELECT 사업장명, DB명, DB소유자명 FROM " & cls사업장정보.TBLNAME_사업장정보
                strsql &= " ORDER BY 사업장코드"
                cmd.CommandText = strsql
                da.SelectCommand = cmd
                da.Fill(dt)
                If dt.Rows.Count > 0 Then
                    ReDim arrDB(dt.Rows.Count - 1)
                    ReDim arr사업장명(dt.Rows.Count - 1)
                    For i = 0 To dt.Rows.Count - 1
                        r = dt.Rows(i)
                        ' Each site's prefix is built in the same shape as strDB, which lets the
                        ' case-insensitive comparison below match them.
                        If cls공통.checknull(r("DB소유자명"), "S") <> "" Then
                            arrDB(i) = cls공통.checknull(r("DB명"), "S") & "." & cls공통.checknull(r("DB소유자명"), "S")
                        Else
                            arrDB(i) = cls공통.checknull(r("DB명"), "S")
                        End If
                        arrDB(i) &= "."
                        arr사업장명(i) = cls공통.checknull(r("사업장명"), "S")
                    Next
                End If
                dt.Clear()

                ' i is the last valid index, or -1 when the site table is empty. In that case idx
                ' 0 is greater than -1, so the method ends with zero figures and returns True.
                idx = 0 : i = -1 : If Not arrDB Is Nothing Then i = UBound(arrDB, 1)
                ' For a single database, idx moves to the site whose prefix matches strDB; if none
                ' matches, the loop leaves idx at i+1 and Nexti exits. With combined totaling and
                ' no site code, idx stays 0 and every site is visited.
                If 조건_사업장코드 <> "" Or Not 조건_b통합집계 Then
                    For idx = 0 To i : If arrDB(idx).ToLower = strDB.ToLower Then Exit For
                    Next
                End If
                GoTo Nexti

Nexti:
                ' Loop head, reached once per database to read. It stops when idx passes the last
                ' site.
                If idx > i Then Exit Try
                strDB = arrDB(idx)

                ' On MDB, f합산 is left unset and concatenates as an empty string, so the query
                ' returns only the plain count.
                Select Case g_작업환경.DB종류
                    Case "MDB"
                    Case Else

                        ' Each conditional sum counts one voucher type among non-discarded rows.
                        ' The aliases must match the names read from dr below.
                        f합산 = ", sum(case when 전표종류='" & cls전표종류.입금 & "' and 폐기여부='N' then 1 else 0 end) as 입금전표개수"
                        f합산 &= ", sum(case when 전표종류='" & cls전표종류.출금 & "' and 폐기여부='N'  then 1 else 0 end) as 출금전표개수"
                        f합산 &= ", sum(case when 전표종류='" & cls전표종류.매입 & "' and 폐기여부='N'  then 1 else 0 end) as 매입전표개수"
                        f합산 &= ", sum(case when 전표종류='" & cls전표종류.매출 & "' and 폐기여부='N'  then 1 else 0 end) as 매출전표개수"
                        f합산 &= ", sum(case when 전표종류='" & cls전표종류.대체 & "' and 폐기여부='N'  then 1 else 0 end) as 대체전표개수"
                        f합산 &= ", sum(case when 전표종류='" & cls전표종류.AS입고 & "' and 폐기여부='N'  then 1 else 0 end) as AS입고개수"
                        f합산 &= ", sum(case when 전표종류='" & cls전표종류.AS출고 & "' and 폐기여부='N'  then 1 else 0 end) as AS출고개수"
                        f합산 &= ", sum(case when 전표종류='" & cls전표종류.AS교체 & "' and 폐기여부='N'  then 1 else 0 end) as AS교체개수"
                        f합산 &= ", sum(case when 전표종류='" & cls전표종류.AS선출고 & "' and 폐기여부='N'  then 1 else 0 end) as AS선출고개수"
                        f합산 &= ", sum(case when 전표종류='" & cls전표종류.데모위탁 & "' and 폐기여부='N'  then 1 else 0 end) as 데모위탁전표개수"
                        f합산 &= ", sum(case when 전표종류='" & cls전표종류.판매위탁 & "' and 폐기여부='N'  then 1 else 0 end) as 판매위탁전표개수"
                        f합산 &= ", sum(case when 전표종류='" & cls전표종류.데모수탁 & "' and 폐기여부='N'  then 1 else 0 end) as 데모수탁전표개수"
                        f합산 &= ", sum(case when 전표종류='" & cls전표종류.판매수탁 & "' and 폐기여부='N'  then 1 else 0 end) as 판매수탁전표개수"

                        f합산 &= ", sum(case when 전표종류='" & cls전표종류.입금 & "' and 폐기여부='N'  then 합계금액 else 0 end) as 입금금액합계"
                        f합산 &= ", sum(case when 전표종류='" & cls전표종류.출금 & "' and 폐기여부='N'  then 합계금액 else 0 end) as 출금금액합계"
                        f합산 &= ", sum(case when 전표종류='" & cls전표종류.매입 & "' and 폐기여부='N'  then 합계금액 else 0 end) as 매입금액합계"
                        f합산 &= ", sum(case when 전표종류='" & cls전표종류.매출 & "' and 폐기여부='N'  then 합계금액 else 0 end) as 매출금액합계"
                        f합산 &= ", sum(case when 전표종류='" & cls전표종류.AS선출고 & "' and 폐기여부='N'  then 합계금액 else 0 end) as AS선출고금액합계"
                        f합산 &= ", sum(case when 전표종류='" & cls전표종류.사업장입고 & "' and 폐기여부='N'  then 합계금액 else 0 end) as 사업장입고금액합계"
                        f합산 &= ", sum(case when 전표종류='" & cls전표종류.사업장출고 & "' and 폐기여부='N'  then 합계금액 else 0 end) as 사업장출고금액합계"

                        ' sum(1) counts every row, discarded or not, so it differs from
                        ' count(전표번호) only where 전표번호 is NULL.
                        f합산 &= ", sum(1) as 전표입력개수"
                        f합산 &= ", sum(case when 이전전표번호 <> 0 then 1 else 0 end) as 전표수정개수"
                        f합산 &= ", sum(case when 폐기여부='Y' then 1 else 0 end) as 전표폐기개수"

                        f합산 &= ", sum(case when 전표종류='" & cls전표종류.재고조정 & "' and 폐기여부='N'  then 1 else 0 end) as 재고조정전표개수"
                        f합산 &= ", sum(case when 전표종류='" & cls전표종류.재고이동 & "' and 폐기여부='N'  then 1 else 0 end) as 재고이동전표개수"

                        f합산 &= ", sum(case when 전표종류='" & cls전표종류.계좌이체 & "' and 폐기여부='N'  then 1 else 0 end) as 계좌이체전표개수"
                        f합산 &= ", sum(case when 전표종류='" & cls전표종류.자체소모 & "' and 폐기여부='N'  then 1 else 0 end) as 자체소모전표개수"
                        f합산 &= ", sum(case when 전표종류='" & cls전표종류.정상품전환 & "' and 폐기여부='N'  then 1 else 0 end) as 정상품전환전표개수"

                        f합산 &= ", sum(case when 전표종류='" & cls전표종류.사업장입고 & "' and 폐기여부='N'  then 1 else 0 end) as 사업장입고전표개수"
                        f합산 &= ", sum(case when 전표종류='" & cls전표종류.사업장출고 & "' and 폐기여부='N'  then 1 else 0 end) as 사업장출고전표개수"
                End Select

                strsql = "select count(전표번호) as 전표개수" & f합산
                strsql &= " from " & strDB & cls전표.TBLNAME_전표
                ' Both ends of the range are inclusive. The dates are written with
                ' ToShortDateString between DATE_QT marks, so the text follows the current
                ' culture's short date format.
                strsql &= " where 거래일자 >=" & DATE_QT & 시작일자.ToShortDateString & DATE_QT & " and 거래일자 <=" & DATE_QT & 종료일자.ToShortDateString & DATE_QT
                cmd.CommandText = strsql
                dr = cmd.ExecuteReader()
                ' An aggregate query without GROUP BY returns one row even when no voucher
                ' matches. Its SUM columns are then NULL, which is why every value passes through
                ' checknull.
                If dr.HasRows Then
                    dr.Read()
                    전표개수 += CLng(cls공통.checknull(dr("전표개수"), "L"))
                    ' Only the total count exists in the MDB query, so the other columns are read
                    ' only on other database types.
                    If g_작업환경.DB종류 <> "MDB" Then
                    입금전표개수 += CLng(cls공통.checknull(dr("입금전표개수"), "L"))
                    출금전표개수 += CLng(cls공통.checknull(dr("출금전표개수"), "L"))
                    매입전표개수 += CLng(cls공통.checknull(dr("매입전표개수"), "L"))
                    매출전표개수 += CLng(cls공통.checknull(dr("매출전표개수"), "L"))
                    대체전표개수 += CLng(cls공통.checknull(dr("대체전표개수"), "L"))
                    AS입고개수 += CLng(cls공통.checknull(dr("AS입고개수"), "L"))
                    AS출고개수 += CLng(cls공통.checknull(dr("AS출고개수"), "L"))
                    AS교체개수 += CLng(cls공통.checknull(dr("AS교체개수"), "L"))
                    AS선출고개수 += CLng(cls공통.checknull(dr("AS선출고개수"), "L"))
                    데모위탁전표개수 += CLng(cls공통.checknull(dr("데모위탁전표개수"), "L"))
                    판매위탁전표개수 += CLng(cls공통.checknull(dr("판매위탁전표개수"), "L"))
                    데모수탁전표개수 += CLng(cls공통.checknull(dr("데모수탁전표개수"), "L"))
                    판매수탁전표개수 += CLng(cls공통.checknull(dr("판매수탁전표개수"), "L"))
                    재고조정전표개수 += CLng(cls공통.checknull(dr("재고조정전표개수"), "L"))
                    재고이동전표개수 += CLng(cls공통.checknull(dr("재고이동전표개수"), "L"))
                    계좌이체전표개수 += CLng(cls공통.checknull(dr("계좌이체전표개수"), "L"))
                    자체소모전표개수 += CLng(cls공통.checknull(dr("자체소모전표개수"), "L"))
                    정상품전환전표개수 += CLng(cls공통.checknull(dr("정상품전환전표개수"), "L"))
                    사업장입고전표개수 += CLng(cls공통.checknull(dr("사업장입고전표개수"), "L"))
                    사업장출고전표개수 += CLng(cls공통.checknull(dr("사업장출고전표개수"), "L"))
                    입금금액합계 += CDbl(cls공통.checknull(dr("입금금액합계"), "D"))
                    출금금액합계 += CDbl(cls공통.checknull(dr("출금금액합계"), "D"))
                    매입금액합계 += CDbl(cls공통.checknull(dr("매입금액합계"), "D"))
                    매출금액합계 += CDbl(cls공통.checknull(dr("매출금액합계"), "D"))
                    AS선출고합계 += CDbl(cls공통.checknull(dr("AS선출고금액합계"), "D"))
                    사업장입고금액합계 += CDbl(cls공통.checknull(dr("사업장입고금액합계"), "D"))
                    사업장출고금액합계 += CDbl(cls공통.checknull(dr("사업장출고금액합계"), "D"))

                    전표입력개수 += CLng(cls공통.checknull(dr("전표입력개수"), "L"))
                    전표수정개수 += CLng(cls공통.checknull(dr("전표수정개수"), "L"))
                    전표폐기개수 += CLng(cls공통.checknull(dr("전표폐기개수"), "L"))
                    전표폐기개수 -= CLng(cls공통.checknull(dr("전표수정개수"), "L"))
                    End If
                End If
                ' The reader is closed here so that cmd can run again for the next database.
                dr.Close()
                idx += 1
                ' Single-database modes stop after one pass. Only combined totaling without a site
                ' code jumps back to Nexti with the next idx, adding that site's figures onto the
                ' running totals.
                If Not 조건_b통합집계 Then Exit Try
                If 조건_사업장코드 <> "" Then Exit Try
                If 1 = 1 Then GoTo Nexti
            Catch ex As Exception
                b = False
                ' cmd and dr are released before the rethrow, because the throw skips finish.
                resetodbcCmd(cmd, dr)

                Throw New Exception(ex.ToString)
            End Try
' A normal end and every Exit Try land here: the command is released and b, still True, is
' returned.
finish:
            resetodbcCmd(cmd, dr)
            Return b
        End Function

    End Class

    Partial Public Class cls전표집계_단순
        ''' <summary>
        ''' Carries the same public figures and settings as cls전표집계; the constructor starts every
        ''' figure at zero.
        ''' </summary>
        Public 조건_사업장코드 As String = ""

        Public 조건_b통합집계 As Boolean = False

        Public 전표개수 As Double
        Public 입금전표개수 As Double
        Public 출금전표개수 As Double
        Public 매입전표개수 As Double
        Public 매출전표개수 As Double
        Public 대체전표개수 As Double
        Public AS입고개수 As Double
        Public AS출고개수 As Double
        Public AS교체개수 As Double
        Public AS선출고개수 As Double
        Public 데모위탁전표개수 As Double
        Public 판매위탁전표개수 As Double
        Public 데모수탁전표개수 As Double
        Public 판매수탁전표개수 As Double
        Public 재고조정전표개수 As Double
        Public 재고이동전표개수 As Double
        Public 계좌이체전표개수 As Double
        Public 자체소모전표개수 As Double
        Public 정상품전환전표개수 As Double
        Public 사업장입고전표개수 As Double
        Public 사업장출고전표개수 As Double

        Public 입금금액합계 As Double
        Public 출금금액합계 As Double
        Public 매입금액합계 As Double
        Public 매출금액합계 As Double
        Public AS선출고합계 As Double
        Public 사업장입고금액합계 As Double
        Public 사업장출고금액합계 As Double


        Public 전표입력개수 As Double
        Public 전표수정개수 As Double
        Public 전표폐기개수 As Double

        Public Sub New()
            ResetCounters()
        End Sub

        ''' <summary>
        ''' Zeroes all figures so that a fresh tally does not add onto earlier values.
        ''' </summary>
        Public Sub ResetCounters()
            전표개수 = 0
            입금전표개수 = 0
            출금전표개수 = 0
            매입전표개수 = 0
            매출전표개수 = 0
            대체전표개수 = 0
            AS입고개수 = 0
            AS출고개수 = 0
            AS교체개수 = 0
            AS선출고개수 = 0
            데모위탁전표개수 = 0
            판매위탁전표개수 = 0
            데모수탁전표개수 = 0
            판매수탁전표개수 = 0
            재고조정전표개수 = 0
            재고이동전표개수 = 0
            계좌이체전표개수 = 0
            자체소모전표개수 = 0
            정상품전환전표개수 = 0
            사업장입고전표개수 = 0
            사업장출고전표개수 = 0

            입금금액합계 = 0
            출금금액합계 = 0
            매입금액합계 = 0
            매출금액합계 = 0
            AS선출고합계 = 0
            사업장입고금액합계 = 0
            사업장출고금액합계 = 0

            전표입력개수 = 0
            전표수정개수 = 0
            전표폐기개수 = 0
        End Sub

    End Class
End Module
