' Turns open-market sales order data on a FarPoint spread's active sheet into usable form in two
' separate ways. loadHTML reads an HTML file line by line through a four-step tag state machine
' (table, tr, td, /td) and writes each table cell into the sheet, with the first table row
' becoming column labels. checkFormat_이셀러스2 scans the sheet for a header row containing "사이트" and
' records the column index of each known header in EXCEL_COL_LIST_이셀러스2. It returns the header row
' through s_rc and reports whether the required columns were found.
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread
Imports System.Data.SqlClient

Partial Public Class cls오픈마켓매출주문서

#Region " checkFormat_이셀러스2 : 이셀러스2 샵매니아 "
    ''' <summary>
    ''' Returns False for an empty sheet, for a header not found in the first 10 rows, or when a
    ''' required column is missing. Otherwise it returns True with s_rc set to the header row.
    ''' </summary>
    Private Function checkFormat_이셀러스2(ByVal spread As FarPoint.Win.Spread.FpSpread, ByRef s_rc As Integer)

        Dim ret As Boolean = True

        With spread.ActiveSheet
            Dim i As Integer
            Dim j As Integer

            ' The map below is filled only by assignment, so any header this sheet lacks keeps
            ' whatever value this call leaves in its field.
            init_COL_LIST_이셀러스2()

            If .RowCount <= 0 Then
                Return False
            Else
                Dim Fld_Name As String
                Dim Fld_temp As String
                Dim bFound As Boolean
                Dim str As String

                bFound = False

                '행수 제한 
                For i = 0 To .RowCount - 1
                    ' The header must sit in rows 0 to 9. Reaching row 10 without a hit returns
                    ' False at once.
                    If i >= 10 Then
                        Return False
                    End If

                    '열수 제한
                    For j = 0 To .ColumnCount - 1
                        ' Only the first 200 columns are searched for "사이트". Exiting here leaves j
                        ' at 200 with bFound still False.
                        If j >= 200 Then
                            Exit For
                        End If

                        str = Trim(.Cells(i, j).Text)

                        If (str = "사이트") Then
                            bFound = True
                            Exit For
                        End If
                    Next

                    If bFound = True Then
                        Exit For
                    End If
                Next

                ' After a hit, both loops were left early, so i and j still point at the "사이트"
                ' cell. The i and j comparisons reject loops that ran to completion.
                If bFound = False Or i = .RowCount Or j = .ColumnCount Then
                    Return False
                End If

                'COL LIST 알기
                j = 0

                ' Example: if "사이트" is found in row 3, s_rc becomes 3, and row 3 is also the row
                ' whose headers are mapped below.
                s_rc = i


                ' COUNT is the full sheet width, even though mapping stops at the first blank
                ' header cell.
                EXCEL_COL_LIST_이셀러스2.COUNT = .ColumnCount

                While j <= .ColumnCount - 1

                    Fld_Name = cls공통.checknull(.Cells(i, j).Text, "S")

                    ' Mapping stops at the first empty header cell, so named columns after a gap
                    ' are never mapped.
                    If Fld_Name = "" Then
                        Exit While
                    End If

                    Fld_temp = Fld_Name

                    ' Headers must match exactly. If a header appears twice, the later column
                    ' overwrites the earlier one, except for 배송일.
                    Select Case Fld_temp
                        Case "사이트"
                            EXCEL_COL_LIST_이셀러스2.사이트 = j

                        Case "배송일"
                            ' 배송일 is set only while still -1, and 발송일자 always overwrites it. So
                            ' 발송일자 wins whichever of the two comes first.
                            If EXCEL_COL_LIST_이셀러스2.배송일 = -1 Then EXCEL_COL_LIST_이셀러스2.배송일 = j
                        Case "발송일자"
                            EXCEL_COL_LIST_이셀러스2.배송일 = j

                        Case "장바구니번호"
                            EXCEL_COL_LIST_이셀러스2.장바구니번호 = j

                        Case "등록일"
                            EXCEL_COL_LIST_이셀러스2.등록일 = j
                        Case "결제일"
                            EXCEL_COL_LIST_이셀러스2.결제일 = j
                        Case "상품번호"
                            EXCEL_COL_LIST_이셀러스2.상품번호 = j
                        Case "발주확인일"
                            EXCEL_COL_LIST_이셀러스2.발주확인일 = j
                        Case "판매아이디"
                            EXCEL_COL_LIST_이셀러스2.판매아이디 = j
                        Case "낙찰(구매)번호"
                            EXCEL_COL_LIST_이셀러스2.낙찰구매번호 = j
                        Case "주문선택사항"
                            EXCEL_COL_LIST_이셀러스2.주문선택사항 = j
                        Case "주문추가구성"
                            EXCEL_COL_LIST_이셀러스2.주문추가구성 = j
                        Case "상품명"
                            EXCEL_COL_LIST_이셀러스2.상품명 = j
                        Case "구매수량"
                            EXCEL_COL_LIST_이셀러스2.구매수량 = j
                        Case "구매자이름"
                            EXCEL_COL_LIST_이셀러스2.구매자이름 = j
                        Case "수령자이름"
                            EXCEL_COL_LIST_이셀러스2.수령자이름 = j
                        Case "수령자우편번호"
                            EXCEL_COL_LIST_이셀러스2.수령자우편번호 = j
                        Case "수령자주소"
                            EXCEL_COL_LIST_이셀러스2.수령자주소 = j
                        Case "수령자핸드폰"
                            EXCEL_COL_LIST_이셀러스2.수령자핸드폰 = j
                        Case "수령자전화번호"
                            EXCEL_COL_LIST_이셀러스2.수령자전화번호 = j
                        Case "배송시요구사항1"
                            EXCEL_COL_LIST_이셀러스2.배송요구사항1 = j
                        Case "배송시요구사항2"
                            EXCEL_COL_LIST_이셀러스2.배송요구사항2 = j
                        Case "배송비"
                            EXCEL_COL_LIST_이셀러스2.배송비 = j
                        Case "배송비지불방식"
                            EXCEL_COL_LIST_이셀러스2.배송비지불방식 = j
                        Case "총주문가격(택배비포함)"
                            EXCEL_COL_LIST_이셀러스2.총주문가격택배비포함 = j
                        Case "선택사항가격"
                            EXCEL_COL_LIST_이셀러스2.선택사항가격 = j
                        Case "추가구성품가격"
                            EXCEL_COL_LIST_이셀러스2.추가구성품가격 = j
                        Case "상품가격"
                            EXCEL_COL_LIST_이셀러스2.상품가격 = j
                        Case "실결제금액"
                            EXCEL_COL_LIST_이셀러스2.실결제금액 = j
                        Case "정산금액"
                            EXCEL_COL_LIST_이셀러스2.정산금액 = j
                        Case "구매자아이디"
                            EXCEL_COL_LIST_이셀러스2.구매자아이디 = j
                        Case "구매자전화번호"
                            EXCEL_COL_LIST_이셀러스2.구매자전화번호 = j
                        Case "구매자핸드폰"
                            EXCEL_COL_LIST_이셀러스2.구매자핸드폰 = j
                        Case "정산일"
                            EXCEL_COL_LIST_이셀러스2.정산일 = j
                        Case "송장번호(우편/등기)"
                            EXCEL_COL_LIST_이셀러스2.송장번호우편등기 = j
                        Case "판매자관리코드"
                            EXCEL_COL_LIST_이셀러스2.판매자관리코드 = j
                        Case "선택사항 사용자코드"
                            EXCEL_COL_LIST_이셀러스2.선택사항사용자코드 = j
                        Case "추가구성품 사용자코드"
                            EXCEL_COL_LIST_이셀러스2.추가구성품사용자코드 = j
                        Case "빈칸"
                            EXCEL_COL_LIST_이셀러스2.빈칸 = j

                        Case "서비스이용료"
                            EXCEL_COL_LIST_이셀러스2.서비스이용료 = j
                        Case "후불광고비"
                            EXCEL_COL_LIST_이셀러스2.후불광고비 = j

                    End Select

                    j = j + 1
                End While

            End If

        End With

        ret = True

        ' Seven columns are required. If any of them still holds -1, the unset value the 배송일 case
        ' tests for, the result is False.
        With New EXCEL_COL_LIST_이셀러스2
            If .사이트 = -1 Or .결제일 = -1 Or .배송일 = -1 Or .낙찰구매번호 = -1 Or .실결제금액 = -1 Or .정산금액 = -1 Or .주문선택사항 = -1 Then
                ret = False
            End If
        End With

        Return ret
    End Function
#End Region


#Region "loadHTML : 주문서 파싱"
    ''' <summary>
    ''' Rebuilds the sheet from an HTML table file. It returns True when parsing ends at end of file
    ''' or at "/table" without an exception. On an exception it shows an error and returns False.
    ''' </summary>
    Private Function loadHTML(ByRef spread As FarPoint.Win.Spread.FpSpread, ByVal strHTMLFile As String) As Boolean
        Dim ret As Boolean = False

        Dim frm1 As New ProgressForm()
        frm1.setMsg("오픈마켓 매출자료를 가져오는 중입니다...", False, False)
        frm1.Show()

        Dim fsHTML As System.IO.StreamReader

        Try
            Dim iRow As Integer
            Dim iCol As Integer
            Dim sReadLine As String
            Dim sValue As String
            Dim iStep As Integer
            Dim lineOneField As Boolean
            Dim strBuffer As String
            Dim searchBuffer As String
            Dim i As Integer
            Dim j As Integer
            Dim searchBuffer2 As String
            Dim bEOF As Boolean
            Dim k As Integer

            bEOF = False

            ' The sheet is emptied first, and rows are then added on demand as iRow advances.
            spread.ActiveSheet.RowCount = 0

            '파일 오픈
            fsHTML = New System.IO.StreamReader(strHTMLFile, System.Text.Encoding.Default)
            '첫번째 테이블의 시작을 찾는다.
            iStep = 1
            With spread.ActiveSheet
                iRow = 0
                ' When lineOneField is False, the rest of the current line is parsed again instead
                ' of reading a new line. This lets several tags on one line be handled one per
                ' pass.
                lineOneField = True
                Do While True
                    ' Tabs become spaces only in a carried-over remainder, so the tag name can be
                    ' split on a space. A freshly read line is parsed with its tabs intact.
                    If Not sReadLine Is Nothing Then
                        sReadLine = sReadLine.Replace(vbTab, " ")
                    End If

                    ' A blank remainder forces the next line to be read, even if a step asked to
                    ' reparse it.
                    If Trim(sReadLine) = "" Then
                        lineOneField = True
                    End If

                    If lineOneField = True Then
                        sReadLine = fsHTML.ReadLine()
                        If sReadLine Is Nothing Then
                            Exit Do
                        End If
                    End If

                    ' The sheet row index equals the table row index. Table row 0 goes to column
                    ' labels, so sheet row 0 is added but stays empty.
                    If iRow >= .RowCount Then
                        .AddRows(iRow, 1)
                    End If

                    searchBuffer = ""
                    frm1.setMsg("오픈마켓 매출자료를 가져오는 중입니다... " & iRow & searchBuffer, False, False)
                    ' DoEvents runs on every pass so the progress form keeps repainting during a
                    ' long file. searchBuffer is always empty at this point.
                    Application.DoEvents()

                    ''한줄에서 태그 뗀 후 값 읽기
                    i = InStr(sReadLine, "<")
                    j = InStr(sReadLine, ">")

                    If i > 0 And j > 0 Then
                        ' The text between the brackets must be at least two characters long, so a
                        ' one-letter tag such as "<b>" yields no tag name.
                        If j - i - 1 > 1 Then
                            searchBuffer = Trim(Mid(sReadLine, i + 1, j - i - 1))
                            searchBuffer2 = Trim(cls공통.getSplitValue(searchBuffer, " ", 0))
                        Else
                            searchBuffer2 = ""
                        End If
                    Else
                        searchBuffer2 = ""
                    End If

                    ' Step 1 waits for table and step 2 for tr. Step 3 waits for td, or handles a
                    ' row or table end. Step 4 waits for the /td that closes the value read in
                    ' step 3.
                    Select Case iStep
                        Case 1  '첫번째 테이블 시작 
                            lineOneField = True
                            If searchBuffer2.ToLower = "table" Then
                                ' Text after the matched tag is kept and parsed again next pass.
                                ' For example, "<table><tr>" moves on to step 2 with "<tr>" still
                                ' pending.
                                sReadLine = Mid(sReadLine, j + 1)
                                If Not Trim(sReadLine) = "" Then
                                    lineOneField = False
                                End If

                                iStep = iStep + 1
                                iRow = 0
                            End If

                        Case 2 '첫번째 tr 시작 
                            lineOneField = True
                            If searchBuffer2.ToLower = "tr" Then
                                sReadLine = Mid(sReadLine, j + 1)
                                If Not Trim(sReadLine) = "" Then
                                    lineOneField = False
                                End If

                                iStep = iStep + 1
                                iCol = 0

                            ElseIf (searchBuffer2.ToLower = "/table") Then
                                Exit Do
                            End If

                        Case 3 'td 시작 
                            lineOneField = True
                            If searchBuffer2.ToLower = "td" Then
                                ''값 읽기
                                strBuffer = Trim(Mid(sReadLine, j + 1))

                                ' A td opening, in any case, that comes before the closing tag
                                ' means the cell was not closed. The value then ends at that next
                                ' opening instead.
                                k = InStr(1, strBuffer, "<td>", CompareMethod.Text)
                                j = InStr(1, strBuffer, "</td>", CompareMethod.Text)
                                If k > 0 And j > k Then
                                    j = 0
                                End If

                                If j > 0 Then
                                    ' The remainder starts at "</td>", so step 4 finds the closing
                                    ' tag as the first tag of the line.
                                    sReadLine = Mid(strBuffer, j)

                                    sValue = Mid(strBuffer, 1, j - 1)
                                Else
                                    ' Example: "<td>a<td>b</td>" gives strBuffer "a<td>b</td>".
                                    ' Here k=2 and j=7, so j is reset to 0. The value becomes "a",
                                    ' and the pending text becomes "</td><td>b</td>".
                                    j = InStr(1, strBuffer, "<td>", CompareMethod.Text)
                                    If j > 0 Then
                                        sValue = Mid(strBuffer, 1, j - 1)

                                        ' A closing tag is prefixed so that step 4 closes this
                                        ' cell, after which the next "<td>" is parsed from the
                                        ' same line.
                                        sReadLine = "</td>"
                                        sReadLine = sReadLine & Mid(strBuffer, j)

                                        '값 존재
                                    Else
                                        '줄바뀜 존재
                                        sReadLine = ""

                                        sValue = strBuffer

                                        bEOF = False
                                        ' The cell spans lines. Following lines are appended to
                                        ' the value with no separator until a closing tag or a new
                                        ' "<td>" appears.
                                        Do While True
                                            '발생할 수 있는 상황 
                                            '1. </td> 찾음 
                                            '2. <td>가 다음 줄에서 나옴.
                                            '3. 찾는 문자열 없음
                                            sReadLine = fsHTML.ReadLine()
                                            If sReadLine Is Nothing Then
                                                bEOF = True
                                                Exit Do
                                            End If

                                            k = InStr(1, sReadLine, "<td>", CompareMethod.Text)
                                            j = InStr(1, sReadLine, "</td>", CompareMethod.Text)

                                            If k > 0 And j > k Then
                                                j = 0
                                            End If

                                            ' When the closing tag opens the next line, the whole
                                            ' line is kept and nothing is added to the value.
                                            If j = 1 Then
                                                '찾는 문자열이 다음 줄 시작 첫번째 
                                                sReadLine = Mid(sReadLine, j)
                                                strBuffer = ""
                                                Exit Do
                                            ElseIf j < 1 Then
                                                k = InStr(1, sReadLine, "<td>", CompareMethod.Text)
                                                If k > 0 Then
                                                    sValue = sValue & Mid(sReadLine, 1, k - 1)

                                                    sReadLine = "</td>" & Mid(sReadLine, k)

                                                    Exit Do
                                                Else
                                                    ' With neither tag on this line, the whole line is
                                                    ' part of the value and the next line is read.
                                                    sValue = sValue & sReadLine
                                                    sReadLine = ""
                                                End If
                                            Else
                                                strBuffer = Mid(sReadLine, 1, j - 1)
                                                sValue = sValue & strBuffer
                                                sReadLine = Mid(sReadLine, j)
                                                Exit Do
                                            End If
                                        Loop

                                        ' End of file inside a cell ends parsing without writing
                                        ' that value, and the function still returns True.
                                        If bEOF = True Then
                                            Exit Do
                                        End If
                                    End If
                                End If

                                iStep = iStep + 1
                                If Not Trim(sReadLine) = "" Then
                                    lineOneField = False
                                End If

                            ElseIf searchBuffer2.ToLower() = "tr" Then
                                ' A new tr without a closing /tr starts a new row. The same line
                                ' is then reparsed in step 2, which sees the tr and returns to
                                ' step 3.
                                iRow = iRow + 1
                                iCol = 0
                                iStep = 2
                                lineOneField = False

                            ElseIf searchBuffer2.ToLower() = "/tr" Then
                                sReadLine = Mid(sReadLine, j + 1)
                                If Not Trim(sReadLine) = "" Then
                                    lineOneField = False
                                End If

                                ' Closing a row moves to the next table row and waits in step 2
                                ' for its tr.
                                iRow = iRow + 1
                                iStep = 2
                                iCol = 0

                            ElseIf searchBuffer2.ToLower() = "/table" Then '테이블 끝
                                Exit Do
                            End If

                        Case 4
                            lineOneField = True
                            If searchBuffer2.ToLower = "/td" Then
                                Select Case iRow
                                    Case 0
                                        ' Row 0 of the table becomes the column labels, not cell
                                        ' text. Only &nbsp; is decoded; other entities stay as
                                        ' they are.
                                        .Columns(iCol).Label = Trim(sValue).Replace("&nbsp;", "")

                                    Case Else
                                        ' Cell text is trimmed and "&nbsp;" is removed, just as
                                        ' for labels.
                                        .Cells(iRow, iCol).Text = Trim(sValue).Replace("&nbsp;", "")

                                End Select
                                If iRow = 2 Then
                                    '인터넷 건수 인 경우에
                                    searchBuffer = sValue
                                End If

                                ' Text after "</td>" is kept, so the next cell on the same line is
                                ' parsed in step 3.
                                sReadLine = Mid(sReadLine, j + 1)
                                If Not Trim(sReadLine) = "" Then
                                    lineOneField = False
                                End If

                                iCol = iCol + 1
                                iStep = 3
                            ElseIf searchBuffer2.ToLower() = "/tr" Then
                                sReadLine = Mid(sReadLine, j + 1)
                                If Not Trim(sReadLine) = "" Then
                                    lineOneField = False
                                End If

                                iRow = iRow + 1
                                iStep = 2
                                iCol = 0
                            ElseIf searchBuffer2.ToLower() = "/table" Then '테이블 끝
                                Exit Do
                            Else
                                ' Any other first tag returns to step 3. Because lineOneField is
                                ' True, the rest of this line is skipped and the next line is
                                ' read.
                                iStep = 3
                            End If

                    End Select
                Loop
            End With
            fsHTML.Close()

            ret = True

        Catch ex As Exception
            ' The progress form is hidden before the error message is shown. ret stays False.
            frm1.Visible = False
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' On the error path this closes the reader that the Try block did not reach. After success
        ' it is a second close, which a StreamReader accepts.
        If Not fsHTML Is Nothing Then
            fsHTML.Close()
        End If

        frm1.Visible = False
        frm1.Dispose()
        Return ret
    End Function
#End Region

End Class
