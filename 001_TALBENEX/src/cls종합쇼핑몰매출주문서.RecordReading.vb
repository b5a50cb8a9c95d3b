' Loads one mall sales order row from the database into this object's fields. read레코드 picks the
' lookup in one of two ways: by ID when ID is set, otherwise by five key columns. It gets the
' command and reader from DatabaseManager.setodbcCmd and reads the first matching row. It then
' calls initData and copies each column through cls공통.checknull. DatabaseManager.resetodbcCmd
' releases the command and reader on both the success and error paths.
Imports System.Data.Odbc

Partial Public Class cls종합쇼핑몰매출주문서


    ''' <summary>
    ''' Returns True whenever the query runs, even if no row matches; in that case initData is not
    ''' called and the fields keep their previous values. Returns False after reporting an
    ''' exception.
    ''' </summary>
    Public Function read레코드() As Boolean
        Dim retBool As Boolean = False
        Dim cmd As OdbcCommand = Nothing
        Dim dr As OdbcDataReader = Nothing
        Try
            DatabaseManager.setodbcCmd(cmd, dr)
            Dim l_sql As String
            cmd.Parameters.Clear()
            l_sql = "SELECT * FROM " & TBLNAME_종합쇼핑몰매출주문서
            ' The test is against Nothing, so an ID equal to its type's default value counts as
            ' unset and falls through to the key lookup. A set ID is concatenated into the SQL
            ' text rather than bound as a parameter.
            If Me.ID <> Nothing Then
                l_sql = l_sql & " WHERE ID=" & Me.ID
            Else
                ' ODBC binds ? markers by position, so each AddWithValue call must come in the
                ' same order as its ? in the SQL text. A key that is Nothing is bound as an empty
                ' string, so it matches only empty-string columns and not NULL ones.
                l_sql = l_sql & " WHERE 상점명=?"
                cmd.Parameters.AddWithValue("@상점명", If(Me.상점명, ""))
                l_sql = l_sql & " AND 거래구분=?"
                cmd.Parameters.AddWithValue("@거래구분", If(Me.거래구분, ""))
                l_sql = l_sql & " AND 마켓종류=?"
                cmd.Parameters.AddWithValue("@마켓종류", If(Me.마켓종류, ""))
                l_sql = l_sql & " AND 마켓주문번호=?"
                cmd.Parameters.AddWithValue("@마켓주문번호", If(Me.마켓주문번호, ""))
                l_sql = l_sql & " AND 솔루션주문번호=?"
                cmd.Parameters.AddWithValue("@솔루션주문번호", If(Me.솔루션주문번호, ""))
            End If
            cmd.CommandText = l_sql
            dr = cmd.ExecuteReader
            ' Only the first row is read; any further matching rows are ignored.
            If dr.HasRows Then
                dr.Read()
                ' initData runs only after a row is found, so a failed match does not wipe the
                ' current values.
                Me.initData()
                Me.ID = cls공통.checknull(dr("ID"), "L")
                Me.상점명 = cls공통.checknull(dr("상점명"), "S")
                Me.거래구분 = cls공통.checknull(dr("거래구분"), "S")
                Me.마켓종류 = cls공통.checknull(dr("마켓종류"), "S")
                Me.마켓주문번호 = cls공통.checknull(dr("마켓주문번호"), "S")
                Me.솔루션주문번호 = cls공통.checknull(dr("솔루션주문번호"), "S")
                Dim l_date As String = cls공통.checknull(dr("주문일자"), "S")
                ' An empty or NULL date becomes "0001-01-01", which parses to DateTime.MinValue. A
                ' non-empty string that DateTime.Parse cannot read throws and goes to the Catch
                ' block.
                If (l_date = "") Then l_date = "0001-01-01"
                Me.주문일자 = DateTime.Parse(l_date)
                Me.상품총액 = cls공통.checknull(dr("상품총액"), "D")
                Me.추가할인금 = cls공통.checknull(dr("추가할인금"), "D")
                Me.사용적립금 = cls공통.checknull(dr("사용적립금"), "D")
                Me.배송비 = cls공통.checknull(dr("배송비"), "D")
                Me.결제금액 = cls공통.checknull(dr("결제금액"), "D")
                Me.주문자아이디 = cls공통.checknull(dr("주문자아이디"), "S")
                Me.주문자명 = cls공통.checknull(dr("주문자명"), "S")
                Me.주문자연락처 = cls공통.checknull(dr("주문자연락처"), "S")
                Me.수령자명 = cls공통.checknull(dr("수령자명"), "S")
                Me.수령자전화번호 = cls공통.checknull(dr("수령자전화번호"), "S")
                Me.수령자휴대폰 = cls공통.checknull(dr("수령자휴대폰"), "S")
                Me.수령자우편번호 = cls공통.checknull(dr("수령자우편번호"), "S")
                Me.수령자주소 = cls공통.checknull(dr("수령자주소"), "S")
                ' Payment method is trimmed, so padded fixed-width values compare as plain text.
                Me.결제방법 = Trim(cls공통.checknull(dr("결제방법"), "S"))
                Me.카드사 = cls공통.checknull(dr("카드사"), "S")
                Me.카드승인번호 = cls공통.checknull(dr("카드승인번호"), "S")
                Me.입금은행 = cls공통.checknull(dr("입금은행"), "S")
                Me.입금자명 = cls공통.checknull(dr("입금자명"), "S")
                l_date = cls공통.checknull(dr("입금예정일자"), "S")
                If (l_date = "") Then l_date = "0001-01-01"
                Me.입금예정일자 = DateTime.Parse(l_date)
                l_date = cls공통.checknull(dr("입금확인일"), "S")
                If (l_date = "") Then l_date = "0001-01-01"
                Me.입금확인일 = DateTime.Parse(l_date)
                Me.습득적립금 = cls공통.checknull(dr("습득적립금"), "D")
                l_date = cls공통.checknull(dr("완료일"), "S")
                If (l_date = "") Then l_date = "0001-01-01"
                Me.완료일 = DateTime.Parse(l_date)
                Me.송장번호 = cls공통.checknull(dr("송장번호"), "S")
                Me.기본결제금액 = cls공통.checknull(dr("기본결제금액"), "D")
                Me.카드금액1 = cls공통.checknull(dr("카드금액1"), "D")
                Me.카드사1 = cls공통.checknull(dr("카드사1"), "S")
                Me.카드승인번호1 = cls공통.checknull(dr("카드승인번호1"), "S")
                Me.카드금액2 = cls공통.checknull(dr("카드금액2"), "D")
                Me.카드사2 = cls공통.checknull(dr("카드사2"), "S")
                Me.카드승인번호2 = cls공통.checknull(dr("카드승인번호2"), "S")
                Me.카드금액3 = cls공통.checknull(dr("카드금액3"), "D")
                Me.카드사3 = cls공통.checknull(dr("카드사3"), "S")
                Me.카드승인번호3 = cls공통.checknull(dr("카드승인번호3"), "S")
                Me.은행금액1 = cls공통.checknull(dr("은행금액1"), "D")
                Me.입금은행1 = cls공통.checknull(dr("입금은행1"), "S")
                Me.은행금액2 = cls공통.checknull(dr("은행금액2"), "D")
                Me.입금은행2 = cls공통.checknull(dr("입금은행2"), "S")
                Me.은행금액3 = cls공통.checknull(dr("은행금액3"), "D")
                Me.입금은행3 = cls공통.checknull(dr("입금은행3"), "S")
                Me.현금금액 = cls공통.checknull(dr("현금금액"), "D")
                Me.외상금액 = cls공통.checknull(dr("외상금액"), "D")
                Me.기타금액 = cls공통.checknull(dr("기타금액"), "D")
                Me.메모사항 = cls공통.checknull(dr("메모사항"), "S")
                ' The approval and cancel flags are trimmed and upper-cased, so a stored " y" is
                ' read as "Y".
                Me.승인여부 = Trim(cls공통.checknull(dr("승인여부"), "S")).ToUpper
                Me.취소여부 = Trim(cls공통.checknull(dr("취소여부"), "S")).ToUpper '수정 2014-08-22
                l_date = cls공통.checknull(dr("승인일자"), "S")
                If (l_date = "") Then l_date = "0001-01-01"
                Me.승인일자 = DateTime.Parse(l_date)
                Me.승인번호 = cls공통.checknull(dr("승인번호"), "N")
                l_date = cls공통.checknull(dr("전표일자"), "S")
                If (l_date = "") Then l_date = "0001-01-01"
                Me.전표일자 = DateTime.Parse(l_date)
                Me.전표번호 = cls공통.checknull(dr("전표번호"), "N")
            End If
            ' The reader is closed before the method reports success. Resetting the command
            ' afterwards releases it for the next call.
            dr.Close()
            retBool = True
        Catch ex As Exception
            DatabaseManager.resetodbcCmd(cmd, dr)
            retBool = False
            ' The error is reported with this object's scrid so it can be traced to the calling
            ' screen.
            Common.disErrMsg(Me.scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' This runs after both paths, so on an exception resetodbcCmd is called twice, once in
        ' Catch and once here.
        DatabaseManager.resetodbcCmd(cmd, dr)
        Return retBool
    End Function

End Class 'cls종합쇼핑몰매출주문서
