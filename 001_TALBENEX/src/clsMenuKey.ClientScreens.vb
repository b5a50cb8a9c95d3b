Partial Public Class clsMenuKey
    ''' <summary>
    ''' 보고서 화면의 도구모음에서 거래처 관련 화면 번호(key)를 고르면 그 화면을 연다. 화면마다 고른 거래처
    ''' (str거래처코드, 없으면 "")와 조회 기간을 그 화면이 받는 만큼 넘긴다. key가 거래처 관련 화면이 아니면 False.
    ''' </summary>
    Public Shared Function open거래처관련화면(ByVal key As String, ByVal scrid As String, ByVal str거래처코드 As String, _
                                              ByVal dt시작일자 As Date, ByVal dt종료일자 As Date) As Boolean
        ' The partner object is built with the caller's scrid, and only its code, name and trade
        ' name are used below to fill the form fields.
        Dim 거래처 As New cls거래처마스터(scrid)
        ' The caller ID comes from cls공통.getScrId, and every case below passes it to its form as
        ' m_strCallerID.
        Dim strCallerID As String = cls공통.getScrId(scrid)

        거래처.거래처코드 = Trim(str거래처코드)
        ' A code is kept only if read레코드 finds it, so forms never get a code that is missing from
        ' the master. For example, " A01 " is trimmed to "A01", and if no record is found it
        ' becomes "".
        If 거래처.거래처코드 <> "" AndAlso 거래처.read레코드() = False Then 거래처.거래처코드 = ""
        ' Whenever the code ends up empty, the name and trade name are blanked too, so the forms
        ' get three matching empty strings.
        If 거래처.거래처코드 = "" Then 거래처.거래처명 = "" : 거래처.상호 = ""

        Select Case key
            Case 거래처정보관리
                ' These screens get only the caller ID, so they open with no partner or period
                ' chosen.
                Dim frm As New ClientMasterForm With {.m_strCallerID = strCallerID}
                frm.Show()
            Case 거래처외상잔액
                Dim frm As New BalanceReceivableForm With {.m_strCallerID = strCallerID}
                frm.Show()
            Case 거래처원장
                ' The ledger form gets the partner's code, name and trade name together.
                Dim frm As New ClientLedgerForm(False) With {.m_strCallerID = strCallerID, .m_str거래처코드 = 거래처.거래처코드, _
                                                            .m_str거래처명 = 거래처.거래처명, .m_str거래처상호 = 거래처.상호}
                frm.Show()
            Case 계정별원장
                ' The account ledger starts with no account chosen and with the given period.
                Dim frm As New DialogForm3070 With {.m_strCallerID = strCallerID, .m_str계정과목 = "", .m_dt시작일자 = dt시작일자, .m_dt종료일자 = dt종료일자}
                ' The partner is passed as one "name=code" string, for example "가나=A01". With no
                ' resolved partner, the field is left as the form sets it.
                If 거래처.거래처코드 <> "" Then frm.m_str거래처 = 거래처.거래처명 & "=" & 거래처.거래처코드
                frm.Show()
            Case 세금계산서발행내역
                Dim frm As New ElectronicDocumentForm With {.m_strCallerID = strCallerID}
                frm.Show()
            Case 영업사원별거래처외상잔액
                Dim frm As New DialogForm5330 With {.m_strCallerID = strCallerID}
                frm.Show()
            Case 거래처별매입매출집계표
                Dim frm As New DialogForm5600 With {.m_strCallerID = strCallerID, .m_dt시작일자 = dt시작일자, .m_dt종료일자 = dt종료일자}
                frm.Show()
            Case 거래처별매출손익집계표
                Dim frm As New DialogForm5602 With {.m_strCallerID = strCallerID, .m_dt시작일자 = dt시작일자, .m_dt종료일자 = dt종료일자}
                frm.Show()
            Case 거래처별매입매출내역
                Dim frm As New CustomerRecentTradesForm With {.m_strCallerID = strCallerID, .m_str거래처코드 = 거래처.거래처코드, _
                                                              .m_str거래처명 = 거래처.거래처명, .m_dt시작일자 = dt시작일자, .m_dt종료일자 = dt종료일자}
                frm.Show()
            Case 영업사원별매입매출집계표
                Dim frm As New DialogForm5620 With {.m_strCallerID = strCallerID, .m_dt시작일자 = dt시작일자, .m_dt종료일자 = dt종료일자}
                frm.Show()
            Case 영업사원별매출손익집계표
                Dim frm As New DialogForm5630 With {.m_strCallerID = strCallerID, .m_dt시작일자 = dt시작일자, .m_dt종료일자 = dt종료일자}
                frm.Show()
            Case 거래처별상품별집계표
                Dim frm As New DialogForm5700 With {.m_strCallerID = strCallerID, .m_str거래처코드 = 거래처.거래처코드, _
                                                    .m_str거래처명 = 거래처.거래처명, .m_dt시작일자 = dt시작일자, .m_dt종료일자 = dt종료일자}
                frm.Show()
            Case 거래처별상품별거래내역
                ' The product code is passed empty, so this screen opens with no product chosen.
                Dim frm As New DialogForm5710 With {.m_strCallerID = strCallerID, .m_str거래처코드 = 거래처.거래처코드, .m_str거래처명 = 거래처.거래처명, _
                                                    .m_str상품코드 = "", .m_dt시작일자 = dt시작일자, .m_dt종료일자 = dt종료일자}
                frm.Show()
            Case 거래처별위수탁상품집계표
                Dim frm As New DialogForm5720 With {.m_strCallerID = strCallerID, .m_str거래처코드 = 거래처.거래처코드, _
                                                    .m_str거래처명 = 거래처.거래처명, .m_dt시작일자 = dt시작일자, .m_dt종료일자 = dt종료일자}
                frm.Show()
            Case 거래처별상품별AS집계표
                Dim frm As New ProductAsSummaryForm2 With {.m_strCallerID = strCallerID, .m_str거래처코드 = 거래처.거래처코드, _
                                                           .m_dt시작일자 = dt시작일자, .m_dt종료일자 = dt종료일자}
                frm.Show()
            ' An unknown key opens no form, but the partner lookup above has already run.
            Case Else
                Return False
        End Select
        ' Show is modeless, so True is returned as soon as the form opens, without waiting for it
        ' to close.
        Return True
    End Function
End Class
