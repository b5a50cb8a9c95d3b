' Copies one product-master row from an ODBC reader into this object's public fields, but only
' when the work environment marks the product master as a separate database; otherwise the fields
' keep the values they already had. Each column name comes from the field map
' g_작업환경.m_cls상품마스터_필드정보, and an empty mapping gives the field a fixed default instead of a read.
' A few columns are read under fixed names. The stock and opening-quantity columns are read only
' when the caller asks for more than the master data. The caller must have the reader positioned
' on a row before calling.
Option Explicit On

Imports System.Data.Odbc


Partial Public Class cls상품마스터
    ''' <summary>
    ''' Text fields filled by get필드값; when their column is unmapped they become an empty string.
    ''' </summary>
    Public 상품분류코드, 상품분류명, 상품코드, 상품제조사, 상품모델명, 상품명, 상품규격, 상품단위, 상품설명, 상품검색키워드 As String
    ''' <summary>
    ''' get필드값 sets this to "N" only when the source text, upper-cased, is "N", and to "Y" in every
    ''' other case.
    ''' </summary>
    Public 매입가격세액포함여부 As String
    Public 매입가격, 상품도매출가격, 상품소매출가격 As Double
    ''' <summary>
    ''' Opening price and opening quantities; get필드값 reads them only when only상품마스터 is False and
    ''' otherwise calls init기초재고 instead.
    ''' </summary>
    Public 기초매입가격, 상품기초재고, AS상품기초재고, 데모상품기초재고, 수탁상품기초재고, 데모상품출고기초수량, 위탁상품출고기초수량 As Double
    Public 상품참고링크, 상품제조사상품링크, 상품제조사링크 As String
    Public 상품매출계정코드 As String
    Public 상품카드부가율 As Double
    Public 상품등록자 As String
    Public 상품등록일자 As Date
    Public 상품최종수정자 As String
    Public 상품최종수정일자 As Date
    Public 상품단종여부, 상품단종자 As String
    Public 상품단종일자 As Date
    Public 상품폐기여부 As String
    Public 상품최대주문허용수량 As Double

    ''' <summary>
    ''' Inside get필드값 the parameter of the same name shadows this field, so the sub reads from the
    ''' reader passed in, not from this one.
    ''' </summary>
    Public odbcRd As OdbcDataReader
    ''' <summary>
    ''' With only상품마스터 True, only master columns are read. With False, the current-stock and opening
    ''' columns are read too, so they must be present in the result set.
    ''' </summary>
    Private Sub get필드값(ByVal odbcRd As OdbcDataReader, ByVal only상품마스터 As Boolean)
        ' With this flag off nothing is assigned, so every field keeps whatever value it had from
        ' an earlier call.
        If g_작업환경.DB분리여부_상품마스터 Then
            Dim ls As String
            ' Each property of the field map holds the reader column name for one field; an empty
            ' name means the source has no such column.
            With g_작업환경.m_cls상품마스터_필드정보

                ' 상품분류명 is read under its fixed column name, and only when the code column is
                ' mapped; an unmapped code clears both.
                If .상품분류코드 <> "" Then
                    상품분류코드 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품분류코드)), "S")
                    상품분류명 = cls공통.checknull(odbcRd.Item("상품분류명"), "S")
                Else
                    상품분류코드 = ""
                    상품분류명 = ""
                End If

                If .상품코드 <> "" Then
                    상품코드 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품코드)), "S")
                Else
                    상품코드 = ""
                End If

                If .상품제조사 <> "" Then
                    상품제조사 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품제조사)), "S")
                Else
                    상품제조사 = ""
                End If

                If .상품모델명 <> "" Then
                    상품모델명 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품모델명)), "S")
                Else
                    상품모델명 = ""
                End If


                If .상품명 <> "" Then
                    상품명 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품명)), "S")
                Else
                    상품명 = ""
                End If


                If .상품규격 <> "" Then
                    상품규격 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품규격)), "S")
                Else
                    상품규격 = ""
                End If


                If .상품단위 <> "" Then
                    상품단위 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품단위)), "S")
                Else
                    상품단위 = ""
                End If


                If .상품설명 <> "" Then
                    상품설명 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품설명)), "S")
                Else
                    상품설명 = ""
                End If

                If .상품검색키워드 <> "" Then
                    상품검색키워드 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품검색키워드)), "S")
                Else
                    상품검색키워드 = ""
                End If


                매입가격세액포함여부 = "Y"
                ' Example: a stored "n" upper-cases to "N" and sets the flag to "N", while "y", a
                ' blank or any other text keeps the default "Y".
                If cls공통.checknull(odbcRd.Item("매입가격세액포함"), "S").ToUpper = "N" Then 매입가격세액포함여부 = "N"


                매입가격 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("매입가격")), "D"))


                ' 매입가격 just above is always read under its fixed name without a map check, while
                ' these sale prices depend on the map and fall back to 0.
                If .상품도매출가격 <> "" Then
                    상품도매출가격 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품도매출가격)), "D"))
                Else
                    상품도매출가격 = 0
                End If


                If .상품소매출가격 <> "" Then
                    상품소매출가격 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품소매출가격)), "D"))
                Else
                    상품소매출가격 = 0
                End If


                If .상품참고링크 <> "" Then
                    상품참고링크 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품참고링크)), "S")
                Else
                    상품참고링크 = ""
                End If


                If .상품제조사상품링크 <> "" Then
                    상품제조사상품링크 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품제조사상품링크)), "S")
                Else
                    상품제조사상품링크 = ""
                End If


                If .상품제조사링크 <> "" Then
                    상품제조사링크 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품제조사링크)), "S")
                Else
                    상품제조사링크 = ""
                End If


                If .상품매출계정코드 <> "" Then
                    상품매출계정코드 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품매출계정코드)), "S")
                Else
                    상품매출계정코드 = ""
                End If


                ' The rate is read as a number; an unmapped column gives 0.
                If .상품카드부가율 <> "" Then
                    상품카드부가율 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품카드부가율)), "D"))
                Else
                    상품카드부가율 = 0
                End If

                If .상품등록자 <> "" Then
                    상품등록자 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품등록자)), "S")
                Else
                    상품등록자 = ""
                End If

                If .상품등록일자 <> "" Then
                    ' Slashes become dashes before parsing. If the full text fails, the first 10
                    ' characters are parsed as a date alone, dropping a trailing time. A failure
                    ' there too is thrown. A blank value clears the date.
                    ls = Trim(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품등록일자)), "S"))
                    ' A blank or whitespace-only value, after Trim, gives Date.MinValue, the same
                    ' as an unmapped column.
                    If ls <> "" Then
                        ls = ls.Replace("/", "-")
                        Try
                            상품등록일자 = Date.Parse(ls)
                        Catch ex As Exception
                            상품등록일자 = Date.Parse(Mid(ls, 1, 10))
                        End Try
                    Else
                        상품등록일자 = Date.MinValue
                    End If
                Else
                    상품등록일자 = Date.MinValue
                End If

                If .상품최종수정자 <> "" Then
                    상품최종수정자 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품최종수정자)), "S")
                Else
                    상품최종수정자 = ""
                End If

                ' Parsed the same way as 상품등록일자. For example, ten date characters followed by text
                ' Date.Parse rejects fall back to the first ten characters. A value shorter than
                ' ten characters is parsed again unchanged, and the exception escapes.
                If .상품최종수정일자 <> "" Then
                    ls = Trim(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품최종수정일자)), "S"))
                    If ls <> "" Then
                        ls = ls.Replace("/", "-")
                        Try
                            상품최종수정일자 = Date.Parse(ls)
                        Catch ex As Exception
                            상품최종수정일자 = Date.Parse(Mid(ls, 1, 10))
                        End Try
                    Else
                        상품최종수정일자 = Date.MinValue
                    End If
                Else
                    상품최종수정일자 = Date.MinValue
                End If

                ' Unmapped discontinued and disposed flags default to "N", unlike the other text
                ' fields, which default to an empty string.
                If .상품단종여부 <> "" Then
                    상품단종여부 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품단종여부)), "S")
                Else
                    상품단종여부 = "N"
                End If

                If .상품단종자 <> "" Then
                    상품단종자 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품단종자)), "S")
                Else
                    상품단종자 = ""
                End If

                ' An unmapped 단종일자 is reset to Date.MinValue.
                If .상품단종일자 <> "" Then
                    ls = Trim(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품단종일자)), "S"))
                    If ls <> "" Then
                        ls = ls.Replace("/", "-")
                        Try
                            상품단종일자 = Date.Parse(ls)
                        Catch ex As Exception
                            상품단종일자 = Date.Parse(Mid(ls, 1, 10))
                        End Try
                    Else
                        상품단종일자 = Date.MinValue
                    End If
                Else
                    상품단종일자 = Date.MinValue
                End If

                If .상품폐기여부 <> "" Then
                    상품폐기여부 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품폐기여부)), "S")
                Else
                    상품폐기여부 = "N"
                End If

                ' Zero is the fallback when the column is unmapped.
                If .상품최대주문허용수량 <> "" Then
                    상품최대주문허용수량 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품최대주문허용수량)), "D"))
                Else
                    상품최대주문허용수량 = 0
                End If

                상품현재고.상품코드 = 상품코드
                ' The stock object receives the product code in both branches, before either
                ' loading figures or calling initData.
                If only상품마스터 = False Then

                    상품현재고.상품현재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("상품현재고")), "D"))
                    상품현재고.상품AS현재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("상품AS현재고")), "D"))
                    상품현재고.상품데모현재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("상품데모현재고")), "D"))
                    상품현재고.상품수탁현재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("상품수탁현재고")), "D"))

                    기초매입가격 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("기초매입가격")), "D"))
                    상품기초재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("기초재고")), "D"))
                    ' These column names differ from the field names; for example, 기초재고 feeds
                    ' 상품기초재고. The source query must expose them under these exact names, because
                    ' GetOrdinal throws when one is missing from the result.
                    AS상품기초재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("AS기초재고")), "D"))
                    데모상품기초재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("데모입고기초재고")), "D"))
                    수탁상품기초재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("수탁입고기초재고")), "D"))
                    데모상품출고기초수량 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("데모출고기초수량")), "D"))
                    위탁상품출고기초수량 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("위탁출고기초수량")), "D"))

                Else
                    상품현재고.initData()
                    ' In a master-only read, these two calls run in place of reading the stock and
                    ' opening columns from the reader.
                    init기초재고()
                End If

            End With
        End If

    End Sub

End Class
