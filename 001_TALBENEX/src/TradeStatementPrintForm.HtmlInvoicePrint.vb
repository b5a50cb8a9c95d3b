' Builds an HTML trade statement for the current slip and handles the print events that set up and
' draw test pages. getHTMLInvoice reads the slip header from m_cls거래명세서, the supplier details from
' G_작업환경.회사정보 and the line items from spread거래명세서. It concatenates one fixed-layout table and
' returns it as a string. pd1_BeginPrint resets the print counters, margins, paper kind and fonts,
' and getHTMLInvoice later reads the paper kind it sets to decide item numbering. pd2_PrintPage
' draws alignment grids or numbered test lines, and the test mode carries m_nRow, m_nRows and
' m_nPage from one page call to the next.
Imports FarPoint.Win.Spread
Imports System.Drawing.Printing

Partial Public Class TradeStatementPrintForm
    Inherits System.Windows.Forms.Form

#Region "인쇄 관련 변수 및 상수 선언"


#End Region

#Region "인쇄 관련"
    ''' <summary>
    ''' Returns the whole statement as one HTML string. It builds a title, a header table, item rows
    ''' padded to eight rows, a remarks and totals row, a balance row and optional footer blocks.
    ''' Markup is built with single quotes and converted to double quotes only at the very end.
    ''' </summary>
    Function getHTMLInvoice() As String
        ' The "u" pattern gives the current local time in sortable form with a trailing Z, and the
        ' Z is stripped because the value is not converted to UTC.
        Dim s배포일자 As String = System.DateTime.Now.ToString("u").Replace("Z", "")
        '거래명세서의 제목 
        Dim smsg제목 As String = ""

        '거래명세서를 나타내는 제목 문자열 
        Dim tstr As String = ""
        Dim htmlStr As String = ""
        Dim str공백 As String
        Dim str전표종류 As String


        str전표종류 = ""
        str공백 = ""
        tstr = ""

        Dim utf8 As New System.Text.UTF8Encoding()
        ' Folds the slip type into two directions. Purchase, demo consignment, sales consignment,
        ' AS receipt and site receipt all take the purchase path, and every other type takes the
        ' sales path. Only the title suffix and the sign of the unpaid amount depend on this
        ' choice.
        Select Case m_cls거래명세서.전표종류
            Case cls전표종류.매입, cls전표종류.데모수탁, cls전표종류.판매수탁, cls전표종류.AS입고, cls전표종류.사업장입고
                '매입/데모수탁/판매수탁 으로 인한 거래명세서 출력 

                str전표종류 = cls전표종류.매입

            Case Else


                str전표종류 = cls전표종류.매출


        End Select

        With m_cls거래명세서
            If str전표종류 = cls전표종류.매입 Then

                ' A negative total marks a return. For example, a purchase-direction slip with
                ' 합계금액 of -5000 gets the title "(<type name> 환출)", while a sales-direction slip
                ' gets "환입". Zero counts as a normal slip.
                If .합계금액 >= 0 Then
                    smsg제목 = "(" & cls전표.get전표종류명(.전표종류) & ")"
                Else
                    smsg제목 = "(" & cls전표.get전표종류명(.전표종류) & " 환출)"
                End If
            Else

                If .합계금액 >= 0 Then
                    smsg제목 = "(" & cls전표.get전표종류명(.전표종류) & ")"
                Else

                    smsg제목 = "(" & cls전표.get전표종류명(.전표종류) & " 환입)"
                End If
            End If
        End With

        tstr = smsg제목

        ' First line above the table: product name and version, trade date, slip number in
        ' parentheses, then the same title suffix.
        Dim strVersion As String = Application.ProductName + " " + Application.ProductVersion + ", " + m_cls거래명세서.거래일자 + "(" + m_cls거래명세서.전표번호 + ")" + tstr
        htmlStr += "<div>" & strVersion & "</div>"

        ' Fixed table layout makes the browser take the column widths from the first row. Every
        ' later row must span exactly these 21 columns, or the cells shift.
        htmlStr += "<table width='1136' height='533' border='1' cellpadding=0 cellspacing=0 style='border-collapse:collapse;table-layout:fixed;'>"
        '---- 제목
        htmlStr += "<tr height=0>"
        htmlStr += "<td width=35 style='border:none'></td>"
        htmlStr += "<td width=50 style='border:none'></td>"
        htmlStr += "<td width=50 style='border:none'></td>"
        htmlStr += "<td width=200 style='border:none'></td>"
        htmlStr += "<td width=40 style='border:none'></td>"
        htmlStr += "<td width=75 style='border:none'></td>"
        htmlStr += "<td width=25 style='border:none'></td>"
        htmlStr += "<td width=30 style='border:none'></td>"
        htmlStr += "<td width=14 style='border:none'></td>"
        htmlStr += "<td width=15 style='border:none'></td>"
        htmlStr += "<td width=15 style='border:none'></td>"
        htmlStr += "<td width=20 style='border:none'></td>"
        htmlStr += "<td width=60 style='border:none'></td>"
        htmlStr += "<td width=33 style='border:none'></td>"
        htmlStr += "<td width=70 style='border:none'></td>"
        htmlStr += "<td width=90 style='border:none'></td>"
        htmlStr += "<td width=10 style='border:none'></td>"
        htmlStr += "<td width=40 style='border:none'></td>"
        htmlStr += "<td width=20 style='border:none'></td>"
        htmlStr += "<td width=40 style='border:none'></td>"
        htmlStr += "<td width=100 style='border:none'></td>"
        htmlStr += "</tr>"
        htmlStr += "  <tr>"
        ' Title cell spans 18 columns and two rows. With the 2 + 1 cells for issue time and serial
        ' number beside it, each row totals 21.
        htmlStr += "    <td colspan='18' rowspan='2' style='text-align:center;'>" & smsg제목 & "<span style='font-size:16px;'>거래명세서</span>  (공급받는자용)</td>"
        htmlStr += "    <td height='20' colspan='2'>발행일시</td>"
        htmlStr += "    <td>" & s배포일자 & "</td>"

        htmlStr += "  </tr>"
        htmlStr += "  <tr>"
        htmlStr += "    <td height='21' colspan='2'>일련번호</td>"
        ' The serial number cell is written empty.
        htmlStr += "    <td width='125'></td>"
        htmlStr += "  </tr>"
        '    ---- 인적사항
        htmlStr += "  <tr>"
        ' Supplier side, spanning the next four rows, filled from the company settings. The
        ' receiver side further right comes from the slip.
        htmlStr += "    <td width='23px' rowspan='4'><div style='margin-left:10px;'>공<br /><br />급<br /><br />자</div></td>"
        htmlStr += "    <td height='81px' colspan='2' style='text-align:center'>등록번호</td>"
        htmlStr += "    <td width='150px' colspan='4'>" & G_작업환경.회사정보.사업자번호 & "</td>"
        htmlStr += "    <td width='50px' colspan='2' rowspan='2'></td>"
        htmlStr += "    <td width='23px' colspan='3' rowspan='4'><div style='margin-left:10px;'>공<br />급<br />받<br />는<br />자</div></td>"
        htmlStr += "    <td width='81px' colspan='2' style='text-align:center'>등록번호</td>"
        htmlStr += "    <td width='180px' colspan='7'>" & m_cls거래명세서.사업자번호 & "</td>"
        htmlStr += "  </tr>"
        htmlStr += "  <tr>"
        htmlStr += "    <td height='30' colspan='2' style='text-align:center'>상호</td>"
        htmlStr += "    <td width='111px'>" & G_작업환경.회사정보.상호 & "</td>"
        htmlStr += "    <td  style='text-align:center'>성명</td>"

        htmlStr += "    <td colspan='2'>" & G_작업환경.회사정보.대표자 & "</td>"
        htmlStr += "    <td colspan='2' style='text-align:center'>상호</td>"
        htmlStr += "    <td colspan='5'>" & m_cls거래명세서.상호 & "</td>"
        htmlStr += "    <td  style='text-align:center'>성명</td>"
        htmlStr += "    <td>" & m_cls거래명세서.대표자 & "</td>"
        htmlStr += "  </tr>"
        htmlStr += "  <tr>"
        htmlStr += "    <td height='30' colspan='2' style='text-align:center'>사업장주소</td>"
        htmlStr += "    <td colspan='6'>" & G_작업환경.회사정보.주소 & "</td>"

        htmlStr += "    <td colspan='2' style='text-align:center'>사업장주소</td>"
        htmlStr += "    <td colspan='7'>" & m_cls거래명세서.주소 & "</td>"
        htmlStr += "  </tr>"
        htmlStr += "  <tr>"
        htmlStr += "    <td height='33' colspan='2' style='text-align:center'>업태</td>"
        htmlStr += "    <td>" & G_작업환경.회사정보.업태 & "</td>"
        htmlStr += "    <td style='text-align:center'>종목</td>"
        htmlStr += "    <td colspan='4'>" & G_작업환경.회사정보.업종 & "</td>"
        htmlStr += "    <td colspan='2' style='text-align:center'>업태</td>"
        htmlStr += "    <td colspan='3'>" & m_cls거래명세서.업태 & "</td>"
        htmlStr += "    <td style='text-align:center'>종목</td>"
        htmlStr += "    <td colspan='3'>" & m_cls거래명세서.종목 & "</td>"
        htmlStr += "  </tr>"

        ' Column header row for the items: 2+4+4+3+2+1+4+1 = 21 columns. Each item row and each
        ' blank row below uses the same spans.
        htmlStr += "  <tr>"
        htmlStr += "    <td height='33' colspan='2' style='text-align:center'>날짜</td>"
        htmlStr += "    <td colspan='4' style='text-align:center'>품목/규격</td>"
        htmlStr += "    <td  colspan='4' style='text-align:center'>단위</td>"
        htmlStr += "    <td  colspan='3' style='text-align:center'>수량</td>"
        htmlStr += "    <td  colspan='2' style='text-align:center'>단가</td>"

        htmlStr += "    <td  style='text-align:center'>공급가액</td>"
        htmlStr += "    <td  colspan='4' style='text-align:center'>세 액</td>"
        htmlStr += "    <td  style='text-align:center'>금  액</td>"
        htmlStr += "  </tr>"

        '---- 상품 내역
        Dim i As Integer = 0
        Dim tstr2 As String = ""

        Dim tqty, tprice, ttf2, tf2, ttot As Double
        Dim tsum수량, tsum공급가액, tsum세액, tsum금액 As Double
        tsum수량 = 0
        tsum공급가액 = 0
        tsum세액 = 0
        tsum금액 = 0

        With spread거래명세서.ActiveSheet
            ' i walks every spread row, including rows that are filtered out. After the loop, i
            ' equals RowCount, not the number of printed rows.
            Do While i < .RowCount
                '조립부품 출력 여부
                If G_작업환경.거래명세서_b조립부품_출력여부 Or InStr(Trim(.GetValue(i, 13)), "/조립부품") = 0 Then

                    '---- 내역
                    htmlStr += "  <tr>"
                    tstr = m_cls거래명세서.거래일자
                    htmlStr += "    <td colspan='2'>" & tstr & "</td>"
                    tstr2 = ""

                    ' Paper kind 1 or 양식지, set in pd1_BeginPrint, adds a "n." prefix taken from
                    ' the spread row index. Filtered-out rows therefore leave gaps in the
                    ' numbering.
                    Select Case m_nPaperKind
                        Case 1, 양식지
                            tstr2 = tstr2 & Fix(i + 1) & "."
                    End Select


                    ' Assembly parts that are printed get a bullet marker after the number.
                    If InStr(Trim(.GetValue(i, 13)), "/조립부품") <> 0 Then
                        tstr2 = tstr2 & "  ● "
                    End If

                    ' The setting picks one of columns 0–3 to show in brackets before the item
                    ' name. An empty cell or an unmatched setting adds nothing.
                    Select Case G_작업환경.거래명세서_상품항목1
                        Case "상품분류코드", "분류코드"
                            tstr = Trim(.Cells(i, 0).Text)
                            If tstr <> "" Then tstr2 = tstr2 & "[" & tstr & "]"
                        Case "상품분류명", "분류명"
                            tstr = Trim(.Cells(i, 1).Text)
                            If tstr <> "" Then tstr2 = tstr2 & "[" & tstr & "]"
                        Case "상품제조사", "제조사"
                            tstr = Trim(.Cells(i, 2).Text)
                            If tstr <> "" Then tstr2 = tstr2 & "[" & tstr & "]"
                        Case "상품모델명", "모델명"
                            tstr = Trim(.Cells(i, 3).Text)
                            If tstr <> "" Then tstr2 = tstr2 & "[" & tstr & "]"
                    End Select

                    ' Column 5 is appended without brackets. For example, "1." + "[A10]" + name +
                    ' "[spec]" + "[note]" forms the cell.
                    tstr2 = tstr2 & Trim(.Cells(i, 5).Text)

                    '상품명[규격] 구조
                    Select Case G_작업환경.거래명세서_상품항목3
                        Case "상품규격", "규격"
                            tstr = Trim(.Cells(i, 6).Text)
                            If tstr <> "" Then tstr2 = tstr2 & "[" & tstr & "]"
                        Case "상품단위", "단위"
                            tstr = Trim(.Cells(i, 7).Text)
                            If tstr <> "" Then tstr2 = tstr2 & "[" & tstr & "]"
                    End Select

                    tstr2 = Trim(tstr2)

                    ' Column 13 is always appended in brackets, so an empty cell still adds "[]".
                    tstr2 = tstr2 & "[" & Trim(.Cells(i, 13).Text) & "]"

                    htmlStr += "    <td colspan='4'>" & tstr2 & "</td>"

                    ' 단위
                    tstr = Trim(.Cells(i, 7).Text)
                    htmlStr += "    <td colspan='4' style='text-align:center'>" & tstr & "</td>"

                    ' 수량

                    tqty = cls공통.checknull(.Cells(i, 8).Text, "D")
                    tstr = cls작업환경.format_internal_qty(tqty)

                    ' When enabled, the unit text from column 7 is appended directly after the
                    ' formatted quantity.
                    If G_작업환경.거래명세서_b수량단위표시여부 Then
                        tstr = tstr & Trim(.Cells(i, 7).Text)
                    End If

                    htmlStr += "    <td colspan='3' style='text-align:center'>" & tstr & "</td>"

                    ' 단가

                    tprice = cls공통.checknull(.Cells(i, 9).Text, "D")
                    tstr = cls작업환경.format_internal_price(tprice)
                    htmlStr += "    <td colspan='2' style='text-align:center'>" & tstr & "</td>"

                    ' 공급가액

                    ttf2 = cls공통.checknull(.Cells(i, COL_NEXT).Text, "D")
                    tstr = cls작업환경.format_internal(ttf2)
                    htmlStr += "    <td style='text-align:center'>" & tstr & "</td>"

                    ' 세액

                    tf2 = cls공통.checknull(.Cells(i, 12).Text, "D")
                    tstr = cls작업환경.format_internal(tf2)
                    htmlStr += "    <td colspan='4' style='text-align:center'>" & tstr & "</td>"

                    ' 총액

                    ttot = cls공통.checknull(.Cells(i, 10).Text, "D")
                    tstr = cls작업환경.format_internal(ttot)
                    htmlStr += "    <td style='text-align:center'>" & tstr & "</td>"

                    htmlStr += "  </tr>"


                    ' Totals are only summed for printed rows, so filtered assembly parts do not
                    ' count. They use the same columns as the amount, supply value and tax cells
                    ' above.
                    tsum금액 = tsum금액 + cls공통.checknull(.Cells(i, 10).Text, "D")
                    tsum공급가액 = tsum공급가액 + cls공통.checknull(.Cells(i, COL_NEXT).Text, "D")
                    tsum세액 = tsum세액 + cls공통.checknull(.Cells(i, 12).Text, "D")

                End If
                i = i + 1
            Loop
        End With

        '나머지 줄 빈칸 처리
        Do While i < 8
            htmlStr += "  <tr height=24>"
            htmlStr += "    <td colspan='2'></td>"
            htmlStr += "    <td colspan='4'></td>"
            htmlStr += "    <td colspan='4' style='text-align:center'></td>"
            htmlStr += "    <td colspan='3' style='text-align:center'></td>"

            htmlStr += "    <td colspan='2' style='text-align:center'></td>"

            htmlStr += "    <td></td>"
            htmlStr += "    <td colspan='4'></td>"
            htmlStr += "    <td></td>"
            htmlStr += "  </tr>"
            i = i + 1
        Loop


        '---- 상품 내역 끝
        '---- 전표 하단 알림
        tstr = m_cls전표.비고

        ' Shown only when the setting is on and either field is set. An agreed date text takes
        ' priority. Otherwise a day of month is used, so 결제일자 25 yields "매월 25일".
        If G_작업환경.거래명세서_b결제일자_표시여부 And (m_cls거래명세서.약정결제일 <> "" Or m_cls거래명세서.결제일자 <> 0) Then
            If m_cls거래명세서.약정결제일 = "" And m_cls거래명세서.결제일자 <> 0 Then

                tstr = tstr & "<br/>(결제안내: 약정된 결제일은 매월 " & m_cls거래명세서.결제일자 & "일 입니다)"
            ElseIf m_cls거래명세서.약정결제일 <> "" Then
                tstr = tstr & "<br/>(결제안내: 약정된 결제일은 " & m_cls거래명세서.약정결제일 & " 입니다)"
            End If
        End If

        ' 비고
        htmlStr += "  <tr>"
        ' Remarks and totals row: 2+12+1+1+4+1 = 21 columns. The three sums come from the item
        ' loop.
        htmlStr += "    <td height='30' colspan='2' style='text-align:center'>비고</td>"
        htmlStr += "    <td colspan='12'>" & tstr & "</td>"
        htmlStr += "    <td width='59' style='text-align:center'>합계</td>"
        htmlStr += "    <td style='text-align:center'>" & cls작업환경.format_internal(tsum공급가액) & "</td>"
        htmlStr += "    <td colspan='4' style='text-align:center'>" & cls작업환경.format_internal(tsum세액) & "</td>"
        htmlStr += "    <td style='text-align:center'>" & cls작업환경.format_internal(tsum금액) & "</td>"
        htmlStr += "  </tr>"

        '---- 전표 하단 알림 끝

        '---- 전미수금/ 인수자 알림
        Dim debt_qty As Double

        ' The previous balance is derived from the current unpaid balance. For purchases, 외상잔액
        ' 1000 and 외상금액 300 give 1300. For sales, the same values give 700. A zero 외상금액 leaves the
        ' balance unchanged.
        debt_qty = m_cls거래명세서.외상잔액

        Select Case str전표종류
            Case cls전표종류.매입

                If m_cls거래명세서.외상금액 <> 0 Then
                    debt_qty = debt_qty + m_cls거래명세서.외상금액
                End If
            Case cls전표종류.매출

                If m_cls거래명세서.외상금액 <> 0 Then

                    debt_qty = debt_qty - m_cls거래명세서.외상금액
                End If


        End Select

        tstr = cls작업환경.format_internal(debt_qty)

        ' 전미수금
        htmlStr += "  <tr>"
        htmlStr += "    <td height='31' colspan='2' style='text-align:center'>전미수금</td>"
        htmlStr += "    <td colspan='3' style='text-align:center'>" & tstr & "</td>"
        htmlStr += "    <td width='75' style='text-align:center'></td>"
        htmlStr += "    <td colspan='8' style='text-align:center'></td>"

        ' The current unpaid balance is shown as stored, without the adjustment above.
        tstr = cls작업환경.format_internal(m_cls거래명세서.외상잔액)
        htmlStr += "    <td style='text-align:center'>현미수잔액</td>"
        htmlStr += "    <td style='text-align:center'>" & tstr & "</td>"
        htmlStr += "    <td colspan='4' style='text-align:center'>인수자</td>"

        ' The receiver signature cell is left blank.
        htmlStr += "    <td></td>"

        htmlStr += "  </tr>"
        htmlStr += "</table>"
        '---- 하단 전달사항/주석
        If G_작업환경.거래명세서_하단_전달사항 <> "" Then
            tstr = G_작업환경.거래명세서_하단_전달사항
            htmlStr += "<div>" & tstr & "</div>"
        End If

        If G_작업환경.거래명세서_하단_주석1 <> "" Then
            tstr = G_작업환경.거래명세서_하단_주석1
            htmlStr += "<div>" & tstr & "</div>"
        End If

        If G_작업환경.거래명세서_하단_주석2 <> "" Then
            tstr = G_작업환경.거래명세서_하단_주석2
            htmlStr += "<div>" & tstr & "</div>"
        End If

        ' Every single quote in the finished string becomes a double quote. This includes any
        ' apostrophe inside names, addresses or notes taken from the data.
        Return htmlStr.Replace("'", Chr(34))

    End Function
    ''' <summary>
    ''' Converts millimetres to print units through cls작업환경, narrowed to Single.
    ''' </summary>
    Private Function mm2unit(ByVal mm As Double) As Single
        mm2unit = cls작업환경.mm2punit(mm)

    End Function
    ''' <summary>
    ''' Converts print units back to millimetres through cls작업환경, narrowed to Single.
    ''' </summary>
    Private Function unit2mm(ByVal unit As Double) As Single
        unit2mm = cls작업환경.punit2mm(unit)

    End Function
    ''' <summary>
    ''' Counts COL_NEXT minus the character length of the amount's default string form, and returns
    ''' the matching circled digit for 1–10. Zero, negative counts and counts above 10 return an
    ''' empty string. For example, 12345 has length 5, and -1.5 has length 4 because the sign and
    ''' point count.
    ''' </summary>
    Private Function get공란수(ByVal d금액 As Double) As String
        Dim s금액 As String
        Dim n As Integer
        s금액 = CStr(d금액)
        get공란수 = CStr(COL_NEXT - s금액.Length())
        n = CInt(get공란수)
        Select Case n
            Case "0"
                get공란수 = ""
            Case "1"
                get공란수 = "①"
            Case "2"
                get공란수 = "②"
            Case "3"
                get공란수 = "③"
            Case "4"
                get공란수 = "④"
            Case "5"
                get공란수 = "⑤"
            Case "6"
                get공란수 = "⑥"
            Case "7"
                get공란수 = "⑦"
            Case "8"
                get공란수 = "⑧"
            Case "9"
                get공란수 = "⑨"
            Case "10"
                get공란수 = "⑩"
            Case Else
                get공란수 = ""
        End Select

    End Function
    Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As PrintEventArgs)
        ' Runs once before the first page, so the row, page and quantity counters start fresh for
        ' each print job.
        m_nCurrentRow = 0
        page_no = 1
        m_nPaperKind = 1
        m_수량합계 = 0

        ' Plain margins are the default. Each form-paper kind replaces them with the form-paper
        ' margins and sets its own m_nPaperKind, and any other setting keeps kind 1.
        base_x = mm2unit(G_작업환경.거래명세서_여백_왼쪽)
        base_y = mm2unit(G_작업환경.거래명세서_여백_위쪽)

        Select Case G_작업환경.거래명세서_출력양식종류
            Case "양식지"
                m_nPaperKind = 양식지
                base_x = mm2unit(G_작업환경.거래명세서_양식지여백_왼쪽)
                base_y = mm2unit(G_작업환경.거래명세서_양식지여백_위쪽)
            Case "양식지_가로형"
                m_nPaperKind = 3
                base_x = mm2unit(G_작업환경.거래명세서_양식지여백_왼쪽)
                base_y = mm2unit(G_작업환경.거래명세서_양식지여백_위쪽)

            Case "양식지_2012"
                m_nPaperKind = 양식지_2012
                base_x = mm2unit(G_작업환경.거래명세서_양식지여백_왼쪽)
                base_y = mm2unit(G_작업환경.거래명세서_양식지여백_위쪽)

        End Select

        Dim SFONT가 As String = G_작업환경.거래명세서_글꼴이름

        ' A blank font name falls back to 굴림. A zero size falls back to 3 mm, or 2.5 mm for
        ' quantities. Quantities on 양식지_2012 are always 3 mm, whatever the setting.
        If Trim(SFONT가) = "" Then SFONT가 = "굴림"

        FSIZE_품명 = G_작업환경.거래명세서_글꼴크기
        If FSIZE_품명 = 0 Then FSIZE_품명 = 3

        ' Sizes are given in millimetres, so text height does not depend on printer resolution.
        font품명 = New Font(SFONT가, FSIZE_품명, FontStyle.Regular, GraphicsUnit.Millimeter)

        FSIZE_수량 = G_작업환경.거래명세서_수량글꼴크기
        If FSIZE_수량 = 0 Then FSIZE_수량 = 2.5

        If m_nPaperKind = 양식지_2012 Then FSIZE_수량 = 3

        font수량 = New Font(SFONT가, FSIZE_수량, FontStyle.Regular, GraphicsUnit.Millimeter)

        FSIZE_단가 = G_작업환경.거래명세서_글꼴크기
        If FSIZE_단가 = 0 Then FSIZE_단가 = 3

        font단가 = New Font(SFONT가, FSIZE_단가, FontStyle.Regular, GraphicsUnit.Millimeter)

        FSIZE_금액 = G_작업환경.거래명세서_글꼴크기
        If FSIZE_금액 = 0 Then FSIZE_금액 = 3

        font금액 = New Font(SFONT가, FSIZE_금액, FontStyle.Regular, GraphicsUnit.Millimeter)
    End Sub
    ''' <summary>
    ''' Empty, so each page uses the document's existing page settings.
    ''' </summary>
    Private Sub pd1_QueryPageSettings(ByVal Sender As Object, ByVal e As QueryPageSettingsEventArgs)
    End Sub
    Private Sub pd1_EndPrint(ByVal Sender As Object, ByVal e As PrintEventArgs)

    End Sub
    ''' <summary>
    ''' Draws one page according to m_인쇄종류: "P" and "L" draw a one-page millimetre grid, and "T"
    ''' prints numbered test lines across as many pages as needed.
    ''' </summary>
    Private Sub pd2_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)

        Dim cur_font As Font = New Font("굴림", 5, GraphicsUnit.Millimeter)

        Dim black_brush As Brush = New SolidBrush(Color.Black)
        Dim font_brush As Brush = New SolidBrush(Color.Black)
        Dim myPen As System.Drawing.Pen = New System.Drawing.Pen(Drawing.Color.Yellow)
        Dim myPen1 As System.Drawing.Pen = New System.Drawing.Pen(Drawing.Color.Yellow, mm2unit(0.02))
        Dim myPen2 As System.Drawing.Pen = New System.Drawing.Pen(Drawing.Color.Yellow, mm2unit(0.2))

        ' Yellow pens are used on colour pages. On monochrome pages they are disposed and replaced
        ' with black, so the lines stay visible.
        If e.PageSettings.Color = False Then
            myPen.Dispose()
            myPen1.Dispose()
            myPen2.Dispose()
            myPen = New System.Drawing.Pen(Drawing.Color.Black)
            myPen1 = New System.Drawing.Pen(Color.Black, mm2unit(0.02))
            myPen2 = New System.Drawing.Pen(Color.Black, mm2unit(0.2))
        End If


        Dim f_w As Single
        Dim f_h As Single
        Dim f_cy As Single

        ' Line height of the 5 mm font, later used to fit test lines into the margin height.
        f_cy = cur_font.GetHeight(e.Graphics)
        f_w = e.MarginBounds.Width
        f_h = e.MarginBounds.Height

        Dim tmp_line As Integer
        Dim rows As Integer
        Dim tmp_x As Single
        Dim tmp_y As Single

        Select Case m_인쇄종류
            Case "P"

                Dim vstep As Integer = 1
                Dim sx As Single = 0
                Dim ex As Single = 807

                Dim i As Integer = 0
                ' Portrait grid with lines every mm2unit(1). Every fifth line is full length,
                ' drawn with the thicker pen and labelled with its index using the form's Font.
                ' The others are thin and inset by 2 mm at each end.
                For y As Single = 0 To 1169 Step mm2unit(vstep)
                    Dim ty As Single = y
                    If i Mod 5 = 0 Then
                        sx = 0
                        ex = 807
                        e.Graphics.DrawString(i, Font, font_brush, sx, y)
                        e.Graphics.DrawLine(myPen2, sx, y, ex, ty)
                    Else
                        sx = mm2unit(2)
                        ex = 807 - mm2unit(2)
                        e.Graphics.DrawLine(myPen1, sx, y, ex, ty)

                    End If
                    i = i + vstep
                Next

                Dim sy As Single = 0
                Dim ey As Single = 1169
                Dim j As Integer = 0
                ' Vertical lines follow the same rule, labelled along the top edge.
                For x As Single = 0 To 807 Step mm2unit(vstep)
                    Dim tx As Single = x

                    If j Mod 5 = 0 Then
                        sy = 0
                        ey = 1169
                        e.Graphics.DrawString(j, Font, font_brush, x, sy)
                        e.Graphics.DrawLine(myPen2, x, sy, tx, ey)

                    Else
                        sy = mm2unit(2)
                        ey = 1169 - mm2unit(2)
                        e.Graphics.DrawLine(myPen1, x, sy, tx, ey)
                    End If
                    j = j + vstep
                Next
                e.HasMorePages = False

            ' Landscape grid, the same as "P" but with the width set to A4_HEIGHT and the height
            ' limited to 807 units.
            Case "L"

                Dim vstep As Integer = 1
                Dim sx As Single = 0
                Dim ex As Single = A4_HEIGHT
                Dim ey As Single = 807

                Dim i As Integer = 0
                For y As Single = 0 To 807 Step mm2unit(vstep)
                    Dim ty As Single = y
                    If i Mod 5 = 0 Then
                        sx = 0
                        ex = A4_HEIGHT
                        e.Graphics.DrawString(i, Font, font_brush, sx, y)
                        e.Graphics.DrawLine(myPen2, sx, y, ex, ty)
                    Else
                        sx = mm2unit(2)
                        ex = A4_HEIGHT - mm2unit(2)
                        e.Graphics.DrawLine(myPen1, sx, y, ex, ty)

                    End If
                    i = i + vstep
                Next

                Dim sy As Single = 0
                Dim j As Integer = 0
                For x As Single = 0 To A4_HEIGHT Step mm2unit(vstep)
                    Dim tx As Single = x

                    If j Mod 5 = 0 Then
                        sy = 0
                        ey = 807
                        e.Graphics.DrawString(j, Font, font_brush, x, sy)
                        e.Graphics.DrawLine(myPen2, x, sy, tx, ey)

                    Else
                        sy = mm2unit(2)
                        ey = 807 - mm2unit(2)
                        e.Graphics.DrawLine(myPen1, x, sy, tx, ey)
                    End If
                    j = j + vstep
                Next
                e.HasMorePages = False

            Case "T"

                ' Lines per page equals margin height divided by line height, converted to
                ' Integer. For example, 1000 / 20 gives 50.
                rows = f_h / f_cy
                ' The total line count is set only while m_nRows is still Nothing, so it stays
                ' fixed for the rest of the job.
                If m_nRows = Nothing Then m_nRows = rows + ROW_상품

                ' Each further page shifts the text 100 mm to the right, based on m_nPage.
                tmp_x = (m_nPage - 1) * mm2unit(100)
                tmp_y = 0

                For tmp_line = 0 To rows - 1

                    ' Stops early once the total is reached. m_nRow keeps counting across pages,
                    ' so numbering continues from the previous page.
                    If m_nRow >= m_nRows Then
                        Exit For
                    End If
                    e.Graphics.DrawLine(myPen, tmp_x, tmp_y + cls작업환경.mm2punit(5), f_w, tmp_y + cls작업환경.mm2punit(5))

                    e.Graphics.DrawString("시험 인쇄 : " & CStr(m_nRow + 1), cur_font, black_brush, tmp_x, tmp_y)
                    tmp_y = tmp_y + f_cy
                    m_nRow = m_nRow + 1
                Next

                ' Requests another page while test lines remain. Then m_nPage advances for the
                ' next call's offset.
                If m_nRow < m_nRows Then
                    e.HasMorePages = True
                Else
                    e.HasMorePages = False
                End If
                m_nPage = m_nPage + 1

        End Select

        ' The font, brushes and pens are created per page and disposed here on every path.
        cur_font.Dispose()
        black_brush.Dispose()
        font_brush.Dispose()
        myPen.Dispose()
        myPen1.Dispose()
        myPen2.Dispose()

    End Sub

#End Region
End Class
