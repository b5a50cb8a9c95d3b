' Shows one tax invoice in a form and prints it. set세금계산서 loads the invoice into m_cls세금계산서
' through copyFrom. initFirst sets the window title from m_작업종류, attaches the pdoc1 print
' handlers, runs loadConfig and, only when electronic invoicing is enabled, creates the EB
' connector. initDialogItems selects the configured printer and locks the controls in 조회 mode.
' setDialogItems copies an invoice's header, four item rows, totals and payment fields into the
' controls. loadConfig and saveConfig keep checkbox states per screen, keyed by SCR_ID.
Partial Public Class TaxInvoiceForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents lb사업자번호 As System.Windows.Forms.Label
    Friend WithEvents ed품목1 As System.Windows.Forms.TextBox
    Friend WithEvents ed합계공급가액 As System.Windows.Forms.TextBox
    Friend WithEvents btn인쇄 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents dlgPrintPreview As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents ed합계세액 As System.Windows.Forms.TextBox
    Friend WithEvents ed월일1 As System.Windows.Forms.TextBox
    Friend WithEvents ed합계금액 As System.Windows.Forms.TextBox
    Friend WithEvents dlgPageSetup As System.Windows.Forms.PageSetupDialog
    Friend WithEvents ed일련번호 As System.Windows.Forms.TextBox
    Friend WithEvents dlgPrint As System.Windows.Forms.PrintDialog
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ed사업자번호 As System.Windows.Forms.TextBox
    Friend WithEvents ed상호 As System.Windows.Forms.TextBox
    Friend WithEvents ed대표자성명 As System.Windows.Forms.TextBox
    Friend WithEvents lb종목 As System.Windows.Forms.Label
    Friend WithEvents ed종목 As System.Windows.Forms.TextBox
    Friend WithEvents ed사업장주소 As System.Windows.Forms.TextBox
    Friend WithEvents ed업태 As System.Windows.Forms.TextBox
    Friend WithEvents rb영수 As System.Windows.Forms.RadioButton
    Friend WithEvents rb청구 As System.Windows.Forms.RadioButton
    Friend WithEvents ed거래처코드 As System.Windows.Forms.TextBox
    Friend WithEvents ed공란수 As System.Windows.Forms.TextBox
    Friend WithEvents ed비고 As System.Windows.Forms.TextBox
    Friend WithEvents ed월일4 As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents pdoc1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents ed월일3 As System.Windows.Forms.TextBox
    Friend WithEvents lb상호 As System.Windows.Forms.Label
    Friend WithEvents ed월일2 As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ed세액1 As System.Windows.Forms.TextBox
    Friend WithEvents ed프린터명 As System.Windows.Forms.TextBox
    Friend WithEvents lb업태 As System.Windows.Forms.Label
    Friend WithEvents ed공급가액1 As System.Windows.Forms.TextBox
    Friend WithEvents chk미리보기 As System.Windows.Forms.CheckBox
    Friend WithEvents ed수량1 As System.Windows.Forms.TextBox
    Friend WithEvents lb대표자성명 As System.Windows.Forms.Label
    Friend WithEvents btn닫기 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lb사업장주소 As System.Windows.Forms.Label
    Friend WithEvents ed단가1 As System.Windows.Forms.TextBox
    Friend WithEvents ed규격1 As System.Windows.Forms.TextBox
    Friend WithEvents cb프린터리스트 As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' SCR_ID is the key used for error messages, the per-folder config settings, the window title
    ''' prefix and new serial number requests.
    ''' </summary>
    Public Const SCR_ID As String = "2106-세금계산서"

    'PB-2016-4362 변수추가
    'PB-2015-5101 변수추가

    '@@@전자세금계산서
    Private _ebConnector As EB_CONNECTORLib.EB_Connector

    Public Const A4_WIDTH As Integer = 827
    Public Const A4_HEIGHT As Integer = 1169

    Private m_str인감File As String
    Private m_img인감 As System.Drawing.Image
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The argument is handed to copyFrom on the existing m_cls세금계산서, so the field keeps its own
    ''' object. Any exception is reported under SCR_ID and makes the function return False.
    ''' </summary>
    Public Function set세금계산서(ByVal 세금계산서 As cls세금계산서) As Boolean
        Dim bValue As Boolean = True
        Try
            m_cls세금계산서.copyFrom(세금계산서)

        Catch ex As Exception
            bValue = False
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        Return bValue
    End Function


    Private Sub initSpreadFirst()
        Dim C As FarPoint.Win.Spread.CellType.TextCellType
        Dim N As FarPoint.Win.Spread.CellType.NumberCellType

        C = New FarPoint.Win.Spread.CellType.TextCellType
        C.WordWrap = True


        N = New FarPoint.Win.Spread.CellType.NumberCellType
        cls공통.setNumCellValue_qty(N, 0)

    End Sub

    Private Sub setTooltips()
        ToolTip1.SetToolTip(chk미리보기, "미리보기를 체크하고 인쇄를 실행하면 미리보기가 수행됩니다." & vbCrLf _
        & "미리보기를 수행해도 발행된 계산서는 발행내역에 저장됩니다.")

        ToolTip1.SetToolTip(chk저장여부, "발행된 계산서를 발행내역에 저장할 것인지에 대한 여부를 지정합니다." & vbCrLf & vbCrLf _
        & "인쇄가 잘못되어 다시 발행할 경우 저장여부 체크를 지우고 인쇄하면" & vbCrLf _
        & "계산서 발행내역에 저장되지 않습니다.")
    End Sub
    ''' <summary>
    ''' When m_b거래품목사용수동설정 is set, the in-memory m_b거래품목사용 wins over the stored setting. Otherwise
    ''' an empty stored value counts as True.
    ''' </summary>
    Private Sub loadConfig()
        Dim s As String

        If m_b거래품목사용수동설정 Then
            chk거래품목.Checked = m_b거래품목사용
        Else


            s = cls공통.checknull(cls환경설정.getConfigString폴더별(환경변수명.거래품목사용, SCR_ID), "S") '기본값이 True이다.
            ' The comparison ignores case, so "TRUE" or "true" checks the box. Any other text,
            ' such as "0" or "no", clears it.
            If (s = "" Or s.ToLower = Boolean.TrueString.ToLower) Then
                chk거래품목.Checked = True
            Else
                chk거래품목.Checked = False
            End If
        End If

        '금액반올림
        s = cls공통.checknull(cls환경설정.getConfigString폴더별(환경변수명.금액반올림, SCR_ID), "S") '기본값이 True이다.
        If (s = "" Or s.ToLower = Boolean.TrueString.ToLower) Then
            chk금액반올림.Checked = True
        Else
            chk금액반올림.Checked = False
        End If

        '@@@발행없이저장만
        s = cls공통.checknull(cls환경설정.getConfigString폴더별("", SCR_ID), "S") '기본값이 True이다.
        ' An empty value becomes True here. Only a case-insensitive "false" clears chk저장만; any
        ' other text leaves it checked.
        If (s = "") Then s = Boolean.TrueString
        If (s.ToLower = Boolean.FalseString.ToLower) Then
            chk저장만.Checked = False
        Else
            chk저장만.Checked = True
        End If

        ' The button caption follows the chk저장만 state just loaded: "저장(F9)" when checked and
        ' "발행(F9)" otherwise.
        If chk저장만.Checked = True Then
            btn인쇄.Text = "저장(F9)"
        Else
            btn인쇄.Text = "발행(F9)"
        End If

    End Sub
    ''' <summary>
    ''' Boolean.ToString writes "True" or "False". loadConfig reads these back through its
    ''' case-insensitive comparisons.
    ''' </summary>
    Private Sub saveConfig()
        '거래품목 사용
        cls환경설정.setConfigString폴더별(환경변수명.거래품목사용, chk거래품목.Checked.ToString, SCR_ID)

        '금액 반올림
        cls환경설정.setConfigString폴더별(환경변수명.금액반올림, chk금액반올림.Checked.ToString, SCR_ID)

        '@@@발행없이저장만
        'PB-2016-2222_변경
        cls환경설정.setConfigString폴더별("발행없이저장만", chk저장만.Checked.ToString, SCR_ID)

    End Sub
    Private Sub initFirst()
        Dim f As Form
        Dim pdoc As System.Drawing.Printing.PrintDocument


        ' Any other 작업종류 value leaves Me.Text as it was before it is passed to set윈도우제목.
        Select Case m_작업종류
            Case DatabaseManager.cls작업종류.추가
                Me.Text = SCR_ID & " [발행]"
            Case DatabaseManager.cls작업종류.수정
                Me.Text = SCR_ID & " [취소 후 재발행]"
            Case DatabaseManager.cls작업종류.조회
                Me.Text = SCR_ID & " [조회]"
        End Select

        f = Me
        cls공통.set윈도우제목(f, Me.Text)

        ' AddHandler adds handlers on every call. If initFirst ran twice, each print event would
        ' fire its handler twice.
        pdoc = pdoc1

        With pdoc
            AddHandler .BeginPrint, AddressOf pd1_BeginPrint
            AddHandler .EndPrint, AddressOf pd1_EndPrint
            AddHandler .PrintPage, AddressOf pd1_PrintPage
        End With
        ' Clearing the local variable does not detach anything, because the handlers stay on
        ' pdoc1.
        pdoc = Nothing

        initSpreadFirst()
        '미리보기
        chk미리보기.Visible = True

        '구성파일 가져오기
        loadConfig()

        ' The connector is created only when electronic invoicing is enabled, so any code using
        ' _ebConnector must first check the same flag.
        If Common.g_작업환경.세금계산서_bEB사용여부 Then
            _ebConnector = New EB_CONNECTORLib.EB_ConnectorClass
        End If


    End Sub
    Private Sub initDialogItems()
        Dim pset As System.Drawing.Printing.PrinterSettings
        Dim valid_p As Boolean = True
        '구성파일 프린터 설정
        ed프린터명.Text = Common.g_작업환경.세금계산서_프린터명
        valid_p = cls인쇄.load프린터리스트(Me.cb프린터리스트, Common.g_작업환경.세금계산서_프린터명)

        With Me.pdoc1
            pset = .PrinterSettings
            ' An invalid configured name is skipped. pdoc1 then keeps its current printer, and the
            ' combo keeps whatever load프린터리스트 left in it.
            If cls인쇄.valid프린터명(Common.g_작업환경.세금계산서_프린터명) Then
                pset.PrinterName = Common.g_작업환경.세금계산서_프린터명
                cb프린터리스트.Text = pset.PrinterName
            End If
        End With
        pset = Nothing

        ' In 조회 mode the form becomes view-only: printing, preview, saving, item options and the
        ' 영수/청구 choice are all disabled.
        If m_작업종류 = DatabaseManager.cls작업종류.조회 Then
            btn인쇄.Enabled = False
            chk미리보기.Enabled = False
            chk저장여부.Enabled = False
            chk거래품목.Enabled = False
            rb영수.Enabled = False
            rb청구.Enabled = False
        End If

        '@@@전자세금계산서
        If Common.g_작업환경.세금계산서_bEB사용여부 Then
            lbEBTitle.Visible = True
            chk종이세금계산서.Checked = False
        Else
            lbEBTitle.Visible = False
            chk종이세금계산서.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' 세금계산서 is passed ByRef, and an empty 일련번호 gets a new value written back into the caller's
    ''' object. The contact line below reads m_cls세금계산서, not this argument.
    ''' </summary>
    Private Sub setDialogItems(ByRef 세금계산서 As cls세금계산서)
        Dim i As Integer

        With 세금계산서
            ed책번호_권.Text = CStr(.책번호_권)
            ed책번호_호.Text = CStr(.책번호_호)

            ' A new serial number is requested under SCR_ID with "2". It is stored on the invoice
            ' before it is shown, so later saves see the same number.
            If .일련번호 = "" Then
                cls계산서발행대장.get신규일련번호(SCR_ID, .일련번호, "2")
            End If
            ed일련번호.Text = .일련번호

            With Common.g_작업환경.회사정보
                lb사업자번호.Text = .사업자번호
                lb상호.Text = .상호
                'PB-2016-6071 추가
                If Not Common.g_작업환경.환경설정.valid인증키(Common.g_작업환경) Or Mid(Common.g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3() Then
                    lb사업자번호.Text = cls환경설정.GetDecodedManSangTable()
                    lb상호.Text = cls환경설정.GetDecodedManSangTable()
                End If


                lb대표자성명.Text = .대표자
                lb사업장주소.Text = .주소
                lb업태.Text = .업태
                lb종목.Text = .업종
            End With

            ed거래처코드.Text = .거래처코드
            ed사업자번호.Text = .사업자번호
            ed상호.Text = .상호
            ed대표자성명.Text = .대표자성명
            ed사업장주소.Text = .사업장주소
            ed업태.Text = .업태
            ed종목.Text = .종목
            'PB-2016-6071 추가
            lb담당자.Text = m_cls세금계산서.담당자명 & "," & m_cls세금계산서.담당자이메일 & "," & m_cls세금계산서.담당자SMS
            If Trim(.연월일) <> "" Then
                ed연월일.Text = .연월일
            Else
                ' The fallback cuts two characters off the short date and strips dashes. A
                ' "yyyy-MM-dd" format becomes "yyMMdd", but other culture formats give other
                ' shapes.
                ed연월일.Text = Mid(Common.g_작업환경.작업일자.ToShortDateString, 3).Replace("-", "")
            End If

            ' The blank-count field is derived from the rounded total supply amount, while the
            ' total box shows the formatted unrounded value.
            ed공란수.Text = get공란수(cls작업환경.round_internal_계산서(.합계공급가액))
            ed합계공급가액.Text = cls작업환경.format_internal_계산서(.합계공급가액)
            ed합계세액.Text = cls작업환경.format_internal_계산서(.합계세액)
            ed비고.Text = .비고
            ed메모.Text = .메모

            ' ed연월일 must be filled before this point, because each row's default date is
            ' Mid(ed연월일, 3). For example, "yyMMdd" becomes "MMdd".
            If Trim(.월일(0)) <> "" Then
                ed월일1.Text = .월일(0)
            Else
                ed월일1.Text = Mid(Trim(ed연월일.Text), 3)
            End If
            ed품목1.Text = .상품명(0)
            ' The configured default product name applies only to row 1, and only when its 상품명 is
            ' empty.
            If .상품명(0) = "" And Common.g_작업환경.세금계산서_기본품목명 <> "" Then
                ed품목1.Text = Common.g_작업환경.세금계산서_기본품목명
            End If

            ed규격1.Text = .상품규격(0)
            ed수량1.Text = cls작업환경.format_internal_qty(.수량(0))
            ed단가1.Text = cls작업환경.format_internal_price(.단가(0))
            ed공급가액1.Text = cls작업환경.format_internal_계산서(.공급가액(0))
            ed세액1.Text = cls작업환경.format_internal_계산서(.세액(0))
            ' Any nonzero b비과세 value counts as tax-exempt.
            chk비과세1.Checked = (.b비과세(0) <> 0)

            ' Rows 2 to 4 get a default date only when the row has a product name. This keeps
            ' empty rows blank, unlike row 1, which always gets a date.
            If Trim(.월일(1)) <> "" Then
                ed월일2.Text = .월일(1)
            Else
                If .상품명(1) <> "" Then
                    ed월일2.Text = Mid(Trim(ed연월일.Text), 3)
                Else
                    ed월일2.Text = ""
                End If

            End If
            ed품목2.Text = .상품명(1)
            ed규격2.Text = .상품규격(1)
            ed수량2.Text = cls작업환경.format_internal_qty(.수량(1))
            ed단가2.Text = cls작업환경.format_internal_price(.단가(1))
            ed공급가액2.Text = cls작업환경.format_internal_계산서(.공급가액(1))
            ed세액2.Text = cls작업환경.format_internal_계산서(.세액(1))
            chk비과세2.Checked = (.b비과세(1) <> 0)

            If Trim(.월일(2)) <> "" Then
                ed월일3.Text = .월일(2)
            Else
                If .상품명(2) <> "" Then
                    ed월일3.Text = Mid(Trim(ed연월일.Text), 3)
                Else
                    ed월일3.Text = ""
                End If
            End If
            ed품목3.Text = .상품명(2)
            ed규격3.Text = .상품규격(2)
            ed수량3.Text = cls작업환경.format_internal_qty(.수량(2))
            ed단가3.Text = cls작업환경.format_internal_price(.단가(2))
            ed공급가액3.Text = cls작업환경.format_internal_계산서(.공급가액(2))
            ed세액3.Text = cls작업환경.format_internal_계산서(.세액(2))
            chk비과세3.Checked = (.b비과세(2) <> 0)

            If Trim(.월일(3)) <> "" Then
                ed월일4.Text = .월일(3)
            Else
                If .상품명(3) <> "" Then
                    ed월일4.Text = Mid(Trim(ed연월일.Text), 3)
                Else
                    ed월일4.Text = ""
                End If
            End If
            ed품목4.Text = .상품명(3)
            ed규격4.Text = .상품규격(3)
            ed수량4.Text = cls작업환경.format_internal_qty(.수량(3))
            ed단가4.Text = cls작업환경.format_internal_price(.단가(3))
            ed공급가액4.Text = cls작업환경.format_internal_계산서(.공급가액(3))
            ed세액4.Text = cls작업환경.format_internal_계산서(.세액(3))
            chk비과세4.Checked = (.b비과세(3) <> 0)

            ed합계금액.Text = cls작업환경.format_internal_계산서(.합계금액)


            'PB-2014-5713 발행시에는 updateNativeCalcInfo가 호출되지 않는다.
            '따라서 이곳에서 결제내역을 설정한다.
            If Common.g_작업환경.세금계산서_결제내역_표시여부 Then
                ' The same 계산서 formatting is used for the payment fields as for the totals. When
                ' display is turned off, all four are cleared.
                ed현금.Text = cls작업환경.format_internal_계산서(.현금)
                ed수표.Text = cls작업환경.format_internal_계산서(.수표)
                ed어음.Text = cls작업환경.format_internal_계산서(.어음)
                ed외상미수금.Text = cls작업환경.format_internal_계산서(.외상미수금)
            Else
                ed현금.Text = ""
                ed수표.Text = ""
                ed어음.Text = ""
                'PB-2017-6437 추가
                ed외상미수금.Text = ""

            End If

            ' Both radio buttons are set directly from the invoice. If both flags are False,
            ' neither option is selected.
            rb영수.Checked = .b영수
            rb청구.Checked = .b청구

        End With

    End Sub

End Class
