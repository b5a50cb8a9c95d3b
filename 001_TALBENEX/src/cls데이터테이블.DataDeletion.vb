' Deletes business data from the application's database in three modes: wiping every data table,
' removing only opening-balance rows, or purging rows dated before a cutoff. Each method asks
' g_canDoQuery for permission, opens a transaction with beginTrans, gets a command through
' setodbcCmd, and runs a fixed series of DELETE statements on that one command. It then commits,
' or rolls back and reports through disErrMsg when an exception occurs. The bTrans and bSuccess
' flags drive a shared cleanup block after each Try, so the command is reset and an uncommitted
' transaction is rolled back. The Boolean result is True only when the commit step was reached.
Imports System.Data.Odbc


Imports ICSharpCode.SharpZipLib
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Checksums
Imports ICSharpCode.SharpZipLib.Core


Partial Public Class cls데이터테이블


    ''' <summary>
    ''' Empties every data table in one transaction, with no WHERE clause, so all rows go. The
    ''' customer master and product master are the two exceptions: each is emptied only when its
    ''' field settings point at a base table in the working database. Returns False when the query
    ''' gate refuses or any statement fails. A failure rolls back every delete already run in the
    ''' call.
    ''' </summary>
    Public Function delete전체(ByVal scrid As String) As Boolean
        Dim cmd As            OdbcCommand
        Dim dr As             OdbcDataReader
        Dim bSuccess As       Boolean = False
        Dim bTrans As         Boolean = False
        Dim strSQL As         String
        Try
            ' When the gate refuses, Exit Function returns the Boolean default of False. No
            ' transaction has been opened at this point, and unlike delete지난자료 no message is
            ' shown.
            If g_canDoQuery(scrid) = False Then
                Exit Function
            End If


            ' bTrans is set straight after beginTrans so that any exception from here on knows a
            ' rollback is owed. If beginTrans itself throws, bTrans stays False and nothing is
            ' rolled back.
            beginTrans()
            bTrans = True
            setodbcCmd(cmd, dr)

            ' 1800 seconds (30 minutes), because unfiltered deletes over whole tables may run far
            ' longer than a default command timeout.
            cmd.CommandTimeout = 1800

            '############################################################
            '*** 일련번호발행대장
            strSQL = "DELETE FROM " & cls일련번호발행대장.TBLNAME_일련번호발행대장
            ' The same command object is reused for every statement; only CommandText changes, so
            ' each table name must resolve to a valid table or the whole run rolls back.
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()



            '*** 입고관리
            strSQL = "DELETE FROM " & clsBuy.TBLNAME_buy
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '*** 입고품목
            strSQL = "DELETE FROM " & clsBuyItem.TBLNAME_buy_item
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '*** 출고관리
            strSQL = "DELETE FROM " & clsSale.TBLNAME_sale
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '*** 출고품목
            strSQL = "DELETE FROM " & clsSaleItem.TBLNAME_sale_item
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()


            '*** 전표
            strSQL = "DELETE FROM " & cls전표.TBLNAME_전표
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            '*** 전표번호
            strSQL = "DELETE FROM " & cls전표.TBLNAME_전표번호
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '*** A/S관리대장
            strSQL = "DELETE FROM " & clsAS관리대장.TBLNAME_AS관리대장
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '*** 주문서 개별
            strSQL = "DELETE FROM " & TBLNAME_주문서_개별
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            '*** 주문서 집계
            strSQL = "DELETE FROM " & TBLNAME_주문서_집계
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            '*** 주문서 주문관계
            strSQL = "DELETE FROM " & TBLNAME_주문서_관계
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            '###############################################

            '*** 거래처 기초정보
            If checknull(g_작업환경.m_cls거래처마스터_필드정보.DB명, "S").ToLower() = checknull(g_작업환경.DB명, "S").ToLower() And _
                    (g_작업환경.m_cls거래처마스터_필드정보.테이블명 = cls거래처마스터.TBLNAME_거래처마스터_기본 Or _
                     g_작업환경.m_cls거래처마스터_필드정보.테이블명 = cls거래처마스터.TBLNAME_거래처마스터_기본_ENG) Then
                ' Both sides of the database-name test go through checknull(…, "S") and ToLower,
                ' so a name stored as "ShopDB" matches a working database "shopdb". The table name
                ' must also equal one of the two base customer-master names, or control takes the
                ' Else branch and the customer table is kept.
                strSQL = "DELETE FROM " & cls거래처마스터.TBLNAME_거래처마스터
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            Else
                ' This modal box appears while the transaction is still open, and the remaining
                ' deletes continue once it is dismissed. Keeping the customer master does not stop
                ' the customer ledger and related tables below from being emptied.
                MsgBox("거래처정보는 삭제하지 않습니다.", MsgBoxStyle.Information)
            End If


            '*** 거래처원장
            strSQL = "DELETE FROM " & cls거래처원장.TBLNAME_거래처원장
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            '*** 계산서발행대장
            strSQL = "DELETE FROM " & cls계산서발행대장.TBLNAME_계산서발행대장
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            strSQL = "DELETE FROM " & cls계산서품목리스트.TBLNAME_계산서품목리스트
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()


            '*** 거래처외상잔액 계산용
            strSQL = "DELETE FROM " & cls거래처원장.TBLNAME_거래처외상잔액_계산용
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            ' Credit-limit rows are cleared unconditionally here, even when the customer master
            ' itself was kept above.
            strSQL = "DELETE FROM " & cls거래처여신한도.TBLNAME_거래처여신한도
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '*** 견적서
            strSQL = "DELETE FROM " & cls견적서.TBLNAME_견적서
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '*** 계정원장
            strSQL = "DELETE FROM " & cls계정원장.TBLNAME_계정원장
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '*** 계정일계
            strSQL = "DELETE FROM " & cls계정일계.TBLNAME_계정일계
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()


            ''>#############################################################################

            strSQL = "DELETE FROM " & cls유형자산관리대장.TBLNAME_유형자산관리대장
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '*** 은행계좌정보
            strSQL = "DELETE FROM " & cls은행계좌내역.TBLNAME_계좌내역
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            strSQL = "DELETE FROM " & cls은행계좌내역.TBLNAME_계좌내역임시
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            strSQL = "DELETE FROM " & cls은행계좌.TBLNAME_은행계좌
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '*** Credit Card
            strSQL = "DELETE FROM " & cls신용카드.TBLNAME_신용카드
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '*** Credit Card 사용내역 
            strSQL = "DELETE FROM " & cls카드내역.TBLNAME_카드내역
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            strSQL = "DELETE FROM " & cls카드내역.TBLNAME_카드내역임시
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '*** 매입매출장
            strSQL = "DELETE FROM " & cls매입매출장.TBLNAME_매입매출장
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()


            '*** 상품마스터
            '### 연동된경우 삭제하지 않음
            If checknull(g_작업환경.m_cls상품마스터_필드정보.DB명, "S").ToLower() = checknull(g_작업환경.DB명, "S").ToLower() And _
                    (g_작업환경.m_cls상품마스터_필드정보.테이블명 = cls상품마스터.TBLNAME_상품마스터_기본 Or _
                     g_작업환경.m_cls상품마스터_필드정보.테이블명 = cls상품마스터.TBLNAME_상품마스터_기본_ENG) Then
                ' Uses the same rule as the customer master: the product master is emptied only if
                ' the product field settings point at one of the two base product tables in the
                ' working database. Otherwise the message below is shown and the product master is
                ' left intact.
                strSQL = "DELETE FROM " & cls상품마스터.TBLNAME_상품마스터
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            Else
                MsgBox("연동된 상품정보는 삭제하지 않습니다.", MsgBoxStyle.Information)
            End If

            '*** 상품매입가격
            strSQL = "DELETE FROM " & cls상품매입가격.TBLNAME_상품매입가격
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '*** 상품분류
            strSQL = "DELETE FROM " & cls상품분류.TBLNAME_상품분류
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '*** 상품실사재고
            strSQL = "DELETE FROM " & cls상품실사재고.TBLNAME_상품실사재고
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '*** 상품월마감
            strSQL = "DELETE FROM " & cls상품월마감.TBLNAME_상품월마감
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '*** 상품일자별매입가격 
            strSQL = "DELETE FROM " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '*** 상품현재고
            strSQL = "DELETE FROM " & cls상품현재고.TBLNAME_상품현재고
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '*** 상품매출가격
            strSQL = "DELETE FROM " & cls상품매출가격.TBLNAME_품목매출가격
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '### 조립품목
            '*** 조립품 
            strSQL = "DELETE FROM " & cls조립품정보.TBLNAME_조립품
            ' Assembly header and assembly composition tables are both emptied, so no composition
            ' rows outlive their assemblies.
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '*** 조립품 구성 
            strSQL = "DELETE FROM " & cls조립품구성.TBLNAME_조립품구성
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()


            '*** 어음대장
            strSQL = "DELETE FROM " & TBLNAME_어음대장
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            strSQL = "DELETE FROM " & TBLNAME_어음대장임시
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '### ALL, 다나와, 디어몰 전체삭제 추가 - 18.03.26
            strSQL = "DELETE FROM " & cls다나와거래처정보.TBLNAME_다나와거래처정보
            ' The external-mall tables for both sources (customers, orders, order items, products,
            ' categories, cards, bank accounts) are emptied with no condition.
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            strSQL = "DELETE FROM " & cls다나와매출주문상품.TBLNAME_다나와매출주문상품
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            strSQL = "DELETE FROM " & cls다나와매출주문서.TBLNAME_다나와매출주문서
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            strSQL = "DELETE FROM " & cls다나와상품정보.TBLNAME_다나와상품정보
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            strSQL = "DELETE FROM " & cls다나와신용카드.TBLNAME_다나와신용카드
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            strSQL = "DELETE FROM " & cls다나와은행계좌.TBLNAME_다나와은행계좌
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            strSQL = "DELETE FROM " & cls디어몰거래처정보.TBLNAME_디어몰거래처정보
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            strSQL = "DELETE FROM " & cls디어몰매출주문상품.TBLNAME_디어몰매출주문상품
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            strSQL = "DELETE FROM " & cls디어몰매출주문서.TBLNAME_디어몰매출주문서
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            strSQL = "DELETE FROM " & cls디어몰상품정보.TBLNAME_디어몰상품정보
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            strSQL = "DELETE FROM " & cls디어몰상품분류.TBLNAME_디어몰상품분류
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            strSQL = "DELETE FROM " & cls디어몰신용카드.TBLNAME_디어몰신용카드
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            strSQL = "DELETE FROM " & cls디어몰은행계좌.TBLNAME_디어몰은행계좌
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()


            '###############################################


            If bTrans = True Then
                ' bTrans is always True when control gets here, because any earlier failure would
                ' have jumped to the Catch.
                commitTrans()
            End If
            ' Clearing bTrans right after the commit stops the trailing block from rolling back a
            ' transaction that has already been committed.
            bTrans = False

            bSuccess = True

        Catch ex As Exception
            ' The command is reset before the rollback, and bTrans is cleared so that the trailing
            ' block does not roll back a second time.
            resetodbcCmd(cmd, dr)
            If bTrans = True Then
                rollbackTrans()
            End If
            bTrans = False
            ' The error is shown against the calling screen id; the method then falls through to
            ' the trailing block and returns False.
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Runs on both the success and the Catch path. After either path bTrans is already False,
        ' so the rollback here only fires if some path leaves bTrans True without setting
        ' bSuccess.
        resetodbcCmd(cmd, dr)
        If bTrans = True And bSuccess = False Then
            rollbackTrans()
        End If
        bTrans = False

        Return bSuccess
    End Function

    ''' <summary>
    ''' Removes only the opening-balance rows: those whose data type is the opening kind and whose
    ''' transaction date equals cls기준일자종류.get기초일자(). It then asks the customer-ledger, account and
    ''' sales/purchase classes to recompute their running balances. Other ledger rows are untouched.
    ''' </summary>
    Public Function delete기초잔액(ByVal scrid As String) As Boolean
        Dim cmd As            OdbcCommand
        Dim dr As             OdbcDataReader
        Dim bSuccess As       Boolean = False
        Dim bTrans As         Boolean = False
        Dim strSQL As         String
        Try
            If g_canDoQuery(scrid) = False Then
                Exit Function
            End If


            beginTrans()
            bTrans = True
            setodbcCmd(cmd, dr)

            ' 30 * 60 = 1800 seconds, the same 30-minute limit used by the other two methods.
            cmd.CommandTimeout = 30 * 60


            '###############################################
            '거래처
            strSQL = "DELETE FROM " & cls거래처원장.TBLNAME_거래처원장
            strSQL = strSQL & " WHERE 자료종류='1'"
            ' The value from get기초일자 is appended as returned, with no quoting added here. The
            ' WHERE clause therefore depends on that function yielding a literal the database
            ' accepts.
            strSQL = strSQL & " AND 거래일자=" & cls기준일자종류.get기초일자()
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            ' The current receivable balances are recalculated straight after the customer-ledger
            ' opening rows are deleted, through a new cls거래처원장 object rather than through cmd.
            Dim clsJang As New cls거래처원장(scrid)
            clsJang.update현재외상잔액(scrid)

            '계정
            strSQL = "DELETE FROM " & cls계정원장.TBLNAME_계정원장
            strSQL = strSQL & " WHERE 거래일자=" & cls기준일자종류.get기초일자()
            strSQL = strSQL & " AND 자료종류='1'"
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()


            ' The daily account totals lose their opening rows as well as the account ledger, so
            ' both stay in step before the account balance is recomputed.
            strSQL = "DELETE FROM " & cls계정일계.TBLNAME_계정일계
            strSQL = strSQL & " WHERE 거래일자=" & cls기준일자종류.get기초일자()
            strSQL = strSQL & " AND 자료종류='1'"
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            ' The account balance update runs only after both account deletes; this instance is
            ' built with an empty string and receives Nothing as its second argument.
            Dim cls계정 As New cls계정일계("")
            cls계정.update현재계정잔액(scrid, Nothing)


            'BANKING
            strSQL = "DELETE FROM " & cls은행계좌내역.TBLNAME_계좌내역
            strSQL = strSQL & " WHERE 거래일자=" & cls기준일자종류.get기초일자()
            strSQL = strSQL & " AND 자료종류='1'"
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            'CARD
            strSQL = "DELETE FROM " & cls카드내역.TBLNAME_카드내역
            strSQL = strSQL & " WHERE 거래일자=" & cls기준일자종류.get기초일자()
            strSQL = strSQL & " AND 자료종류='1'"
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()


            '매입매출
            strSQL = "DELETE FROM " & cls매입매출장.TBLNAME_매입매출장
            ' Here the data-type value comes from cls자료종류.get기초() instead of the literal '1' used
            ' for the other tables.
            strSQL = strSQL & " WHERE 자료종류=" & cls자료종류.get기초()
            strSQL = strSQL & " AND 거래일자=" & cls기준일자종류.get기초일자()
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            ' Stock is recomputed after the sales/purchase opening rows are gone but before the
            ' opening stock rows in 상품현재고 are deleted below; moving this call past that delete
            ' changes which rows it can see.
            Dim cls매입매출 As New cls매입매출장(scrid)
            cls매입매출.update현재고(False)


            ' 재고마스터
            strSQL = "DELETE FROM " & cls상품현재고.TBLNAME_상품현재고
            ' Stock rows use their own columns: stock kind '1' and the stock reference date, not
            ' 자료종류 and 거래일자.
            strSQL = strSQL & " WHERE 재고구분='1'"
            strSQL = strSQL & " AND 재고기준일자=" & cls기준일자종류.get기초일자()
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '###############################################


            If bTrans = True Then
                commitTrans()
            End If
            bTrans = False

            bSuccess = True

        Catch ex As Exception
            resetodbcCmd(cmd, dr)
            If bTrans = True Then
                rollbackTrans()
            End If
            bTrans = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(cmd, dr)
        If bTrans = True And bSuccess = False Then
            rollbackTrans()
        End If
        bTrans = False

        Return bSuccess
    End Function

    '>#### 자료 삭제처리
    '## 지난자료에 대한 삭제처리
    '## 기준일자 앞자료를 삭제함
    Public Function delete지난자료(ByVal scrid As String, _
                                    ByVal dt기준일자 As Date) As Boolean
        ' Purges rows strictly older than dt기준일자 from the transactional tables in one transaction,
        ' and empties the temporary import tables and the receivable-calculation table in full.
        ' Master tables such as customers, products, bank accounts and cards are not touched.
        ' Returns True only after the commit.
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bSuccess As Boolean = False
        Dim bTrans As Boolean = False
        Dim strSQL As String
        Try
            If g_canDoQuery(scrid) = False Then
                ' Unlike the other two methods, a refused gate here tells the user to try again
                ' later before returning False.
                MsgBox("잠시 후에 다시 시도하여주십시오.", _
                        MsgBoxStyle.Information, "알림")
                Exit Function
            End If


            beginTrans()
            bTrans = True
            setodbcCmd(cmd, dr)

            cmd.CommandTimeout = 1800


            '#### 작업 상태
            strSQL = "DELETE FROM " & cls작업상태.TBLNAME_작업상태
            ' The comparison is strict, so rows dated on the cutoff day itself are kept;
            ' getStrDate(…, True) supplies the date literal spliced into the SQL.
            strSQL = strSQL & " WHERE 작업일자 < " & getStrDate(dt기준일자, True)
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()


            '#### 작업 일지
            strSQL = "DELETE FROM " & cls작업이벤트.TBLNAME_작업이벤트
            strSQL = strSQL & " WHERE 작업일자 < " & getStrDate(dt기준일자, True)
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()


            '#### 입고관리
            strSQL = "DELETE FROM " & clsBuy.TBLNAME_buy
            ' The buy and sale tables compare their own date columns through getStrDate2(…,
            ' False), a different formatter from the one used for the Korean-named date columns
            ' below.
            strSQL = strSQL & " WHERE buy_date < " & getStrDate2(dt기준일자, False)
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '#### 입고품목
            strSQL = "DELETE FROM " & clsBuyItem.TBLNAME_buy_item
            strSQL = strSQL & " WHERE buy_date < " & getStrDate2(dt기준일자, False)
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '#### 출고관리
            strSQL = "DELETE FROM " & clsSale.TBLNAME_sale
            strSQL = strSQL & " WHERE sale_date < " & getStrDate2(dt기준일자, False)
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '#### 출고품목
            strSQL = "DELETE FROM " & clsSaleItem.TBLNAME_sale_item
            strSQL = strSQL & " WHERE sale_date < " & getStrDate2(dt기준일자, False)
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '###############################################
            '*** 전표
            strSQL = "DELETE FROM " & cls전표.TBLNAME_전표
            strSQL = strSQL & " WHERE 거래일자 < " & getStrDate(dt기준일자, True)
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '*** 전표번호
            strSQL = "DELETE FROM " & cls전표.TBLNAME_전표번호
            strSQL = strSQL & " WHERE 거래일자 < " & getStrDate(dt기준일자, True)
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '*** A/S관리대장
            strSQL = "DELETE FROM " & clsAS관리대장.TBLNAME_AS관리대장
            strSQL = strSQL & " WHERE 접수일자 < " & getStrDate(dt기준일자, True)
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()


            '*** 주문서 개별
            strSQL = "DELETE FROM " & TBLNAME_주문서_개별
            strSQL = strSQL & " WHERE 작업일자 < " & getStrDate(dt기준일자, True)
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            '*** 주문서 집계
            strSQL = "DELETE FROM " & TBLNAME_주문서_집계
            strSQL = strSQL & " WHERE 작업일자 < " & getStrDate(dt기준일자, True)
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            '*** 주문서 주문관계
            strSQL = "DELETE FROM " & TBLNAME_주문서_관계
            strSQL = strSQL & " WHERE 작업일자 < " & getStrDate(dt기준일자, True)
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '*** 거래처원장
            strSQL = "DELETE FROM " & cls거래처원장.TBLNAME_거래처원장
            strSQL = strSQL & " WHERE 거래일자 < " & getStrDate(dt기준일자, True)
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '*** 계산서발행대장
            strSQL = "DELETE FROM " & cls계산서발행대장.TBLNAME_계산서발행대장
            ' Tax invoices and their item lists are filtered on the registration date, not the
            ' transaction date, so both must carry that column for the pair to be purged
            ' consistently.
            strSQL = strSQL & " WHERE 등록일자 < " & getStrDate(dt기준일자, True)
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            '*** 계산서 품목리스트
            strSQL = "DELETE FROM " & cls계산서품목리스트.TBLNAME_계산서품목리스트
            strSQL = strSQL & " WHERE 등록일자 < " & getStrDate(dt기준일자, True)
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '### 거래처외상잔액 계산용
            strSQL = "DELETE FROM " & cls거래처원장.TBLNAME_거래처외상잔액_계산용
            ' This calculation table has no date filter and is emptied completely on every purge.
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '*** 견적서
            strSQL = "DELETE FROM " & cls견적서.TBLNAME_견적서
            strSQL = strSQL & " WHERE 견적일자 < " & getStrDate(dt기준일자, True)
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()


            '*** 계정원장
            strSQL = "DELETE FROM " & cls계정원장.TBLNAME_계정원장
            strSQL = strSQL & " WHERE 거래일자 < " & getStrDate(dt기준일자, True)
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '*** 계정일계
            strSQL = "DELETE FROM " & cls계정일계.TBLNAME_계정일계
            strSQL = strSQL & " WHERE 거래일자 < " & getStrDate(dt기준일자, True)
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            '#############################################
            '*** 은행계좌내역
            strSQL = "DELETE FROM " & cls은행계좌내역.TBLNAME_계좌내역
            strSQL = strSQL & " WHERE 거래일자 < " & getStrDate(dt기준일자, True)
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            strSQL = "DELETE FROM " & cls은행계좌내역.TBLNAME_계좌내역임시
            ' The temporary bank-statement table is emptied in full, regardless of the cutoff.
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '*** Credit Card 사용내역 
            strSQL = "DELETE FROM " & cls카드내역.TBLNAME_카드내역
            strSQL = strSQL & " WHERE 거래일자 < " & getStrDate(dt기준일자, True)
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            strSQL = "DELETE FROM " & cls카드내역.TBLNAME_카드내역임시
            ' The temporary card-statement table is likewise emptied in full.
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '*** 매입매출장
            strSQL = "DELETE FROM " & cls매입매출장.TBLNAME_매입매출장
            strSQL = strSQL & " WHERE 거래일자 < " & getStrDate(dt기준일자, True)
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '#############################################
            '*****************************************************************
            '### 상품실사재고
            strSQL = "DELETE FROM " & cls상품실사재고.TBLNAME_상품실사재고
            ' Physical stock counts are filtered on the survey date; the current-stock table is
            ' not purged by this method.
            strSQL = strSQL & " WHERE 조사일자 < " & getStrDate(dt기준일자, True)
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '*** 상품월마감
            strSQL = "DELETE FROM " & cls상품월마감.TBLNAME_상품월마감
            strSQL = strSQL & " WHERE 거래일자 < " & getStrDate(dt기준일자, True)
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()


            '### 상품일자별매입가격
            strSQL = "DELETE FROM " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격
            strSQL = strSQL & " WHERE 거래일자 < " & getStrDate(dt기준일자, True)
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '#############################################
            '*** 어음대장
            strSQL = "DELETE FROM " & TBLNAME_어음대장
            strSQL = strSQL & " WHERE 거래일자 < " & getStrDate(dt기준일자, True)
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            strSQL = "DELETE FROM " & TBLNAME_어음대장임시
            ' The temporary promissory-note table is emptied in full, like the other temporary
            ' tables.
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()


            '#############################################
            ''> 다나와
            '## 다나와 주문번호로 IN조건 처리

            strSQL = "DELETE FROM " & cls다나와매출주문상품.TBLNAME_다나와매출주문상품
            ' The order items have no date of their own, so they are chosen through the order
            ' numbers of orders paid before the cutoff. They must be deleted before their orders,
            ' because once the orders are gone the subquery returns nothing and the items would
            ' stay.
            strSQL = strSQL + " WHERE 주문번호 IN "
            strSQL = strSQL + "        ( SELECT 주문번호 FROM " & cls다나와매출주문서.TBLNAME_다나와매출주문서
            strSQL = strSQL + "            WHERE 입금일자 < " & getStrDate(dt기준일자, True)
            strSQL = strSQL + "        )"
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            strSQL = "DELETE FROM " & cls다나와매출주문서.TBLNAME_다나와매출주문서
            strSQL = strSQL & " WHERE 입금일자 < " & getStrDate(dt기준일자, True)
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            ''> 디어몰
            '## 디어몰 주문번호로 IN조건 처리

            strSQL = "DELETE FROM " & cls디어몰매출주문상품.TBLNAME_디어몰매출주문상품
            ' Same two-step order for the second mall: items selected by paid-before-cutoff order
            ' numbers first, then the orders themselves.
            strSQL = strSQL + " WHERE 주문번호 IN "
            strSQL = strSQL + "        ( SELECT 주문번호 FROM " & cls디어몰매출주문서.TBLNAME_디어몰매출주문서
            strSQL = strSQL + "            WHERE 입금일자 < " & getStrDate(dt기준일자, True)
            strSQL = strSQL + "        )"
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            strSQL = "DELETE FROM " & cls디어몰매출주문서.TBLNAME_디어몰매출주문서
            strSQL = strSQL & " WHERE 입금일자 < " & getStrDate(dt기준일자, True)
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            '###############################################

            If bTrans = True Then
                ' Reaching the commit means every DELETE above succeeded. Any single failure jumps
                ' to the Catch, and the whole purge rolls back together.
                commitTrans()
            End If
            bTrans = False

            bSuccess = True

        Catch ex As Exception
            resetodbcCmd(cmd, dr)
            If bTrans = True Then
                rollbackTrans()
            End If
            bTrans = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(cmd, dr)
        If bTrans = True And bSuccess = False Then
            rollbackTrans()
        End If
        bTrans = False

        ' Returns True only when the commit line was reached. A refused gate or any exception
        ' yields False.
        Return bSuccess
    End Function

End Class
