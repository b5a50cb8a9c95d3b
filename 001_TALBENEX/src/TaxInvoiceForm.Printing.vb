' Prints a tax invoice page with two identical copies, the second drawn 125.5 mm below the first.
' The PrintPage handler reads the issuing company from g_작업환경 and the invoice data from
' m_cls세금계산서. Each copy draws two party blocks side by side, the totals row, the remark, up to
' four item rows, the payment columns and an ellipse chosen by b영수 or b청구. Long text is wrapped by
' measuring it with the page Graphics, and every position is a millimetre offset from the base_x
' and base_y fields, which are set from the margin settings on each call. Fonts, pen and brush are
' created per call and disposed at the end, and only one page is ever printed.
Partial Public Class TaxInvoiceForm

    Inherits System.Windows.Forms.Form

    Private Sub pd1_PrintPage(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdoc1.PrintPage

        Dim p_str_temp, p_str_temp2, p_str_상호 As String
        Dim p_str_temp_a, p_str_temp_b As String
        Dim space_cnt As Int32

        Dim cnt_line_x As Int32
        Dim s_x, s_y As Int32

        Dim tmp_y, tmp3 As Int32


        Dim tmp1, tmp2, tmp_x2 As Int32

        Dim i, j, k, kk As Int32
        Dim p_fy_문구, p_fx_사업자, p_fy_사업자 As Int32
        Dim len_limit As Int32


        ' The pen is used only for the ellipse near the end of each copy; all text uses brush1.
        Dim lpen As New Pen(Color.Black)
        Dim f1, f2, f3 As Font

        Dim f_tmp, f_tmp_상호, f_tmp_대표자, f_tmp_사업장주소, f_temp As Font

        Dim font_size_품목 As Double = 3.5
        Dim font_size_단가 As Double = 3

        f1 = New Font("돋움", 4, FontStyle.Bold, GraphicsUnit.Millimeter)
        f2 = New Font("돋움", 6, FontStyle.Bold, GraphicsUnit.Millimeter)

        f_tmp = New Font("돋움", 4, FontStyle.Regular, GraphicsUnit.Millimeter)
        f_tmp_상호 = New Font("돋움", 3.2, FontStyle.Regular, GraphicsUnit.Millimeter)
        f_tmp_대표자 = New Font("돋움", 4, FontStyle.Regular, GraphicsUnit.Millimeter)
        f_tmp_사업장주소 = New Font("돋움", 3.2, FontStyle.Regular, GraphicsUnit.Millimeter)
        f3 = New Font("돋움", 3, FontStyle.Regular, GraphicsUnit.Millimeter)

        Dim brush1 As SolidBrush
        brush1 = New SolidBrush(Color.Black)

        Dim sizeF As New SizeF


        ' The item and unit-price font sizes come from settings and replace the initial values
        ' above. They are treated as millimetres, because the fonts built from them use
        ' GraphicsUnit.Millimeter.
        font_size_품목 = g_작업환경.세금계산서_품목_글꼴크기
        font_size_단가 = g_작업환경.세금계산서_단가_글꼴크기

        ' base_x and base_y are fields of the form, recomputed from the configured margins on
        ' every page. The top position is then raised 5 mm before any offsets are added to it.
        base_x = MM2Unit(g_작업환경.세금계산서_여백_왼쪽)
        base_y = MM2Unit(g_작업환경.세금계산서_여백_위쪽)

        base_y -= MM2Unit(5)

        s_x = base_x

        With m_cls세금계산서

            ' Two identical copies are drawn on one page: for j = 2, p_fy_문구 and every y position
            ' derived from it move down by 125.5 mm.
            For j = 1 To 2

                p_fy_문구 = base_y

                p_fy_문구 = p_fy_문구 + ((j - 1) * MM2Unit(125.5))
                tmp_y = p_fy_문구

                ' The book and serial numbers share an x 109 mm right of the margin (73 + 36).
                ' 책번호_호 sits 24 mm further right, and 일련번호 goes 7 mm below 책번호.
                tmp1 = s_x + MM2Unit(73) + MM2Unit(36)
                p_str_temp = CStr(.책번호_권)
                If p_str_temp <> "" Then
                    e.Graphics.DrawString(p_str_temp, f1, brush1, tmp1, tmp_y + MM2Unit(8))
                End If
                p_str_temp = CStr(.책번호_호)
                If p_str_temp <> "" Then
                    e.Graphics.DrawString(p_str_temp, f1, brush1, tmp1 + MM2Unit(24), tmp_y + MM2Unit(8))
                End If

                p_str_temp = .일련번호
                If p_str_temp <> "" Then
                    e.Graphics.DrawString(p_str_temp, f1, brush1, tmp1, tmp_y + MM2Unit(15))
                End If

                s_y = 0

                ' k = 1 draws the block from g_작업환경.회사정보 and k = 2 the block from the invoice
                ' record, shifted 73 mm right by tmp2. s_y stays 0, so both blocks use the same
                ' rows.
                For k = 1 To 2
                    tmp2 = (k - 1) * MM2Unit(73)

                    tmp_y = p_fy_문구 + s_y + MM2Unit(21)

                    If k = 1 Then
                        tmp1 = s_x + tmp2 + MM2Unit(20)
                        p_str_temp = g_작업환경.회사정보.사업자번호

                        ' When valid인증키 fails, or the first three characters of the company's
                        ' 사업자번호 equal getZero3(), the text is replaced by the
                        ' GetDecodedManSangTable() string. The same test gates 사업자번호, 상호 and 대표자
                        ' in both blocks, but not 주소, 업태 or 종목.
                        If g_작업환경.환경설정.valid인증키(g_작업환경) = False Or Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3() Then
                            p_str_temp = cls환경설정.GetDecodedManSangTable()
                        End If

                        ' The first block's number is not drawn here. Its text and position are
                        ' kept and drawn after the seal image, so the number is painted on top of
                        ' any image that overlaps it.
                        p_fx_사업자 = tmp1
                        p_fy_사업자 = tmp_y

                        p_str_temp2 = p_str_temp
                    Else
                        p_str_temp = .사업자번호

                        ' This test still reads the company's 사업자번호, not the invoice's, so both
                        ' blocks are replaced together or not at all.
                        If g_작업환경.환경설정.valid인증키(g_작업환경) = False Or Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3() Then
                            p_str_temp = cls환경설정.GetDecodedManSangTable()
                        End If

                        tmp1 = s_x + tmp2 + MM2Unit(18)

                        ' With a dash at position 4, the number is drawn as 3, 2 and 5 digits,
                        ' each in its own 4 mm cell, with the groups starting at 18, 39 and 58 mm.
                        ' For "123-45-67890" the loops draw characters 1-3, then 5-6 (space_cnt
                        ' 4), then 8-12 (space_cnt 7), skipping the dashes.
                        If Mid(p_str_temp, 4, 1) = "-" Then '자료가 있는 경우 
                            space_cnt = 0
                            For kk = 1 To 3
                                e.Graphics.DrawString(Mid(p_str_temp, space_cnt + kk, 1), f2, brush1, tmp1, tmp_y)
                                tmp1 = tmp1 + MM2Unit(4)
                            Next

                            space_cnt = space_cnt + 4
                            tmp1 = s_x + tmp2 + MM2Unit(39)

                            For kk = 1 To 2
                                e.Graphics.DrawString(Mid(p_str_temp, space_cnt + kk, 1), f2, brush1, tmp1, tmp_y)
                                tmp1 = tmp1 + MM2Unit(4)
                            Next

                            space_cnt = space_cnt + 3
                            tmp1 = s_x + tmp2 + MM2Unit(58)
                            For kk = 1 To 5
                                e.Graphics.DrawString(Mid(p_str_temp, space_cnt + kk, 1), f2, brush1, tmp1, tmp_y)
                                tmp1 = tmp1 + MM2Unit(4)
                            Next
                        ElseIf Mid(p_str_temp, 7, 1) = "-" Then
                            space_cnt = 0
                            For kk = 1 To 6
                                e.Graphics.DrawString(Mid(p_str_temp, space_cnt + kk, 1), f2, brush1, tmp1, tmp_y)
                                tmp1 = tmp1 + MM2Unit(4)
                            Next

                            space_cnt = space_cnt + 7
                            tmp1 = tmp1 + MM2Unit(4)
                            For kk = 1 To 7
                                e.Graphics.DrawString(Mid(p_str_temp, space_cnt + kk, 1), f2, brush1, tmp1, tmp_y)
                                tmp1 = tmp1 + MM2Unit(4)
                            Next
                        Else
                            ' Any other format is drawn as a single string in the larger font,
                            ' without per-digit cells.
                            space_cnt = 0
                            e.Graphics.DrawString(p_str_temp, f2, brush1, tmp1, tmp_y)
                        End If

                    End If

                    '상호 
                    tmp1 = s_x + tmp2 + MM2Unit(17.5)
                    tmp_y = p_fy_문구 + s_y + MM2Unit(31)

                    If k = 1 Then
                        p_str_temp = g_작업환경.회사정보.상호
                        If g_작업환경.환경설정.valid인증키(g_작업환경) = False Or Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3() Then
                            p_str_temp = cls환경설정.GetDecodedManSangTable()
                        End If
                        ' The company name is kept in p_str_상호 because the seal file name below is
                        ' built from it, so this assignment must stay ahead of the seal step.
                        p_str_상호 = p_str_temp

                    Else
                        p_str_temp = .상호
                        If g_작업환경.환경설정.valid인증키(g_작업환경) = False Or Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3() Then
                            p_str_temp = cls환경설정.GetDecodedManSangTable()
                        End If

                    End If

                    ' The fit test uses the 4 mm font against 30 mm, but the split point is
                    ' searched with the 3.2 mm font. A wrapped name is therefore drawn smaller on
                    ' two lines, starting 2 mm higher and 3.2 mm apart.
                    len_limit = 30
                    sizeF = e.Graphics.MeasureString(p_str_temp, f_tmp)
                    If sizeF.Width > MM2Unit(len_limit) Then
                        For kk = 1 To p_str_temp.Length
                            p_str_temp_a = Mid(p_str_temp, 1, kk)
                            sizeF = e.Graphics.MeasureString(p_str_temp_a, f_tmp_상호)
                            If sizeF.Width > MM2Unit(len_limit) Then
                                Exit For
                            End If
                        Next
                        ' If no prefix overflowed, the For loop leaves kk at Length + 1, so kk - 1
                        ' puts the whole text on the first line and leaves the second line empty.
                        ' Otherwise kk - 1 is the length of the longest prefix that fits.
                        kk = kk - 1
                        p_str_temp_a = Mid(p_str_temp, 1, kk)
                        p_str_temp_b = Mid(p_str_temp, kk + 1)
                        tmp_y = tmp_y - MM2Unit(2)
                        e.Graphics.DrawString(p_str_temp_a, f_tmp_상호, brush1, tmp1, tmp_y)
                        tmp_y = tmp_y + MM2Unit(3.2)
                        e.Graphics.DrawString(p_str_temp_b, f_tmp_상호, brush1, tmp1, tmp_y)
                    Else
                        e.Graphics.DrawString(p_str_temp, f_tmp, brush1, tmp1, tmp_y)
                    End If

                    '대표자 
                    tmp1 = s_x + tmp2 + MM2Unit(52)
                    tmp_y = p_fy_문구 + s_y + MM2Unit(31)

                    If k = 1 Then
                        p_str_temp = g_작업환경.회사정보.대표자
                        If g_작업환경.환경설정.valid인증키(g_작업환경) = False Or Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3() Then
                            p_str_temp = cls환경설정.GetDecodedManSangTable()
                        End If
                    Else
                        p_str_temp = .대표자성명

                        If g_작업환경.환경설정.valid인증키(g_작업환경) = False Or Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3() Then
                            p_str_temp = cls환경설정.GetDecodedManSangTable()
                        End If

                        ' On the invoice side, the name starts 4 mm further right than on the
                        ' company side.
                        tmp1 = tmp1 + MM2Unit(4)
                    End If

                    ' 20160322 인감도장 출력 
                    If g_작업환경.세금계산서_b인감도장출력여부 And k = 1 Then
                        ' Only the company block gets the seal: a GIF in the application folder
                        ' named after p_str_상호. It is drawn 10 mm right of and 9 mm above the name
                        ' position, at the configured size, and nothing is drawn if the file is
                        ' absent. m_str인감File is overwritten on each copy.
                        m_str인감File = Application.StartupPath + "\" + p_str_상호 + ".gif"

                        If System.IO.File.Exists(m_str인감File) Then
                            Dim img As Bitmap
                            img = New Bitmap(m_str인감File)
                            e.Graphics.DrawImage(img, tmp1 + MM2Unit(10), tmp_y - MM2Unit(9), MM2Unit(g_작업환경.인감도장_크기_가로), MM2Unit(g_작업환경.인감도장_크기_세로))
                            ' Disposing right after drawing releases the file handle the Bitmap
                            ' holds on the GIF.
                            img.Dispose()

                        End If

                    End If

                    If k = 1 Then

                        e.Graphics.DrawString(p_str_temp2, f2, brush1, p_fx_사업자, p_fy_사업자)
                    End If

                    ' Name wrapping works like 상호: the name is measured in f_tmp_대표자 against 24
                    ' mm, the split point is searched by measuring prefixes in f_tmp_사업장주소, and
                    ' the two lines are 3.2 mm apart.
                    len_limit = 24
                    '20160316 대표자명 길이에 따라서 자동 줄바꿈 
                    sizeF = e.Graphics.MeasureString(p_str_temp, f_tmp_대표자)
                    If sizeF.Width > MM2Unit(len_limit) Then
                        For kk = 1 To p_str_temp.Length
                            p_str_temp_a = Mid(p_str_temp, 1, kk)
                            sizeF = e.Graphics.MeasureString(p_str_temp_a, f_tmp_사업장주소)
                            If sizeF.Width > MM2Unit(len_limit) Then
                                Exit For
                            End If
                        Next
                        kk = kk - 1
                        p_str_temp_a = Mid(p_str_temp, 1, kk)
                        p_str_temp_b = Mid(p_str_temp, kk + 1)
                        tmp_y = tmp_y - MM2Unit(2)
                        e.Graphics.DrawString(p_str_temp_a, f_tmp_사업장주소, brush1, tmp1, tmp_y)
                        tmp_y = tmp_y + MM2Unit(3.2)
                        e.Graphics.DrawString(p_str_temp_b, f_tmp_사업장주소, brush1, tmp1, tmp_y)
                    Else
                        e.Graphics.DrawString(p_str_temp, f_tmp_대표자, brush1, tmp1, tmp_y)
                    End If

                    '주소
                    tmp1 = s_x + tmp2 + MM2Unit(17.5)
                    tmp_y = p_fy_문구 + s_y + MM2Unit(38)

                    If k = 1 Then
                        p_str_temp = g_작업환경.회사정보.주소
                        ' The company address gets 57 mm and the invoice address 66 mm before it
                        ' wraps, both measured in the 3 mm font f3.
                        len_limit = 57
                    Else
                        p_str_temp = .사업장주소
                        len_limit = 66

                    End If
                    ' 20160225 주소길이 조정 
                    sizeF = e.Graphics.MeasureString(p_str_temp, f3)

                    ' A long address is split at the longest prefix that fits and drawn on two
                    ' lines, 3 mm apart from the row top. A short address is drawn once, 1 mm
                    ' lower.
                    If sizeF.Width > MM2Unit(len_limit) Then
                        For kk = 1 To p_str_temp.Length
                            p_str_temp_a = Mid(p_str_temp, 1, kk)
                            sizeF = e.Graphics.MeasureString(p_str_temp_a, f3)
                            If sizeF.Width > MM2Unit(len_limit) Then
                                Exit For
                            End If
                        Next
                        kk = kk - 1
                        p_str_temp_a = Mid(p_str_temp, 1, kk)
                        p_str_temp_b = Mid(p_str_temp, kk + 1)

                        e.Graphics.DrawString(p_str_temp_a, f3, brush1, tmp1, tmp_y)
                        tmp_y = tmp_y + MM2Unit(3)
                        e.Graphics.DrawString(p_str_temp_b, f3, brush1, tmp1, tmp_y)
                    Else
                        tmp_y = tmp_y + MM2Unit(1)
                        e.Graphics.DrawString(p_str_temp, f3, brush1, tmp1, tmp_y)
                    End If

                    '업태
                    tmp1 = s_x + tmp2 + MM2Unit(17.5)
                    tmp_y = p_fy_문구 + s_y + MM2Unit(46)

                    If k = 1 Then
                        p_str_temp = g_작업환경.회사정보.업태
                    Else
                        p_str_temp = .업태
                    End If
                    ' 20160321 업태 길이에 따라서 자동 줄바꿈 
                    len_limit = 26
                    ' f_temp is reused for several fonts. Each reassignment disposes the previous
                    ' font first, so only one of these fonts is held at a time.
                    If f_temp IsNot Nothing Then f_temp.Dispose()
                    f_temp = New Font("돋움", 3, FontStyle.Regular, GraphicsUnit.Millimeter)

                    sizeF = e.Graphics.MeasureString(p_str_temp, f_temp)

                    ' This uses the same wrap as the address, with a 26 mm limit. An unwrapped
                    ' value drops 2 mm instead of 1.
                    If sizeF.Width > MM2Unit(len_limit) Then
                        For kk = 1 To p_str_temp.Length
                            p_str_temp_a = Mid(p_str_temp, 1, kk)
                            sizeF = e.Graphics.MeasureString(p_str_temp_a, f_temp)
                            If sizeF.Width > MM2Unit(len_limit) Then
                                Exit For
                            End If
                        Next
                        kk = kk - 1
                        p_str_temp_a = Mid(p_str_temp, 1, kk)
                        p_str_temp_b = Mid(p_str_temp, kk + 1)

                        e.Graphics.DrawString(p_str_temp_a, f_temp, brush1, tmp1, tmp_y)
                        tmp_y = tmp_y + MM2Unit(3)

                        e.Graphics.DrawString(p_str_temp_b, f_temp, brush1, tmp1, tmp_y)
                    Else
                        tmp_y = tmp_y + MM2Unit(2)
                        e.Graphics.DrawString(p_str_temp, f_temp, brush1, tmp1, tmp_y)
                    End If

                    '종목
                    tmp1 = s_x + tmp2 + MM2Unit(48.5)
                    tmp_y = p_fy_문구 + s_y + MM2Unit(46)

                    If k = 1 Then
                        p_str_temp = g_작업환경.회사정보.업종
                    Else
                        p_str_temp = .종목
                        ' The invoice-side value starts 3 mm further right. The limit here is a
                        ' literal 27 mm rather than len_limit.
                        tmp1 = tmp1 + MM2Unit(3)
                    End If

                    If f_temp IsNot Nothing Then f_temp.Dispose()
                    f_temp = New Font("돋움", 3, FontStyle.Regular, GraphicsUnit.Millimeter)

                    sizeF = e.Graphics.MeasureString(p_str_temp, f_temp)

                    If sizeF.Width > MM2Unit(27) Then
                        For kk = 1 To p_str_temp.Length
                            p_str_temp_a = Mid(p_str_temp, 1, kk)
                            sizeF = e.Graphics.MeasureString(p_str_temp_a, f_temp)
                            If sizeF.Width > MM2Unit(27) Then
                                Exit For
                            End If
                        Next
                        kk = kk - 1
                        p_str_temp_a = Mid(p_str_temp, 1, kk)
                        p_str_temp_b = Mid(p_str_temp, kk + 1)

                        e.Graphics.DrawString(p_str_temp_a, f_temp, brush1, tmp1, tmp_y)
                        tmp_y = tmp_y + MM2Unit(3)

                        e.Graphics.DrawString(p_str_temp_b, f_temp, brush1, tmp1, tmp_y)
                    Else
                        tmp_y = tmp_y + MM2Unit(2)
                        e.Graphics.DrawString(p_str_temp, f_temp, brush1, tmp1, tmp_y)
                    End If

                Next k

                '합계 금액

                tmp1 = s_x + MM2Unit(2)
                ' The totals row sits 63 mm below the copy's top and starts 2 mm right of the
                ' margin.
                tmp_y = p_fy_문구 + MM2Unit(63)
                p_str_temp = .연월일
                If f_temp IsNot Nothing Then f_temp.Dispose()
                f_temp = New Font("돋움", 5, FontStyle.Regular, GraphicsUnit.Millimeter)
                ' 연월일 is drawn as three two-character pieces 6 mm apart; for example, "123456"
                ' gives "12", "34" and "56". Shorter text produces empty pieces.
                For kk = 1 To 3
                    e.Graphics.DrawString(Mid(p_str_temp, ((kk - 1) * 2) + 1, 2), f_temp, brush1, tmp1, tmp_y)
                    tmp1 = tmp1 + MM2Unit(6)
                Next

                p_str_temp = CStr(.합계공급가액)
                ' The get공란수 result is drawn first, and the supply digits start 8 mm after it.
                p_str_temp_a = get공란수(.합계공급가액)

                e.Graphics.DrawString(p_str_temp_a, f_temp, brush1, tmp1, tmp_y)
                tmp1 = tmp1 + MM2Unit(8)

                ' The supply total is right-aligned into 11 cells of 4 mm by skipping 11 minus its
                ' digit count. For 1500000, which has 7 digits, 4 cells (16 mm) are skipped before
                ' the first digit; with more than 11 digits the offset turns negative.
                p_str_temp_a = CStr(11 - p_str_temp.Length)

                tmp1 = tmp1 + MM2Unit((4 * CInt(p_str_temp_a)))
                For kk = 1 To p_str_temp.Length
                    e.Graphics.DrawString(Mid(p_str_temp, kk, 1), f_temp, brush1, tmp1, tmp_y)
                    tmp1 = tmp1 + MM2Unit(4)
                Next

                tmp1 = tmp1 + MM2Unit(2)
                ' The tax digits follow a 2mm gap and are right-aligned into 10 boxes of 4mm by
                ' the tax amount's own length.
                p_str_temp = CStr(.합계세액)
                tmp1 = tmp1 + MM2Unit(4 * (10 - p_str_temp.Length))
                For kk = 1 To p_str_temp.Length
                    e.Graphics.DrawString(Mid(p_str_temp, kk, 1), f_temp, brush1, tmp1, tmp_y)
                    tmp1 = tmp1 + MM2Unit(4)
                Next

                ' 20160318 비고의 내용이 길면 자동 줄바꿈 시킴.

                tmp1 = tmp1 + MM2Unit(2)
                ' The remark is placed 8 mm above the totals row (55 mm versus 63 mm). It starts 2
                ' mm past the last tax digit, so its x depends on where the tax digits ended.
                tmp_y = p_fy_문구 + MM2Unit(55)
                p_str_temp = .비고


                If f_temp IsNot Nothing Then f_temp.Dispose()
                f_temp = New Font("돋움", 2.8, FontStyle.Regular, GraphicsUnit.Millimeter)
                sizeF = e.Graphics.MeasureString(p_str_temp, f_temp)


                If sizeF.Width > MM2Unit(34) Then
                    p_str_temp_a = ""

                    cnt_line_x = 0
                    For kk = 1 To p_str_temp.Length

                        p_str_temp_a = p_str_temp_a + Mid(p_str_temp, kk, 1)
                        cnt_line_x = cnt_line_x + 1
                        sizeF = e.Graphics.MeasureString(p_str_temp_a, f_temp)
                        If sizeF.Width > MM2Unit(34) Then
                            kk = kk - 1
                            cnt_line_x = cnt_line_x - 1
                            p_str_temp_a = Mid(p_str_temp_a, 1, cnt_line_x)

                            e.Graphics.DrawString(p_str_temp_a, f_temp, brush1, tmp1, tmp_y)

                            p_str_temp_a = ""
                            cnt_line_x = 0
                            tmp_y = tmp_y + MM2Unit(4)


                            p_str_temp_a = Mid(p_str_temp, kk + 1)

                            sizeF = e.Graphics.MeasureString(p_str_temp_a, f_temp)
                            ' The check is a strict less-than, so a tail exactly 34 mm wide goes
                            ' through another pass of the loop.
                            If sizeF.Width < MM2Unit(34) Then
                                e.Graphics.DrawString(p_str_temp_a, f_temp, brush1, tmp1, tmp_y)
                                Exit For
                            End If
                            p_str_temp_a = ""

                        End If
                    Next
                Else
                    ' A short remark is drawn 7 mm lower, which puts it 1 mm above the totals row.
                    tmp_y = tmp_y + MM2Unit(7)
                    e.Graphics.DrawString(p_str_temp, f_temp, brush1, tmp1, tmp_y)
                End If

                ' Item rows start 78 mm down and advance 8 mm each.
                tmp_y = p_fy_문구 + MM2Unit(78)

                i = 0
                ' Rows stop at the first empty 상품명, so items after a blank name are never drawn.
                Do While .상품명(i) <> ""
                    tmp1 = s_x + MM2Unit(3)

                    p_str_temp = .월일(i)
                    If f_temp IsNot Nothing Then f_temp.Dispose()
                    ' 월일 is drawn as two two-character pieces 6 mm apart, in the item font.
                    f_temp = New Font("굴림", font_size_품목, FontStyle.Regular, GraphicsUnit.Millimeter)
                    For kk = 1 To 2
                        e.Graphics.DrawString(Mid(p_str_temp, ((kk - 1) * 2) + 1, 2), f_temp, brush1, tmp1, tmp_y)
                        tmp1 = tmp1 + MM2Unit(6)
                    Next

                    ' tmp3 keeps the row's y position. A wrapped 상품명, which starts 2 mm higher and
                    ' moves down 4 mm per line, therefore does not shift the other columns.
                    tmp3 = tmp_y
                    p_str_temp = .상품명(i)
                    sizeF = e.Graphics.MeasureString(p_str_temp, f_temp)
                    ' Wrapping follows the remark logic, with a 33 mm limit.
                    If sizeF.Width > MM2Unit(33) Then
                        p_str_temp_a = ""

                        cnt_line_x = 0
                        tmp_y = tmp_y - MM2Unit(2)
                        For kk = 1 To p_str_temp.Length

                            p_str_temp_a = p_str_temp_a + Mid(p_str_temp, kk, 1)
                            cnt_line_x = cnt_line_x + 1
                            sizeF = e.Graphics.MeasureString(p_str_temp_a, f_temp)
                            If sizeF.Width > MM2Unit(33) Then
                                kk = kk - 1
                                cnt_line_x = cnt_line_x - 1
                                p_str_temp_a = Mid(p_str_temp_a, 1, cnt_line_x)

                                e.Graphics.DrawString(p_str_temp_a, f_temp, brush1, tmp1, tmp_y)

                                p_str_temp_a = ""
                                cnt_line_x = 0
                                tmp_y = tmp_y + MM2Unit(4)


                                p_str_temp_a = Mid(p_str_temp, kk + 1)

                                sizeF = e.Graphics.MeasureString(p_str_temp_a, f_temp)
                                If sizeF.Width < MM2Unit(33) Then
                                    e.Graphics.DrawString(p_str_temp_a, f_temp, brush1, tmp1, tmp_y)
                                    Exit For
                                End If
                                p_str_temp_a = ""

                            End If
                        Next
                    Else
                        e.Graphics.DrawString(p_str_temp, f_temp, brush1, tmp1, tmp_y)
                    End If

                    tmp_y = tmp3
                    tmp1 = tmp1 + MM2Unit(35)

                    p_str_temp = .상품규격(i)
                    e.Graphics.DrawString(p_str_temp, f_temp, brush1, tmp1, tmp_y)

                    tmp1 = tmp1 + MM2Unit(12)

                    ' Each numeric column is right-aligned: tmp_x2 holds the column start, the
                    ' text is drawn at start plus box width minus measured width, and the next
                    ' column begins at start plus the column step. Quantity uses an 11 mm box in a
                    ' 14 mm step.
                    tmp_x2 = tmp1


                    p_str_temp = cls작업환경.format_internal_qty(.수량(i))

                    sizeF = e.Graphics.MeasureString(p_str_temp, f_temp)

                    tmp1 = tmp1 + (MM2Unit(11) - sizeF.Width)

                    e.Graphics.DrawString(p_str_temp, f_temp, brush1, tmp1, tmp_y)
                    tmp1 = tmp_x2
                    tmp1 = tmp1 + MM2Unit(14)

                    tmp_x2 = tmp1

                    If f_temp IsNot Nothing Then f_temp.Dispose()
                    ' Only the unit price uses the 단가 font size, in a 14 mm box with a 17 mm step.
                    ' The item font is recreated right after it for the remaining columns.
                    f_temp = New Font("굴림", font_size_단가, FontStyle.Regular, GraphicsUnit.Millimeter)

                    p_str_temp = cls작업환경.format_internal_price(.단가(i))

                    sizeF = e.Graphics.MeasureString(p_str_temp, f_temp)


                    tmp1 = tmp1 + (MM2Unit(14) - sizeF.Width)
                    e.Graphics.DrawString(p_str_temp, f_temp, brush1, tmp1, tmp_y)
                    tmp1 = tmp_x2
                    If f_temp IsNot Nothing Then f_temp.Dispose()
                    f_temp = New Font("굴림", font_size_품목, FontStyle.Regular, GraphicsUnit.Millimeter)
                    tmp1 = tmp1 + MM2Unit(17)

                    tmp_x2 = tmp1


                    p_str_temp = cls작업환경.format_internal_계산서(.공급가액(i))


                    sizeF = e.Graphics.MeasureString(p_str_temp, f_temp)

                    ' The supply amount uses a 26 mm box and a 27 mm step, the tax a 22 mm box and
                    ' a 23 mm step. The item remark follows, left-aligned.
                    tmp1 = tmp1 + (MM2Unit(26) - sizeF.Width)
                    e.Graphics.DrawString(p_str_temp, f_temp, brush1, tmp1, tmp_y)
                    tmp1 = tmp_x2
                    tmp1 = tmp1 + MM2Unit(27)

                    tmp_x2 = tmp1

                    p_str_temp = cls작업환경.format_internal_계산서(.세액(i))

                    sizeF = e.Graphics.MeasureString(p_str_temp, f_temp)

                    tmp1 = tmp1 + (MM2Unit(22) - sizeF.Width)
                    e.Graphics.DrawString(p_str_temp, f_temp, brush1, tmp1, tmp_y)
                    tmp1 = tmp_x2

                    tmp1 = tmp1 + MM2Unit(23)  '20160202 비고 위치 변경

                    p_str_temp = .상품비고(i)
                    e.Graphics.DrawString(p_str_temp, f_temp, brush1, tmp1, tmp_y)

                    tmp_y = tmp_y + MM2Unit(8)
                    i = i + 1
                    ' At most four rows are printed per copy, so items after index 3 are skipped.
                    ' Checking the count after the increment keeps index 4 from being read by the
                    ' loop condition.
                    If i >= 4 Then Exit Do
                Loop

                tmp1 = s_x + MM2Unit(3)
                ' The payment row sits 115 mm down, in 22 mm columns. 합계금액 is always drawn, while
                ' 현금, 수표, 어음 and 외상미수금 are drawn only when nonzero. Each amount is right-aligned
                ' in its column and prefixed with a backslash.
                tmp_y = p_fy_문구 + MM2Unit(115)
                If f_temp IsNot Nothing Then f_temp.Dispose()
                f_temp = New Font("돋움", 3, FontStyle.Regular, GraphicsUnit.Millimeter)


                tmp_x2 = tmp1

                p_str_temp = "\" + cls작업환경.format_internal_계산서(.합계금액)

                sizeF = e.Graphics.MeasureString(p_str_temp, f_temp)

                tmp1 = tmp1 + (MM2Unit(22) - sizeF.Width)

                e.Graphics.DrawString(p_str_temp, f_temp, brush1, tmp1, tmp_y)

                tmp1 = tmp_x2 + MM2Unit(22)

                tmp_x2 = tmp1

                If .현금 <> 0 Then
                    p_str_temp = "\" + cls작업환경.format_internal_계산서(.현금)
                    sizeF = e.Graphics.MeasureString(p_str_temp, f_temp)
                    tmp1 = tmp1 + (MM2Unit(22) - sizeF.Width)
                    e.Graphics.DrawString(p_str_temp, f_temp, brush1, tmp1, tmp_y)
                End If
                ' The column start advances by 22 mm even when the amount is zero, so an empty
                ' column keeps the later columns in place.
                tmp1 = tmp_x2 + MM2Unit(22)

                tmp_x2 = tmp1

                If .수표 <> 0 Then
                    p_str_temp = "\" + cls작업환경.format_internal_계산서(.수표)
                    sizeF = e.Graphics.MeasureString(p_str_temp, f_temp)
                    tmp1 = tmp1 + (MM2Unit(22) - sizeF.Width)
                    e.Graphics.DrawString(p_str_temp, f_temp, brush1, tmp1, tmp_y)
                End If
                tmp1 = tmp_x2 + MM2Unit(22)

                tmp_x2 = tmp1

                If .어음 <> 0 Then
                    p_str_temp = "\" + cls작업환경.format_internal_계산서(.어음)
                    sizeF = e.Graphics.MeasureString(p_str_temp, f_temp)
                    tmp1 = tmp1 + (MM2Unit(22) - sizeF.Width)
                    e.Graphics.DrawString(p_str_temp, f_temp, brush1, tmp1, tmp_y)
                End If
                tmp1 = tmp_x2 + MM2Unit(22)

                tmp_x2 = tmp1

                If .외상미수금 <> 0 Then
                    p_str_temp = "\" + cls작업환경.format_internal_계산서(.외상미수금)
                    sizeF = e.Graphics.MeasureString(p_str_temp, f_temp)
                    tmp1 = tmp1 + (MM2Unit(22) - sizeF.Width)
                    e.Graphics.DrawString(p_str_temp, f_temp, brush1, tmp1, tmp_y)
                End If
                tmp1 = s_x + MM2Unit(136)
                tmp_y = p_fy_문구 + MM2Unit(110)

                ' Only one ellipse is drawn, 136 mm right of the margin. b영수 takes precedence and
                ' places it 107.5 mm down; otherwise b청구 places it 115 mm down. The -5 and -3
                ' offsets are raw drawing units, not passed through MM2Unit.
                If .b영수 Then
                    tmp_y = tmp_y - MM2Unit(2.5)
                    e.Graphics.DrawEllipse(lpen, New RectangleF(tmp1 - 5, tmp_y - 3, MM2Unit(10), MM2Unit(6)))
                ElseIf .b청구 Then
                    tmp_y = p_fy_문구 + MM2Unit(115)
                    e.Graphics.DrawEllipse(lpen, New RectangleF(tmp1 - 5, tmp_y - 3, MM2Unit(10), MM2Unit(6)))
                End If

                ' 작업자명 is printed in parentheses, 15 mm left of the margin and 120 mm down, in the
                ' 3 mm font still held in f_temp.
                tmp1 = s_x - MM2Unit(15)
                tmp_y = p_fy_문구 + MM2Unit(120)
                p_str_temp = "(" + g_작업환경.작업자명 + ")"
                e.Graphics.DrawString(p_str_temp, f_temp, brush1, tmp1, tmp_y)

            Next
        End With
        ' Every drawing object created above is released here. f_temp holds only the last font
        ' assigned to it, since earlier ones were disposed on reassignment.
        If f_temp IsNot Nothing Then f_temp.Dispose()
        f1.Dispose()
        f2.Dispose()
        f3.Dispose()
        f_tmp.Dispose()
        f_tmp_상호.Dispose()
        f_tmp_대표자.Dispose()
        f_tmp_사업장주소.Dispose()
        brush1.Dispose()
        lpen.Dispose()
        ' Both copies fit on the one page, so printing stops after this page.
        e.HasMorePages = False
    End Sub

End Class
