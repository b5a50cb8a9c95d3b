' Reads one product master row into this class: getSQL builds a SELECT that filters on the
' instance's current 상품코드 or 상품명, and get필드값_가져오기 copies the reader's current row into the
' instance's fields. The only상품마스터 flag should match between the two calls. The wider query adds
' the stock and opening-balance aliases (상품현재고, 기초재고, AS기초재고 and the rest) that the reader then
' looks up by name, and without them GetOrdinal finds no such column. The narrow query omits those
' aliases, and the reader resets those fields instead of reading them. Column names come from the
' shared g_작업환경 configuration objects, and a column left blank there is skipped.
Imports System.Data.Odbc
Partial Public Class cls상품마스터


	''' <summary>
	''' Fills the instance from the reader's current row, so the caller must already have advanced
	''' it with Read. Configured columns go through cls공통.checknull with "S" for text, or with "D"
	''' followed by CDbl for numbers. An unconfigured column sets a fixed default instead: "" for
	''' text, 0 for numbers and Nothing for dates. That way no value from an earlier row survives in
	''' the field.
	''' </summary>
	Private Sub get필드값_가져오기(ByVal odbcRd As OdbcDataReader, ByVal only상품마스터 As Boolean)
		With g_작업환경.m_cls상품마스터_필드정보_가져오기

			' The category name is read under the fixed alias 상품분류명, the name getSQL gives that
			' column, and only when a category-code column is configured.
			If Not .상품분류코드 = "" Then
                상품분류코드 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품분류코드)), "S")
                상품분류명 = cls공통.checknull(odbcRd.Item("상품분류명"), "S")
            Else
                상품분류코드 = ""
                상품분류명 = ""
            End If

            If Not .상품코드 = "" Then
                상품코드 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품코드)), "S")
            Else
                상품코드 = ""
            End If


            If Not .상품제조사 = "" Then
                상품제조사 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품제조사)), "S")
            Else
                상품제조사 = ""
            End If

            If Not .상품모델명 = "" Then
                상품모델명 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품모델명)), "S")
            Else
                상품모델명 = ""
            End If


            If Not .상품명 = "" Then
                상품명 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품명)), "S")
            Else
                상품명 = ""
            End If

            If Not .상품규격 = "" Then
                상품규격 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품규격)), "S")
            Else
                상품규격 = ""
            End If

            If Not .상품단위 = "" Then
                상품단위 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품단위)), "S")
            Else
                상품단위 = ""
            End If

            If Not .상품설명 = "" Then
                상품설명 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품설명)), "S")
            Else
                상품설명 = ""
            End If

            If Not .상품검색키워드 = "" Then
                상품검색키워드 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품검색키워드)), "S")
            Else
                상품검색키워드 = ""
            End If

            매입가격세액포함여부 = "Y"
            ' Any value other than N or n leaves the flag at Y; for example "n" becomes "N", while
            ' "y" or "X" stays "Y".
            If cls공통.checknull(odbcRd.Item("매입가격세액포함"), "S").ToUpper = "N" Then
                매입가격세액포함여부 = "N"
            End If
			매입가격 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("매입가격")), "D"))


            If Not .상품도매출가격 = "" Then
                상품도매출가격 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품도매출가격)), "D"))
            Else
                상품도매출가격 = 0
            End If

            If Not .상품소매출가격 = "" Then
                상품소매출가격 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품소매출가격)), "D"))
            Else
                상품소매출가격 = 0
            End If

            If Not .상품참고링크 = "" Then
                상품참고링크 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품참고링크)), "S")
            Else
                상품참고링크 = ""
            End If

            If Not .상품제조사상품링크 = "" Then
                상품제조사상품링크 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품제조사상품링크)), "S")
            Else
                상품제조사상품링크 = ""
            End If

            If Not .상품제조사링크 = "" Then
                상품제조사링크 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품제조사링크)), "S")
            Else
                상품제조사링크 = ""
            End If

            If Not .상품매출계정코드 = "" Then
                상품매출계정코드 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품매출계정코드)), "S")
            Else
                상품매출계정코드 = ""
            End If

            If Not .상품카드부가율 = "" Then
                상품카드부가율 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품카드부가율)), "D"))
            Else
                상품카드부가율 = 0
            End If

            If Not .상품등록자 = "" Then
                상품등록자 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품등록자)), "S")
            Else
                상품등록자 = ""
            End If

            If Not .상품등록일자 = "" Then
                ' A blank date value clears the field, so no date from an earlier read remains.
                Dim s상품등록일자 As String = Trim(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품등록일자)), "S"))
                If Not s상품등록일자 = "" Then
                    ' Slashes become dashes before parsing, so a value written yyyy/MM/dd is
                    ' parsed as yyyy-MM-dd.
                    s상품등록일자 = s상품등록일자.Replace("/", "-")
                    ' If the whole text will not parse, as when extra text follows the date, only
                    ' its first ten characters are parsed. A failure there is not caught and
                    ' propagates to the caller.
                    Try
                        상품등록일자 = Date.Parse(s상품등록일자)
                    Catch ex As Exception
                        상품등록일자 = Date.Parse(Mid(s상품등록일자, 1, 10))
                    End Try
                Else
                    상품등록일자 = Nothing
                End If
            Else
                상품등록일자 = Nothing
            End If

            If Not .상품최종수정자 = "" Then
                상품최종수정자 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품최종수정자)), "S")
            Else
                상품최종수정자 = ""
            End If


            If Not .상품최종수정일자 = "" Then
                ' Same handling as the registration date: trim, blank clears the field, slashes
                ' become dashes, and the ten-character fallback applies.
                Dim s상품최종수정일자 As String = Trim(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품최종수정일자)), "S"))
                If Not s상품최종수정일자 = "" Then
                    s상품최종수정일자 = s상품최종수정일자.Replace("/", "-")
                    Try
                        상품최종수정일자 = Date.Parse(s상품최종수정일자)
                    Catch ex As Exception
                        상품최종수정일자 = Date.Parse(Mid(s상품최종수정일자, 1, 10))
                    End Try
                Else
                    상품최종수정일자 = Nothing
                End If
            Else
                상품최종수정일자 = Nothing
            End If


            ' Unlike the other text fields, an unconfigured discontinued flag defaults to "N"
            ' rather than an empty string.
            If Not .상품단종여부 = "" Then
                상품단종여부 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품단종여부)), "S")
            Else
                상품단종여부 = "N"
            End If

            If Not .상품단종자 = "" Then
                상품단종자 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품단종자)), "S")
            Else
                상품단종자 = ""
            End If

            ' An unconfigured column or a blank value clears whatever date the field already held.
            If Not .상품단종일자 = "" Then
                ' Parsed the same way as the registration date, including the ten-character
                ' fallback.
                Dim s상품단종일자 As String = Trim(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품단종일자)), "S"))
                If Not s상품단종일자 = "" Then
                    s상품단종일자 = s상품단종일자.Replace("/", "-")
                    Try
                        상품단종일자 = Date.Parse(s상품단종일자)
                    Catch ex As Exception
                        상품단종일자 = Date.Parse(Mid(s상품단종일자, 1, 10))
                    End Try
                Else
                    상품단종일자 = Nothing
                End If
            Else
                상품단종일자 = Nothing
            End If


            ' An unconfigured 폐기 flag likewise defaults to "N".
            If Not .상품폐기여부 = "" Then
                상품폐기여부 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품폐기여부)), "S")
            Else
                상품폐기여부 = "N"
            End If

            If Not .상품최대주문허용수량 = "" Then
                상품최대주문허용수량 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품최대주문허용수량)), "D"))
            Else
                상품최대주문허용수량 = 0
            End If

            '----현재고상세정보
			상품현재고.상품코드 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품코드)), "S")

            ' With the full query, the stock object and the opening balances are read from the
            ' aliases getSQL adds. With only상품마스터 True those aliases are absent from the result,
            ' so both are reset through initData and init기초재고 instead.
            If only상품마스터 = False Then

                상품현재고.상품현재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("상품현재고")), "D"))
                상품현재고.상품AS현재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("상품AS현재고")), "D"))
                상품현재고.상품데모현재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("상품데모현재고")), "D"))
                상품현재고.상품수탁현재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("상품수탁현재고")), "D"))

                기초매입가격 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("기초매입가격")), "D"))
                상품기초재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("기초재고")), "D"))
                ' These alias names must stay in step with the AS clauses getSQL writes for the 기1
                ' to 기6 joins; for example, AS기초재고 comes from 기2, the AS입고 rows.
                AS상품기초재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("AS기초재고")), "D"))
                데모상품기초재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("데모입고기초재고")), "D"))
                수탁상품기초재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("수탁입고기초재고")), "D"))
                데모상품출고기초수량 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("데모출고기초수량")), "D"))
                위탁상품출고기초수량 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("위탁출고기초수량")), "D"))
            Else
                상품현재고.initData()
                init기초재고()
            End If

		End With

	End Sub

	''' <summary>
	''' Builds the SELECT for one product as literal SQL text. It filters on the instance's current
	''' 상품명 when b상품명비교 is True, and on 상품코드 otherwise. Both query branches require DB분리여부_상품마스터 to
	''' be True, so with it False no SQL is built and Nothing is returned.
	''' </summary>
	Private Function getSQL(ByVal n창고번호 As Integer, ByVal only상품마스터 As Boolean, Optional ByVal b상품명비교 As Boolean = False) As String
		Dim functionReturnValue As String = Nothing
		Dim s상품코드, s상품명, s날짜수정문자 As String

		' With DB분리여부 set, the configured code and name columns are used in every join condition
		' and in the WHERE clause.
		If g_작업환경.DB분리여부_상품마스터 = True Then
			s상품코드 = g_작업환경.m_cls상품마스터_필드정보.상품코드
			s상품명 = g_작업환경.m_cls상품마스터_필드정보.상품명
		Else
			s상품코드 = "상품코드"
			s상품명 = "상품명"
		End If

		' Warehouse 0 is treated as warehouse 1, and that number goes into the stock join and all
		' six opening-balance joins.
		If n창고번호 = 0 Then n창고번호 = 1
		' DATE_QT is placed on both sides of each reference-date constant to form the literal
		' compared against 재고기준일자 and 거래일자.
		s날짜수정문자 = DatabaseManager.DATE_QT
        Dim s분류코드 As String

        If Not only상품마스터 Then
            If g_작업환경.DB분리여부_상품마스터 = True Then
                With g_작업환경.m_cls상품마스터_필드정보

                    ' 상품.* returns every master column under its own name, which is how
                    ' get필드값_가져오기 finds them through the configured names. All other columns are
                    ' aliased to the fixed names that method reads.
                    functionReturnValue = "select 상품.*, 재고.상품현재고,재고.상품AS현재고 , 재고.상품데모현재고, 재고.상품수탁현재고"
                    functionReturnValue &= ", 매가.매입가격, 매가.매입가격세액포함"

                    ' Opening balances come from ledger rows with 자료종류 '1' dated at the 기초재고
                    ' reference date. Each of 기1 to 기6 selects one slip type in the same warehouse
                    ' and supplies its quantity, and 기1 also supplies the unit price used as
                    ' 기초매입가격.
                    functionReturnValue &= ", 기1.수량 as 기초재고, 기1.단가 as 기초매입가격"
                    functionReturnValue &= ", 기2.수량 as AS기초재고"
                    functionReturnValue &= ", 기3.수량 AS 데모입고기초재고"
                    functionReturnValue &= ", 기4.수량 AS 수탁입고기초재고"
                    functionReturnValue &= ", 기5.수량 AS 데모출고기초수량"
                    functionReturnValue &= ", 기6.수량 AS 위탁출고기초수량"


                    '//상품분류명 가져옴
                    If Not .상품분류코드 = "" Then
                        With g_작업환경.m_cls상품분류_필드정보
                            ' The name column is selected only when both category columns are
                            ' configured; otherwise an empty literal still provides a 상품분류명
                            ' column. The alias is skipped when the configured name already is
                            ' 상품분류명.
                            If Not .분류코드 = "" And Not .분류명 = "" Then
                                functionReturnValue &= ", 분류." & .분류명
                                If Not .분류명 = "상품분류명" Then
                                    functionReturnValue &= " as 상품분류명"
                                End If
                            Else
                                functionReturnValue &= ", '' as 상품분류명"
                            End If
                        End With
                    End If
                    functionReturnValue &= " from " & cls상품마스터.TBLNAME_상품마스터 & " as 상품"

                    ' The LEFT JOIN keeps the product even without a stock row. 재고구분 '4' and the
                    ' 현재고 reference date pick the current-stock record for the chosen warehouse.
                    functionReturnValue &= " LEFT JOIN " & cls상품현재고.TBLNAME_상품현재고 & " AS 재고 ON 상품." & s상품코드 & "=재고.상품코드"
                    functionReturnValue &= "    AND 재고.재고구분='4'"
                    functionReturnValue &= "    AND 재고.재고기준일자=" & s날짜수정문자 &
                                DatabaseManager.cls기준일자종류.현재고 & s날짜수정문자

                    functionReturnValue &= "    AND 재고.창고번호=" & n창고번호 & ""

                    functionReturnValue &= " LEFT JOIN " & cls매입매출장.TBLNAME_매입매출장 & " 기1 ON 상품." & s상품코드 & "=기1.상품코드"
                    functionReturnValue &= "           AND 기1.자료종류='1'"
                    functionReturnValue &= "           AND 기1.거래일자=" & s날짜수정문자 & DatabaseManager.cls기준일자종류.기초재고 & s날짜수정문자
                    functionReturnValue &= "           AND 기1.전표종류='" & cls전표종류.매입 & "'"
                    functionReturnValue &= "           AND 기1.창고번호=" & n창고번호 & ""

                    functionReturnValue &= " LEFT JOIN " & cls매입매출장.TBLNAME_매입매출장 & " 기2 ON 상품." & s상품코드 & "=기2.상품코드"
                    functionReturnValue &= "           AND 기2.자료종류='1'"
                    functionReturnValue &= "           AND 기2.거래일자=" & s날짜수정문자 & DatabaseManager.cls기준일자종류.기초재고 & s날짜수정문자
                    functionReturnValue &= "           AND 기2.전표종류='" & cls전표종류.AS입고 & "'"
                    functionReturnValue &= "           AND 기2.창고번호=" & n창고번호 & ""

                    functionReturnValue &= " LEFT JOIN " & cls매입매출장.TBLNAME_매입매출장 & " 기3 ON 상품." & s상품코드 & "=기3.상품코드"
                    functionReturnValue &= "           AND 기3.자료종류='1'"
                    functionReturnValue &= "           AND 기3.거래일자=" & s날짜수정문자 & DatabaseManager.cls기준일자종류.기초재고 & s날짜수정문자
                    functionReturnValue &= "           AND 기3.전표종류='" & cls전표종류.데모수탁 & "'"
                    functionReturnValue &= "           AND 기3.창고번호=" & n창고번호 & ""


                    functionReturnValue &= " LEFT JOIN " & cls매입매출장.TBLNAME_매입매출장 & " 기4 ON 상품." & s상품코드 & "=기4.상품코드"
                    functionReturnValue &= "           AND 기4.자료종류='1'"
                    functionReturnValue &= "           AND 기4.거래일자=" & s날짜수정문자 & DatabaseManager.cls기준일자종류.기초재고 & s날짜수정문자
                    functionReturnValue &= "           AND 기4.전표종류='" & cls전표종류.판매수탁 & "'"
                    functionReturnValue &= "           AND 기4.창고번호=" & n창고번호 & ""

                    functionReturnValue &= " LEFT JOIN " & cls매입매출장.TBLNAME_매입매출장 & " 기5 ON 상품." & s상품코드 & "=기5.상품코드"
                    functionReturnValue &= "           AND 기5.자료종류='1'"
                    functionReturnValue &= "           AND 기5.거래일자=" & s날짜수정문자 & DatabaseManager.cls기준일자종류.기초재고 & s날짜수정문자
                    functionReturnValue &= "           AND 기5.전표종류='" & cls전표종류.데모위탁 & "'"
                    functionReturnValue &= "           AND 기5.창고번호=" & n창고번호 & ""

                    functionReturnValue &= " LEFT JOIN " & cls매입매출장.TBLNAME_매입매출장 & " 기6 ON 상품." & s상품코드 & "=기6.상품코드"
                    functionReturnValue &= "           AND 기6.자료종류='1'"
                    functionReturnValue &= "           AND 기6.거래일자=" & s날짜수정문자 & DatabaseManager.cls기준일자종류.기초재고 & s날짜수정문자
                    functionReturnValue &= "           AND 기6.전표종류='" & cls전표종류.판매위탁 & "'"
                    functionReturnValue &= "           AND 기6.창고번호=" & n창고번호 & ""

                    ' Only purchase-price rows with 폐기여부 'N' are joined. If a product has more
                    ' than one such row, the product appears once per match.
                    functionReturnValue &= " left join " & cls상품매입가격.TBLNAME_상품매입가격 & " 매가 ON 상품." & s상품코드 & "=매가.상품코드"
                    functionReturnValue &= "           and 매가.폐기여부='N'"

                    ' The category table is joined only when both the master's category column and
                    ' the category table's code column are configured. Those are the cases in
                    ' which the select list may name a 분류 column.
                    If Not .상품분류코드 = "" Then
                        s분류코드 = .상품분류코드
                        With g_작업환경.m_cls상품분류_필드정보
                            If Not .분류코드 = "" Then
                                functionReturnValue &= " left join " & cls상품분류.TBLNAME_상품분류 & " 분류 ON " &
                                 "상품." & s분류코드 & "=분류." & .분류코드
                            End If
                        End With
                    End If

                    ' The filter value is embedded as a quoted literal with each single quote
                    ' doubled, so A'B is written as 'A''B'.
                    If b상품명비교 Then
                        functionReturnValue &= " where 상품." & s상품명 & "='" & Replace(상품명, "'", "''") & "'"
                    Else
                        functionReturnValue &= " where 상품." & s상품코드 & "='" & Replace(상품코드, "'", "''") & "'"
                    End If


                End With
            End If
        ElseIf g_작업환경.DB분리여부_상품마스터 = True Then
            With g_작업환경.m_cls상품마스터_필드정보

                ' The master-only query keeps the purchase price and category name but drops the
                ' stock and opening-balance joins. This matches the reads get필드값_가져오기 skips when
                ' only상품마스터 is True.
                functionReturnValue = "select 상품.*"

                functionReturnValue &= ", 매가.매입가격, 매가.매입가격세액포함"

                '//상품분류명 가져옴
                If Not .상품분류코드 = "" Then
                    With g_작업환경.m_cls상품분류_필드정보
                        ' Same category-name selection as in the full query: both columns
                        ' configured selects the name, otherwise an empty literal is used.
                        If Not .분류코드 = "" And Not .분류명 = "" Then
                            functionReturnValue &= ", 분류." & .분류명
                            If Not .분류명 = "상품분류명" Then
                                functionReturnValue &= " as 상품분류명"
                            End If
                        Else
                            functionReturnValue &= ", '' as 상품분류명"
                        End If
                    End With
                End If
                functionReturnValue &= " from " & cls상품마스터.TBLNAME_상품마스터 & " as 상품"

                ' The same non-discarded purchase-price join as in the full query, so a product
                ' with several such rows is still repeated.
                functionReturnValue &= " left join " & cls상품매입가격.TBLNAME_상품매입가격 & " 매가 on 상품." & s상품코드 & "=매가.상품코드 and 매가.폐기여부='N'"


                If Not .상품분류코드 = "" Then
                    s분류코드 = .상품분류코드
                    With g_작업환경.m_cls상품분류_필드정보
                        If Not .분류코드 = "" Then
                            functionReturnValue &= " left join " & cls상품분류.TBLNAME_상품분류 & " 분류 ON " &
                             "상품." & s분류코드 & "=분류." & .분류코드
                        End If
                    End With
                End If

                ' The filter uses the same quote doubling as the full query, on 상품명 or 상품코드
                ' according to b상품명비교.
                If b상품명비교 Then
                    functionReturnValue &= " where 상품." & s상품명 & "='" & Replace(상품명, "'", "''") & "'"
                Else
                    functionReturnValue &= " where 상품." & s상품코드 & "='" & Replace(상품코드, "'", "''") & "'"
                End If

            End With
        End If
        ' Assigning to the function name returns the text, which is still Nothing when neither
        ' branch ran.
        getSQL = functionReturnValue
    End Function

End Class
