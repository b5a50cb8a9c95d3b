' Draws a tax invoice onto a printed page, placing each value at millimetre offsets from the
' margins in the settings. It also collects the dialog values before the issue is recorded. The
' PrintPage handler for pdoc1 reads the fields of m_cls세금계산서 and the company settings in g_작업환경.
' It draws two identical copies 125.5 mm apart on one page and then ends the job. Each copy holds
' the serial fields, a supplier block and a counterpart block, the date and totals, up to four
' item rows, the payment breakdown and a circled receipt or claim mark. get공란수 supplies the
' circled digit for the blank-count cell, and process인쇄 fills m_cls세금계산서 from the dialog before
' the ledger step.
Imports System.Drawing.Printing
Imports System.IO

Partial Public Class TaxInvoiceForm2
    Inherits Form

#Region "멤버변수"

#End Region

    ''' <summary>
    ''' Returns a circled digit giving how many of the 11 amount cells stay blank: the rounded
    ''' amount is turned to text and its length is taken from 11. For example, if the rounded
    ''' amount's text is "1234567", that is 7 characters, so 11 - 7 = 4 and "④" is returned. A
    ''' length of 11 gives 0 and an empty string, and any count outside 1 to 10 also falls to Case
    ''' Else and gives an empty string.
    ''' </summary>
    Private Function get공란수(ByVal d금액 As Double) As String
        Dim str금액 As String = CStr(cls작업환경.round_internal_계산서(d금액))
        ' The function's own return variable first holds the blank count as a number; the Select
        ' below overwrites it with the symbol, so the number itself is never returned.
        get공란수 = 11 - str금액.Length
        Select Case CInt(get공란수)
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

    ''' <summary>
    ''' Draws the whole page in one call: two copies of the invoice from the same data, each laid
    ''' out from its own save_y. All fonts use millimetre units, and every position is base_x or
    ''' save_y plus an mm2unit offset, so moving a field means changing only its millimetre
    ''' constant.
    ''' </summary>
    Private Sub pd1_PrintPage(ByVal Sender As Object, ByVal e As PrintPageEventArgs) Handles pdoc1.PrintPage
        Dim Pen1 As New Pen(Color.Black)

        ' Fonts and the brush used on the whole page are created once here and disposed at the
        ' end; fonts needed only inside one copy or one item row are created and disposed there
        ' instead.
        Dim f합계금액 As New Font("돋움", 4, FontStyle.Bold, GraphicsUnit.Millimeter)
        Dim f날짜 As New Font("돋움", 6, FontStyle.Bold, GraphicsUnit.Millimeter)
        Dim f내용 As New Font("돋움", 4, FontStyle.Regular, GraphicsUnit.Millimeter)
        Dim f내용_회사명_Series6 As New Font("돋움", 3.2, FontStyle.Regular, GraphicsUnit.Millimeter)
        Dim f내용_사업장상호 As New Font("돋움", 4, FontStyle.Regular, GraphicsUnit.Millimeter)
        Dim f내용_사업장상호_Series6 As New Font("돋움", 3.2, FontStyle.Regular, GraphicsUnit.Millimeter)
        Dim f주소 As New Font("돋움", 3, FontStyle.Regular, GraphicsUnit.Millimeter)

        Dim Brush1 As SolidBrush = New SolidBrush(Color.Black)   '글자 칼라 지정

        Dim szText1 As SizeF = New SizeF '글자길이 구하기 위해서 필요

        ' The form origin comes from the left and top margins in the settings, with the top lifted
        ' a further 5 mm; every later coordinate is relative to this origin.
        base_x = mm2unit(g_작업환경.세금계산서_여백_왼쪽)
        base_y = mm2unit(g_작업환경.세금계산서_여백_위쪽)
        base_y -= mm2unit(5)

        ' Space_x and Space_Y are the drawing cursor. It is reset from base_x or save_y at each
        ' field, so a field's position does not depend on how the field before it wrapped. P1 and
        ' Lenth are shared counters for the character loops.
        Dim Space_x = base_x, Space_Y, Lenth, i, P1 As Integer, str내용, str내용2 As String, n_startpos As Integer

        With m_cls세금계산서

            For iLoop As Integer = 1 To 2   '한 장에 세금계산서 2장 출력
                Space_Y = base_y
                ' The second copy starts 125.5 mm below the first; save_y keeps each copy's top so
                ' every field in that copy is placed from it.
                Space_Y += (iLoop - 1) * mm2unit(125.5)
                Dim save_y As Integer = Space_Y

                '일련번호 : 조 권 호 (필드) - canvas 없이 출력 -----------------------------
                Space_x = base_x + mm2unit(73) + mm2unit(36)

                str내용 = CStr(.책번호_권)
                If str내용 <> "" Then e.Graphics.DrawString(str내용, f합계금액, Brush1, Space_x, Space_Y + mm2unit(8))

                str내용 = CStr(.책번호_호)
                If str내용 <> "" Then e.Graphics.DrawString(str내용, f합계금액, Brush1, Space_x + mm2unit(24), Space_Y + mm2unit(8))

                str내용 = .일련번호
                If str내용 <> "" Then e.Graphics.DrawString(str내용, f합계금액, Brush1, Space_x, Space_Y + mm2unit(15))

                ' iSu selects the identity block. Block 1 uses the company settings in
                ' g_작업환경.회사정보, and block 2 uses the counterpart fields of the invoice. Block 2 is
                ' placed 73 mm further right at the same height, since generateSpace_Y stays 0.
                Dim generateSpace_Y = 0
                For iSu As Integer = 1 To 2
                    Dim generateSpace_X = (iSu - 1) * (mm2unit(73))
                    Space_Y = save_y + generateSpace_Y + mm2unit(21)
                    '사업자번호--------------------------------------------------------
                    Dim str사업자번호 As String
                    Dim save사업자번호_X As Integer
                    Dim save사업자번호_Y As Integer
                    Dim save사업자번호 As String

                    '첫번째 라인에서만 환경설정에서 인적사항 출력
                    If iSu = 1 Then
                        Space_x = base_x + generateSpace_X + mm2unit(20)
                        str사업자번호 = g_작업환경.회사정보.사업자번호
                        ' When valid인증키 returns False, or the first three characters of the
                        ' configured company's 사업자번호 equal getZero3, the number is replaced by the
                        ' value GetDecodedManSangTable returns. The same test, always on the
                        ' configured company's number, is repeated for both blocks' number, name
                        ' and representative. The address, 업태 and 업종 are never replaced. Or does
                        ' not short-circuit, so valid인증키 is called even when the second test alone
                        ' decides.
                        If g_작업환경.환경설정.valid인증키(g_작업환경) = False Or Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3 Then
                            str사업자번호 = cls환경설정.GetDecodedManSangTable()
                        End If
                        ' In the first block the number is not drawn here. Its text and position
                        ' are saved and drawn after the seal image, so the number lands over the
                        ' image where the two overlap.
                        save사업자번호_X = Space_x
                        save사업자번호_Y = Space_Y
                        save사업자번호 = str사업자번호


                    Else
                        str사업자번호 = .사업자번호
                        If g_작업환경.환경설정.valid인증키(g_작업환경) = False Or Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3 Then
                            str사업자번호 = cls환경설정.GetDecodedManSangTable()
                        End If

                        ' The counterpart number is drawn one digit per 4 mm cell, in three groups
                        ' starting at 18, 39 and 58 mm. Lenth skips one character between groups,
                        ' so "123-45-67890" draws positions 1-3, then 5-6, then 8-12, dropping the
                        ' hyphens. A shorter text leaves its trailing cells empty, because Mid
                        ' returns an empty string past the end.
                        Space_x = base_x + generateSpace_X + mm2unit(18)
                        Lenth = 0

                        For P1 = 1 To 3
                            e.Graphics.DrawString(Mid(str사업자번호, Lenth + P1, 1), f날짜, Brush1, Space_x, Space_Y)
                            Space_x = Space_x + mm2unit(4)
                        Next

                        Lenth = Lenth + 4
                        Space_x = base_x + generateSpace_X + mm2unit(39)
                        For P1 = 1 To 2
                            e.Graphics.DrawString(Mid(str사업자번호, Lenth + P1, 1), f날짜, Brush1, Space_x, Space_Y)
                            Space_x = Space_x + mm2unit(4)
                        Next

                        Lenth = Lenth + 3
                        Space_x = base_x + generateSpace_X + mm2unit(58)
                        For P1 = 1 To 5
                            e.Graphics.DrawString(Mid(str사업자번호, Lenth + P1, 1), f날짜, Brush1, Space_x, Space_Y)
                            Space_x = Space_x + mm2unit(4)
                        Next
                    End If

                    '성호---------------------------------------------------------------
                    Space_x = base_x + generateSpace_X + mm2unit(17.5)
                    ' The name and the representative share the row 31 mm into the copy: the name
                    ' starts at 17.5 mm and the representative at 52 mm.
                    Space_Y = save_y + generateSpace_Y + mm2unit(31)
                    Dim str상호 As String
                    If iSu = 1 Then
                        str상호 = g_작업환경.회사정보.상호
                        If g_작업환경.환경설정.valid인증키(g_작업환경) = False Or Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3 Then
                            str상호 = cls환경설정.GetDecodedManSangTable()
                        End If
                    Else
                        str상호 = .상호
                        If g_작업환경.환경설정.valid인증키(g_작업환경) = False Or Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3 Then
                            str상호 = cls환경설정.GetDecodedManSangTable()
                        End If
                    End If

                    ' A name wider than 30 mm in the 4 mm font is split into two lines in the 3.2
                    ' mm font. The loop finds the first prefix that overflows 30 mm in that font,
                    ' and P1 -= 1 backs off to the longest prefix that fits. The first line moves
                    ' up 2 mm and the second goes 3.2 mm below it. If the whole name fits in the
                    ' smaller font, the loop ends with P1 = length + 1, so the first line is the
                    ' whole name and the second is empty.
                    n_startpos = 30
                    szText1 = e.Graphics.MeasureString(str상호, f내용)
                    If szText1.Width > mm2unit(n_startpos) Then
                        For P1 = 1 To str상호.Length
                            str내용 = Mid(str상호, 1, P1)
                            szText1 = e.Graphics.MeasureString(str내용, f내용_회사명_Series6)
                            If szText1.Width > mm2unit(n_startpos) Then Exit For
                        Next
                        P1 -= 1
                        str내용 = Mid(str상호, 1, P1)
                        str내용2 = Mid(str상호, P1 + 1)

                        Space_Y -= mm2unit(2)
                        e.Graphics.DrawString(str내용, f내용_회사명_Series6, Brush1, Space_x, Space_Y)
                        Space_Y += mm2unit(3.2)
                        e.Graphics.DrawString(str내용2, f내용_회사명_Series6, Brush1, Space_x, Space_Y)
                    Else
                        e.Graphics.DrawString(str상호, f내용, Brush1, Space_x, Space_Y)
                    End If

                    '대표자성명을 스캔------------------------------------------------------
                    Space_x = base_x + generateSpace_X + mm2unit(52)
                    Space_Y = save_y + generateSpace_Y + mm2unit(31)
                    Dim str대표자명 As String
                    If iSu = 1 Then
                        str대표자명 = g_작업환경.회사정보.대표자
                        If g_작업환경.환경설정.valid인증키(g_작업환경) = False Or Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3 Then
                            str대표자명 = cls환경설정.GetDecodedManSangTable()
                        End If
                    Else
                        str대표자명 = .대표자성명
                        If g_작업환경.환경설정.valid인증키(g_작업환경) = False Or Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3 Then
                            str대표자명 = cls환경설정.GetDecodedManSangTable()
                        End If

                        ' In the counterpart block the representative name starts 4 mm further
                        ' right than in the first block.
                        Space_x = Space_x + mm2unit(4)
                    End If

                    ' The seal is drawn only in the first block and only when the seal setting is
                    ' on. Its file is the GIF named after str상호 in the application folder, so it
                    ' follows the substituted name whenever the replacement above applied. A
                    ' missing file just skips the seal. The image is placed 10 mm right of and 9
                    ' mm above the name row, at the size given in the settings.
                    If g_작업환경.세금계산서_b인감도장출력여부 And iSu = 1 Then
                        m_str인감File = Application.StartupPath + "\" + str상호 + ".gif"
                        If File.Exists(m_str인감File) Then
                            Dim bmp인감 As Bitmap = New Bitmap(m_str인감File)
                            e.Graphics.DrawImage(bmp인감, Space_x + mm2unit(10), (Space_Y) - mm2unit(9), mm2unit(g_작업환경.인감도장_크기_가로), mm2unit(g_작업환경.인감도장_크기_세로))
                            ' Disposing right after drawing releases the file, which a Bitmap
                            ' loaded from a path keeps open while it lives.
                            bmp인감.Dispose()
                        End If
                    End If

                    If iSu = 1 Then e.Graphics.DrawString(save사업자번호, f날짜, Brush1, save사업자번호_X, save사업자번호_Y)

                    ' Same two-line split as the company name, with a 24 mm limit and the 4 mm and
                    ' 3.2 mm 사업장상호 fonts.
                    n_startpos = 24
                    szText1 = e.Graphics.MeasureString(str대표자명, f내용_사업장상호)
                    If szText1.Width > mm2unit(n_startpos) Then
                        For P1 = 1 To str대표자명.Length
                            str내용 = Mid(str대표자명, 1, P1)
                            szText1 = e.Graphics.MeasureString(str내용, f내용_사업장상호_Series6)
                            If szText1.Width > mm2unit(n_startpos) Then Exit For
                        Next
                        P1 -= 1
                        str내용 = Mid(str대표자명, 1, P1)
                        str내용2 = Mid(str대표자명, P1 + 1)

                        Space_Y -= mm2unit(2)
                        e.Graphics.DrawString(str내용, f내용_사업장상호_Series6, Brush1, Space_x, Space_Y)
                        Space_Y += mm2unit(3.2)
                        e.Graphics.DrawString(str내용2, f내용_사업장상호_Series6, Brush1, Space_x, Space_Y)
                    Else
                        e.Graphics.DrawString(str대표자명, f내용_사업장상호, Brush1, Space_x, Space_Y)
                    End If

                    '사업장주소------------------------------------------------------------
                    Space_x = base_x + generateSpace_X + mm2unit(17.5)
                    Space_Y = save_y + generateSpace_Y + mm2unit(38)
                    ' The address box is 57 mm wide in the first block and 66 mm in the
                    ' counterpart block. The same 3 mm font is used for measuring and drawing, so
                    ' an over-wide address always breaks inside the loop. Only two lines are
                    ' drawn, the second 3 mm lower, and an address that fits is drawn alone 1 mm
                    ' lower.
                    Const 주소사이즈1 As Integer = 57

                    Const 주소사이즈2 As Integer = 66

                    Dim str주소지 As String, n_TextWidth As Integer
                    If iSu = 1 Then
                        str주소지 = g_작업환경.회사정보.주소
                        n_TextWidth = 주소사이즈1
                    Else
                        str주소지 = .사업장주소
                        n_TextWidth = 주소사이즈2
                    End If

                    szText1 = e.Graphics.MeasureString(str주소지, f주소)
                    If szText1.Width > mm2unit(n_TextWidth) Then
                        For P1 = 1 To str주소지.Length
                            str내용 = Mid(str주소지, 1, P1)
                            szText1 = e.Graphics.MeasureString(str내용, f주소)
                            If szText1.Width > mm2unit(n_TextWidth) Then Exit For
                        Next
                        P1 -= 1
                        str내용 = Mid(str주소지, 1, P1)
                        str내용2 = Mid(str주소지, P1 + 1)

                        e.Graphics.DrawString(str내용, f주소, Brush1, Space_x, Space_Y)
                        Space_Y += mm2unit(3)
                        e.Graphics.DrawString(str내용2, f주소, Brush1, Space_x, Space_Y)
                    Else
                        Space_Y += mm2unit(1)
                        e.Graphics.DrawString(str주소지, f주소, Brush1, Space_x, Space_Y)
                    End If

                    '업태 출력-----------------------------------------------------------
                    Space_x = base_x + generateSpace_X + mm2unit(17.5)
                    Space_Y = save_y + generateSpace_Y + mm2unit(46)

                    Dim str업태 As String
                    If iSu = 1 Then
                        str업태 = g_작업환경.회사정보.업태
                    Else
                        str업태 = .업태
                    End If

                    ' 업태 wraps at 26 mm and 업종 at 27 mm, both in the 3 mm font created here for
                    ' each block. Text that fits is drawn 2 mm lower than where the first wrapped
                    ' line would start.
                    n_startpos = 26
                    Dim f업태업종 As New Font("돋움", 3, FontStyle.Regular, GraphicsUnit.Millimeter)
                    szText1 = e.Graphics.MeasureString(str업태, f업태업종)

                    If szText1.Width > mm2unit(n_startpos) Then
                        For P1 = 1 To str업태.Length
                            str내용 = Mid(str업태, 1, P1)
                            szText1 = e.Graphics.MeasureString(str내용, f업태업종)
                            If szText1.Width > mm2unit(n_startpos) Then Exit For
                        Next
                        P1 -= 1
                        str내용 = Mid(str업태, 1, P1)
                        str내용2 = Mid(str업태, P1 + 1)

                        e.Graphics.DrawString(str내용, f업태업종, Brush1, Space_x, Space_Y)
                        Space_Y += mm2unit(3)
                        e.Graphics.DrawString(str내용2, f업태업종, Brush1, Space_x, Space_Y)
                    Else
                        Space_Y += mm2unit(2)
                        e.Graphics.DrawString(str업태, f업태업종, Brush1, Space_x, Space_Y)
                    End If

                    '업종--------------------------------------------------------------
                    Space_x = base_x + generateSpace_X + mm2unit(48.5)
                    Space_Y = save_y + generateSpace_Y + mm2unit(46)

                    Dim str업종 As String
                    If iSu = 1 Then
                        str업종 = g_작업환경.회사정보.업종
                    Else
                        str업종 = .종목
                        ' The counterpart 종목 starts 3 mm further right than the company's 업종.
                        Space_x = Space_x + mm2unit(3)
                    End If

                    szText1 = e.Graphics.MeasureString(str업종, f업태업종)
                    If szText1.Width > mm2unit(27) Then
                        For P1 = 1 To str업종.Length
                            str내용 = Mid(str업종, 1, P1)
                            szText1 = e.Graphics.MeasureString(str내용, f업태업종)
                            If szText1.Width > mm2unit(27) Then Exit For
                        Next
                        P1 -= 1
                        str내용 = Mid(str업종, 1, P1)
                        str내용2 = Mid(str업종, P1 + 1)

                        e.Graphics.DrawString(str내용, f업태업종, Brush1, Space_x, Space_Y)
                        Space_Y += mm2unit(3)
                        e.Graphics.DrawString(str내용2, f업태업종, Brush1, Space_x, Space_Y)
                    Else
                        Space_Y += mm2unit(2)
                        e.Graphics.DrawString(str업종, f업태업종, Brush1, Space_x, Space_Y)
                    End If
                    f업태업종.Dispose()
                Next

                ' The date row sits 63 mm into the copy. 연월일 is drawn as three two-character
                ' pieces 6 mm apart, so a six-character value "ABCDEF" prints as AB, CD and EF.
                Space_x = base_x + mm2unit(2)      '연월일
                Space_Y = save_y + mm2unit(63)

                Dim str월일, str내용1, str공란, n_Len As String

                str월일 = .연월일
                Dim f월일 As New Font("돋움", 5, FontStyle.Regular, GraphicsUnit.Millimeter)
                For i = 1 To 3
                    e.Graphics.DrawString(Mid(str월일, (i - 1) * 2 + 1, 2), f월일, Brush1, Space_x, Space_Y)
                    Space_x = Space_x + mm2unit(6)
                Next
                '공란수 계산후 출력-----------------------------------------------------------
                str내용1 = .합계공급가액
                ' The blank-count symbol is based on the rounded amount, while the digit placement
                ' below uses the unrounded text of 합계공급가액.
                str공란 = get공란수(.합계공급가액)

                e.Graphics.DrawString(str공란, f월일, Brush1, Space_x, Space_Y)

                Space_x = Space_x + mm2unit(8)
                ' Digits are right-aligned in 11 cells of 4 mm, with the cursor skipping 4 mm per
                ' unused cell. After the date the cursor is at 20 mm; adding 8 mm and then 4 mm
                ' for each of the 11 cells, used or skipped, puts the last digit's cell end at 72
                ' mm. For example, a 7-character amount skips 16 mm and starts at 44 mm.
                n_Len = 11 - str내용1.Length
                Space_x = Space_x + mm2unit(4 * CInt(n_Len))

                '합계금액 공급가액을 출력---------------------------------------------------
                For i = 1 To str내용1.Length
                    e.Graphics.DrawString(Mid(str내용1, i, 1), f월일, Brush1, Space_x, Space_Y)
                    Space_x = Space_x + mm2unit(4)
                Next

                '합계금액 세액을 출력-------------------------------------------------------
                Space_x = Space_x + mm2unit(2)
                ' The tax digits are right-aligned in 10 cells of 4 mm, offset by the tax's own
                ' length.
                str내용1 = .합계세액
                Space_x = Space_x + mm2unit(4 * (10 - str내용1.Length))

                ' With the 2 mm gap, the tax cells run from 74 mm to 114 mm, so the tax, like the
                ' supply amount, always ends at a fixed point.
                For i = 1 To str내용1.Length
                    e.Graphics.DrawString(Mid(str내용1, i, 1), f월일, Brush1, Space_x, Space_Y)
                    Space_x = Space_x + mm2unit(4)
                Next

                '비고 란 출력-------------------------------------------------------------
                Space_x = Space_x + mm2unit(2)
                ' The remark box starts 2 mm after the last tax cell, at 116 mm, and 55 mm into
                ' the copy. Text that fits in 34 mm is drawn once, 7 mm lower.
                Space_Y = save_y + mm2unit(55)

                str내용1 = .비고
                Dim f비고 As New Font("돋움", 2.8, FontStyle.Regular, GraphicsUnit.Millimeter)
                szText1 = e.Graphics.MeasureString(str내용1, f비고)

                ' Over-wide remarks are broken character by character. Characters are added until
                ' the line exceeds 34 mm; then i and n_Len step back one, so the overflowing
                ' character starts the next line. The fitting part is drawn and the cursor drops 4
                ' mm. If the rest then measures under 34 mm, it is drawn and the loop ends;
                ' otherwise the loop carries on, because assigning i inside the For changes which
                ' character the next pass reads.
                If szText1.Width > mm2unit(34) Then
                    str내용2 = ""
                    n_Len = 0
                    For i = 1 To str내용1.Length
                        str내용2 = str내용2 + Mid(str내용1, i, 1)
                        n_Len += 1
                        szText1 = e.Graphics.MeasureString(str내용2, f비고)
                        If szText1.Width > mm2unit(34) Then
                            i = i - 1
                            n_Len = n_Len - 1
                            str내용2 = Mid(str내용2, 1, n_Len)
                            e.Graphics.DrawString(str내용2, f비고, Brush1, Space_x, Space_Y)
                            str내용2 = ""
                            n_Len = 0

                            Space_Y += mm2unit(4)
                            str내용2 = Mid(str내용1, i + 1)
                            szText1 = e.Graphics.MeasureString(str내용2, f비고)
                            If szText1.Width < mm2unit(34) Then
                                e.Graphics.DrawString(str내용2, f비고, Brush1, Space_x, Space_Y)
                                Exit For
                            End If

                            str내용2 = ""
                        End If
                    Next
                Else
                    Space_Y += mm2unit(7)
                    e.Graphics.DrawString(str내용1, f비고, Brush1, Space_x, Space_Y)
                End If

                ' Item rows start 78 mm into the copy and are 8 mm apart. The loop stops at the
                ' first empty 상품명 or after four rows, whichever comes first.
                Space_Y = save_y + mm2unit(78)  '품목명
                Dim i_space_x As Integer
                Dim i_count As Integer = 0
                While .상품명(i_count) <> ""
                    Space_x = base_x + mm2unit(3)
                    str월일 = .월일(i_count)
                    ' An item's 월일 is drawn as two two-character pieces 6 mm apart, in a 3.5 mm
                    ' font.
                    Dim f월일2 As New Font("굴림", 3.5, FontStyle.Regular, GraphicsUnit.Millimeter)
                    For i = 1 To 2
                        e.Graphics.DrawString(Mid(str월일, (i - 1) * 2 + 1, 2), f월일2, Brush1, Space_x, Space_Y)
                        Space_x = Space_x + mm2unit(6)
                    Next
                    ' n_startpos is reused here to keep the row's top, because wrapping an item
                    ' name moves Space_Y. It is restored before the other columns so they stay on
                    ' the row's line.
                    n_startpos = Space_Y
                    str내용1 = .상품명(i_count)
                    szText1 = e.Graphics.MeasureString(str내용1, f월일2)
                    ' Names wider than 33 mm wrap with the same character loop as the remark,
                    ' starting 2 mm higher, with 4 mm between lines.
                    If szText1.Width > mm2unit(33) Then
                        str내용2 = ""
                        n_Len = 0
                        Space_Y = Space_Y - mm2unit(2)
                        For i = 1 To str내용1.Length
                            str내용2 = str내용2 + Mid(str내용1, i, 1)
                            n_Len += 1
                            szText1 = e.Graphics.MeasureString(str내용2, f월일2)
                            If szText1.Width > mm2unit(33) Then
                                i = i - 1
                                n_Len = n_Len - 1
                                str내용2 = Mid(str내용2, 1, n_Len)
                                e.Graphics.DrawString(str내용2, f월일2, Brush1, Space_x, Space_Y)
                                str내용2 = ""
                                n_Len = 0

                                Space_Y += mm2unit(4)
                                str내용2 = Mid(str내용1, i + 1)
                                szText1 = e.Graphics.MeasureString(str내용2, f월일2)
                                If szText1.Width < mm2unit(33) Then
                                    e.Graphics.DrawString(str내용2, f월일2, Brush1, Space_x, Space_Y)
                                    Exit For
                                End If

                                str내용2 = ""
                            End If
                        Next
                    Else
                        e.Graphics.DrawString(str내용1, f월일2, Brush1, Space_x, Space_Y)
                    End If
                    Space_Y = n_startpos
                    Space_x = Space_x + mm2unit(35)
                    str내용1 = .상품규격(i_count)
                    e.Graphics.DrawString(str내용1, f월일2, Brush1, Space_x, Space_Y)

                    ' Numeric columns are right-aligned in fixed boxes: the measured text width is
                    ' taken from the box width and added to the box's left edge. In the 11 mm
                    ' quantity box, text measuring 3 mm wide starts 8 mm in. From the quantity
                    ' column, the left edges step by 14, 17, 27 and 23 mm to the price, supply
                    ' amount, tax and remark columns.
                    Space_x = Space_x + mm2unit(12)
                    '수량---------------------------------------------------------------
                    i_space_x = Space_x
                    str내용1 = cls작업환경.format_internal_qty(.수량(i_count))
                    szText1 = e.Graphics.MeasureString(str내용1, f월일2)
                    ' The measured width is a Single, so the sum is fractional; CInt rounds it to
                    ' whole units for the integer cursor.
                    Space_x = CInt(Space_x + (mm2unit(11) - szText1.Width))
                    e.Graphics.DrawString(str내용1, f월일2, Brush1, Space_x, Space_Y)

                    '단가 출력-----------------------------------------------------------
                    Space_x = i_space_x + mm2unit(14)
                    i_space_x = Space_x

                    ' Prices use a smaller 3 mm font in a 14 mm box; supply amounts and taxes use
                    ' 3.5 mm in boxes of 26 mm and 22 mm.
                    Dim f단가 As New Font("굴림", 3, FontStyle.Regular, GraphicsUnit.Millimeter)
                    str내용1 = cls작업환경.format_internal_price(.단가(i_count))
                    szText1 = e.Graphics.MeasureString(str내용1, f단가)
                    Space_x = CInt(Space_x + (mm2unit(14) - szText1.Width))

                    '실제 출력문
                    e.Graphics.DrawString(str내용1, f단가, Brush1, Space_x, Space_Y)

                    '공급가액---------------------------------------------------------------
                    Space_x = i_space_x + mm2unit(17)
                    i_space_x = Space_x

                    Dim f공급가액 As New Font("굴림", 3.5, FontStyle.Regular, GraphicsUnit.Millimeter)
                    str내용1 = cls작업환경.format_internal(.공급가액(i_count))
                    szText1 = e.Graphics.MeasureString(str내용1, f공급가액)
                    Space_x = CInt(Space_x + (mm2unit(26) - szText1.Width))

                    '실제 출력문
                    e.Graphics.DrawString(str내용1, f공급가액, Brush1, Space_x, Space_Y)

                    '세액--------------------------------------------------------------------
                    Space_x = i_space_x + mm2unit(27)
                    i_space_x = Space_x
                    str내용1 = cls작업환경.format_internal(.세액(i_count))
                    szText1 = e.Graphics.MeasureString(str내용1, f공급가액)
                    Space_x = CInt(Space_x + (mm2unit(22) - szText1.Width))
                    e.Graphics.DrawString(str내용1, f공급가액, Brush1, Space_x, Space_Y)

                    '비고---------------------------------------------------------------------
                    Space_x = i_space_x + mm2unit(23)
                    str내용1 = .상품비고(i_count)
                    e.Graphics.DrawString(str내용1, f공급가액, Brush1, Space_x, Space_Y)
                    ' The row fonts are created and disposed on every pass of the item loop.
                    f월일2.Dispose()
                    f단가.Dispose()
                    f공급가액.Dispose()

                    Space_Y += mm2unit(8)
                    i_count = i_count + 1
                    If i_count >= 4 Then Exit While
                End While

                '합계금액 출력-------------------------------------------------------------
                Space_x = base_x + mm2unit(3)
                ' The totals row, 115 mm into the copy, holds five 22 mm boxes from left to right:
                ' 합계금액, 현금, 수표, 어음 and 외상미수금, each prefixed with a backslash and right-aligned.
                ' 합계금액 is always drawn; the other four only when non-zero. The cursor still moves
                ' 22 mm past an empty box, so later boxes keep their columns.
                Space_Y = save_y + mm2unit(115)
                Dim str합계금액 As String = ""
                Dim f합계금액2 As New Font("돋움", 3, FontStyle.Regular, GraphicsUnit.Millimeter)
                i_space_x = Space_x
                str합계금액 = "\" + cls작업환경.format_internal(.합계금액)
                szText1 = e.Graphics.MeasureString(str합계금액, f합계금액2)
                Space_x = CInt(Space_x + (mm2unit(22) - szText1.Width))
                e.Graphics.DrawString(str합계금액, f합계금액2, Brush1, Space_x, Space_Y)

                Space_x = i_space_x + mm2unit(22)
                i_space_x = Space_x
                If .현금 <> 0 Then
                    str합계금액 = "\" + cls작업환경.format_internal(.현금)
                    szText1 = e.Graphics.MeasureString(str합계금액, f합계금액2)
                    Space_x = CInt(Space_x + (mm2unit(22) - szText1.Width))
                    e.Graphics.DrawString(str합계금액, f합계금액2, Brush1, Space_x, Space_Y)
                End If

                Space_x = i_space_x + mm2unit(22)
                i_space_x = Space_x
                If .수표 <> 0 Then

                    str합계금액 = "\" + cls작업환경.format_internal(.수표)
                    szText1 = e.Graphics.MeasureString(str합계금액, f합계금액2)
                    Space_x = CInt(Space_x + (mm2unit(22) - szText1.Width))
                    e.Graphics.DrawString(str합계금액, f합계금액2, Brush1, Space_x, Space_Y)
                End If

                Space_x = i_space_x + mm2unit(22)
                i_space_x = Space_x
                If .어음 <> 0 Then
                    str합계금액 = "\" + cls작업환경.format_internal(.어음)
                    szText1 = e.Graphics.MeasureString(str합계금액, f합계금액2)
                    Space_x = CInt(Space_x + (mm2unit(22) - szText1.Width))
                    e.Graphics.DrawString(str합계금액, f합계금액2, Brush1, Space_x, Space_Y)
                End If

                Space_x = i_space_x + mm2unit(22)
                i_space_x = Space_x
                If .외상미수금 <> 0 Then
                    str합계금액 = "\" + cls작업환경.format_internal(.외상미수금)
                    szText1 = e.Graphics.MeasureString(str합계금액, f합계금액2)
                    Space_x = CInt(Space_x + (mm2unit(22) - szText1.Width))
                    e.Graphics.DrawString(str합계금액, f합계금액2, Brush1, Space_x, Space_Y)
                End If

                Space_x = base_x + mm2unit(136)
                Space_Y = save_y + mm2unit(110)

                ' At 136 mm one of two marks is circled: 영수 at 107.5 mm into the copy, otherwise
                ' 청구 at 115 mm. 영수 wins when both are set, and neither draws nothing. The -5 and
                ' -3 offsets are in drawing units, not millimetres; the ellipse is 10 by 6 mm.
                If .b영수 Then
                    Space_Y -= mm2unit(2.5)
                    e.Graphics.DrawEllipse(Pen1, New RectangleF(Space_x - 5, Space_Y - 3, mm2unit(10), mm2unit(6)))
                ElseIf .b청구 Then
                    Space_Y = save_y + mm2unit(115)
                    e.Graphics.DrawEllipse(Pen1, New RectangleF(Space_x - 5, Space_Y - 3, mm2unit(10), mm2unit(6)))
                End If

                Space_x = base_x - mm2unit(15)
                Space_Y = save_y + mm2unit(120)

                ' The operator's name from the settings is printed in parentheses, 15 mm left of
                ' the margin and 120 mm into the copy.
                str내용1 = "(" + g_작업환경.작업자명 + ")"
                e.Graphics.DrawString(str내용1, f합계금액2, Brush1, Space_x, Space_Y)
                ' Fonts created for each copy are disposed at the end of that copy; the page-wide
                ' ones are disposed after both copies.
                f합계금액2.Dispose()
                f월일.Dispose()
                f비고.Dispose()

            Next
        End With

        ' Both copies come from one m_cls세금계산서, so the job ends after this single page.
        e.HasMorePages = False

        f합계금액.Dispose()
        f날짜.Dispose()
        f내용.Dispose()
        f내용_회사명_Series6.Dispose()
        f내용_사업장상호.Dispose()
        f내용_사업장상호_Series6.Dispose()
        f주소.Dispose()
        Brush1.Dispose()
        Pen1.Dispose()

    End Sub

    ''' <summary>
    ''' Resets 화면보호기_시작시간 to the current time, fills m_cls세금계산서 from the dialog through
    ''' getDialogitems, then calls process계산서발행대장기록, in that order. Any exception from these steps
    ''' is caught and passed to disErrMsg with ScreenId and a general error message, instead of
    ''' reaching the caller.
    ''' </summary>
    Private Sub process인쇄()
        Try
            g_작업환경.화면보호기_시작시간 = Date.Now

            getDialogitems(m_cls세금계산서)

            process계산서발행대장기록()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

End Class
