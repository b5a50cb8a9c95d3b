' Shows and edits a purchase tax invoice on a form with four item rows, using the cls세금계산서 object
' held in m_cls세금계산서. A caller passes data in with set세금계산서 and then calls initMe. initMe runs
' initforms, which sets the window title and print handlers, locks controls in view mode,
' recomputes each row's tax-free flag from its amounts, and copies the object into the controls.
' getDialogitems does the reverse copy from controls back into an invoice object. m_작업종류 decides
' whether the form is in add or view mode.
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports System.Runtime.InteropServices


Partial Public Class TaxInvoiceForm2
    Inherits System.Windows.Forms.Form

    Friend WithEvents dlgPageSetup As System.Windows.Forms.PageSetupDialog
    Friend WithEvents dlgPrint As System.Windows.Forms.PrintDialog
    Friend WithEvents ed사업자번호 As System.Windows.Forms.TextBox
    Friend WithEvents ed상호 As System.Windows.Forms.TextBox
    Friend WithEvents ed대표자성명 As System.Windows.Forms.TextBox
    Friend WithEvents ed종목 As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ed사업장주소 As System.Windows.Forms.TextBox
    Friend WithEvents ed업태 As System.Windows.Forms.TextBox
    Friend WithEvents ed거래처코드 As System.Windows.Forms.TextBox

#Const _DEBUG = 1

    ''' <summary>
    ''' Used as the window identity in error messages and as the key passed when a new serial number
    ''' is requested.
    ''' </summary>
    Public Const ScreenId As String = "2107-매입 세금계산서"

    ''' <summary>
    ''' A4 (210 x 297 mm) is 8.27 x 11.69 inches, so these are its size in hundredths of an inch,
    ''' the unit System.Drawing.Printing uses.
    ''' </summary>
    Public Const A4_WIDTH As Integer = 827
    Public Const A4_HEIGHT As Integer = 1169

    Dim m_str인감File As String
    Dim m_img인감 As System.Drawing.Image

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Copies the given invoice into m_cls세금계산서 rather than keeping the reference. It must run
    ''' before initMe, because initforms reads that field. On an exception it shows the error and
    ''' returns False, and the field may be left partly copied.
    ''' </summary>
    Public Function set세금계산서(ByVal 세금계산서 As cls세금계산서) As Boolean
        Dim ret As Boolean = True
        Try
            m_cls세금계산서.copyFrom(세금계산서)
        Catch e As Exception
            ret = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", e, 0)
        End Try
        Return ret
    End Function

    Private Sub initSpreadFirst()

        Dim ncType As New FarPoint.Win.Spread.CellType.NumberCellType
        Dim tcType As New FarPoint.Win.Spread.CellType.TextCellType
        tcType.WordWrap = True

        cls공통.setNumCellValue_qty(ncType, 0)

    End Sub
    ''' <summary>
    ''' Only the add and view modes get a title here. Any other m_작업종류 value keeps the title the
    ''' form already has before it goes to set윈도우제목.
    ''' </summary>
    Private Sub initFirst()

        Select Case m_작업종류
            Case DatabaseManager.cls작업종류.추가
                Me.Text = "2107-매입 세금계산서 등록"
            Case DatabaseManager.cls작업종류.조회
                Me.Text = "2107-매입 세금계산서 조회"
        End Select
        cls공통.set윈도우제목(Me, Me.Text)

        With pdoc1
            AddHandler .BeginPrint, AddressOf pd1_BeginPrint
            AddHandler .EndPrint, AddressOf pd1_EndPrint
            AddHandler .PrintPage, AddressOf pd1_PrintPage
        End With

        initSpreadFirst()

    End Sub


    ''' <summary>
    ''' In view mode the save button and the 영수/청구 choice are disabled, so the shown invoice cannot
    ''' be changed through them.
    ''' </summary>
    Private Sub initDialogItems()
        Dim bAttached As Boolean = True

        If m_작업종류 = DatabaseManager.cls작업종류.조회 Then
            btn저장.Enabled = False
            rb영수.Enabled = False
            rb청구.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Copies the invoice and the company data from g_작업환경 into the controls. Empty dates and item
    ''' names are filled with defaults so the form opens ready to save.
    ''' </summary>
    Private Sub setDialogItems(ByRef 세금계산서 As cls세금계산서)
        Dim cls세금계산서 As cls세금계산서 = 세금계산서
        Dim 회사정보 As cls회사정보

        ed책번호_권.Text = cls세금계산서.책번호_권
        ed책번호_호.Text = cls세금계산서.책번호_호

        ' An invoice without a serial number gets a new one through the ByRef argument, with
        ' series code "5". That number is then shown and saved back by getDialogitems.
        If cls세금계산서.일련번호 = "" Then
            cls계산서발행대장.get신규일련번호(ScreenId, cls세금계산서.일련번호, "5")
        End If
        ed일련번호.Text = cls세금계산서.일련번호

        회사정보 = g_작업환경.회사정보
        lb사업자번호.Text = 회사정보.사업자번호
        lb상호.Text = 회사정보.상호

        ' The supplier name and number labels are overwritten with a value from cls환경설정 in two
        ' cases: when the key check fails, or when the first three characters of the company's
        ' business number equal cls환경설정.getZero3.
        If Not g_작업환경.환경설정.valid인증키(g_작업환경) Or Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3 Then
            lb사업자번호.Text = cls환경설정.GetDecodedManSangTable
            lb상호.Text = cls환경설정.GetDecodedManSangTable
        End If

        lb대표자성명.Text = 회사정보.대표자
        lb사업장주소.Text = 회사정보.주소
        lb업태.Text = 회사정보.업태

        lb종목.Text = 회사정보.업종
        회사정보 = Nothing

        ed거래처코드.Text = cls세금계산서.거래처코드
        ed사업자번호.Text = cls세금계산서.사업자번호
        ed상호.Text = cls세금계산서.상호
        ed대표자성명.Text = cls세금계산서.대표자성명
        ed사업장주소.Text = cls세금계산서.사업장주소
        ed업태.Text = cls세금계산서.업태
        ed종목.Text = cls세금계산서.종목

        If Trim(cls세금계산서.연월일) <> "" Then
            ed년월일.Text = cls세금계산서.연월일
        Else
            ' With an empty date, the working date is used. Mid from position 3 drops the first
            ' two characters and the dashes are removed, so a yyyy-MM-dd short date pattern gives
            ' a six-digit yyMMdd value.
            ed년월일.Text = Mid(g_작업환경.작업일자.ToShortDateString, 3).Replace("-", "")
        End If

        ' The blank count is taken from the rounded supply total, so it matches the formatted
        ' total shown in the next field.
        ed공란수.Text = get공란수(cls작업환경.round_internal_계산서(cls세금계산서.합계공급가액))
        ed합계공급가액.Text = cls작업환경.format_internal_계산서(cls세금계산서.합계공급가액)
        ed합계세액.Text = cls작업환경.format_internal_계산서(cls세금계산서.합계세액)
        ed비고.Text = cls세금계산서.비고
        ed메모.Text = cls세금계산서.메모

        If Trim(cls세금계산서.월일(0)) <> "" Then
            ed월일1.Text = cls세금계산서.월일(0)
        Else
            ' Row 1 always gets a month-day. Mid from position 3 of the yyMMdd text leaves MMdd.
            ed월일1.Text = Mid$(Trim(ed년월일.Text), 3)
        End If

        ed품목1.Text = cls세금계산서.상품명(0)
        ' The configured default item name is used only for the first row, and only when that row
        ' has no product name.
        If cls세금계산서.상품명(0) = "" And g_작업환경.세금계산서_기본품목명 <> "" Then
            ed품목1.Text = g_작업환경.세금계산서_기본품목명
        End If
        ed규격1.Text = cls세금계산서.상품규격(0)
        ed수량1.Text = cls작업환경.format_internal_qty(cls세금계산서.수량(0))
        ed단가1.Text = cls작업환경.format_internal_price(cls세금계산서.단가(0))
        ed공급가액1.Text = cls작업환경.format_internal(cls세금계산서.공급가액(0))
        ed세액1.Text = cls작업환경.format_internal(cls세금계산서.세액(0))
        ' Compared with 0 so that a True stored as -1 still checks the box.
        chk비과세1.Checked = (cls세금계산서.b비과세(0) <> 0)

        If Trim(cls세금계산서.월일(1)) <> "" Then
            ed월일2.Text = cls세금계산서.월일(1)
        Else
            ' Rows 2 to 4 get the default month-day only when they have a product name, so empty
            ' rows stay blank.
            If cls세금계산서.상품명(1) <> "" Then
                ed월일2.Text = Mid$(Trim(ed년월일.Text), 3)
            Else
                ed월일2.Text = ""
            End If
        End If
        ed품목2.Text = cls세금계산서.상품명(1)
        ed규격2.Text = cls세금계산서.상품규격(1)
        ed수량2.Text = cls작업환경.format_internal_qty(cls세금계산서.수량(1))
        ed단가2.Text = cls작업환경.format_internal_price(cls세금계산서.단가(1))
        ed공급가액2.Text = cls작업환경.format_internal(cls세금계산서.공급가액(1))
        ed세액2.Text = cls작업환경.format_internal(cls세금계산서.세액(1))
        chk비과세2.Checked = (cls세금계산서.b비과세(1) <> 0)

        If Trim(cls세금계산서.월일(2)) <> "" Then
            ed월일3.Text = cls세금계산서.월일(2)
        Else
            If cls세금계산서.상품명(2) <> "" Then
                ed월일3.Text = Mid$(Trim(ed년월일.Text), 3)
            Else
                ed월일3.Text = ""
            End If
        End If

        ed품목3.Text = cls세금계산서.상품명(2)
        ed규격3.Text = cls세금계산서.상품규격(2)
        ed수량3.Text = cls작업환경.format_internal_qty(cls세금계산서.수량(2))
        ed단가3.Text = cls작업환경.format_internal_price(cls세금계산서.단가(2))
        ed공급가액3.Text = cls작업환경.format_internal(cls세금계산서.공급가액(2))
        ed세액3.Text = cls작업환경.format_internal(cls세금계산서.세액(2))
        chk비과세3.Checked = (cls세금계산서.b비과세(2) <> 0)

        If Trim(cls세금계산서.월일(3)) <> "" Then
            ed월일4.Text = cls세금계산서.월일(3)
        Else
            If cls세금계산서.상품명(3) <> "" Then
                ed월일4.Text = Mid$(Trim(ed년월일.Text), 3)
            Else
                ed월일4.Text = ""
            End If
        End If

        ed품목4.Text = cls세금계산서.상품명(3)
        ed규격4.Text = cls세금계산서.상품규격(3)
        ed수량4.Text = cls작업환경.format_internal_qty(cls세금계산서.수량(3))
        ed단가4.Text = cls작업환경.format_internal_price(cls세금계산서.단가(3))
        ed공급가액4.Text = cls작업환경.format_internal(cls세금계산서.공급가액(3))
        ed세액4.Text = cls작업환경.format_internal(cls세금계산서.세액(3))
        chk비과세4.Checked = (cls세금계산서.b비과세(3) <> 0)

        ed합계금액.Text = cls작업환경.format_internal_계산서(cls세금계산서.합계금액)
        ed현금.Text = cls작업환경.format_internal_계산서(cls세금계산서.현금)
        ed수표.Text = cls작업환경.format_internal_계산서(cls세금계산서.수표)
        ed어음.Text = cls작업환경.format_internal_계산서(cls세금계산서.어음)
        ed외상미수금.Text = cls작업환경.format_internal_계산서(cls세금계산서.외상미수금)

        rb영수.Checked = cls세금계산서.b영수
        rb청구.Checked = cls세금계산서.b청구

        ' Clears only the local reference; the caller's object keeps the values it holds.
        cls세금계산서 = Nothing

    End Sub


    ''' <summary>
    ''' checknull is given a type code for each field: "N" for the book numbers, "S" for text and
    ''' "D" for amounts, which CDbl then turns into numbers. This fills the object passed in, not
    ''' m_cls세금계산서 unless that is the argument.
    ''' </summary>
    Private Sub getDialogitems(ByRef 세금계산서 As cls세금계산서)
        Dim cls세금계산서 As cls세금계산서 = 세금계산서

        cls세금계산서.책번호_권 = cls공통.checknull(ed책번호_권.Text, "N")
        cls세금계산서.책번호_호 = cls공통.checknull(ed책번호_호.Text, "N")

        cls세금계산서.일련번호 = cls공통.checknull(ed일련번호.Text, "S")

        cls세금계산서.거래처코드 = cls공통.checknull(ed거래처코드.Text, "S")
        cls세금계산서.사업자번호 = cls공통.checknull(ed사업자번호.Text, "S")
        cls세금계산서.상호 = cls공통.checknull(ed상호.Text, "S")
        cls세금계산서.대표자성명 = cls공통.checknull(ed대표자성명.Text, "S")
        cls세금계산서.사업장주소 = cls공통.checknull(ed사업장주소.Text, "S")
        cls세금계산서.업태 = cls공통.checknull(ed업태.Text, "S")
        cls세금계산서.종목 = cls공통.checknull(ed종목.Text, "S")
        cls세금계산서.연월일 = cls공통.checknull(ed년월일.Text, "S")
        cls세금계산서.합계공급가액 = CDbl(cls공통.checknull(ed합계공급가액.Text, "D"))
        cls세금계산서.합계세액 = CDbl(cls공통.checknull(ed합계세액.Text, "D"))
        cls세금계산서.비고 = cls공통.checknull(ed비고.Text, "S")
        cls세금계산서.메모 = cls공통.checknull(ed메모.Text, "S")

        cls세금계산서.월일(0) = cls공통.checknull(ed월일1.Text, "S")
        cls세금계산서.상품명(0) = cls공통.checknull(ed품목1.Text, "S")
        cls세금계산서.상품규격(0) = cls공통.checknull(ed규격1.Text, "S")
        cls세금계산서.수량(0) = CDbl(cls공통.checknull(ed수량1.Text, "D"))
        cls세금계산서.단가(0) = CDbl(cls공통.checknull(ed단가1.Text, "D"))
        cls세금계산서.공급가액(0) = CDbl(cls공통.checknull(ed공급가액1.Text, "D"))
        cls세금계산서.세액(0) = CDbl(cls공통.checknull(ed세액1.Text, "D"))
        cls세금계산서.b비과세(0) = chk비과세1.Checked
        cls세금계산서.상품비고(0) = ""
        ' A tax-free row gets the fixed note 비과세품목, and every other row has its note emptied, so
        ' notes never carry over from earlier data.
        If cls세금계산서.b비과세(0) <> False Then cls세금계산서.상품비고(0) = "비과세품목"

        cls세금계산서.월일(1) = cls공통.checknull(ed월일2.Text, "S")
        cls세금계산서.상품명(1) = cls공통.checknull(ed품목2.Text, "S")
        cls세금계산서.상품규격(1) = cls공통.checknull(ed규격2.Text, "S")
        cls세금계산서.수량(1) = CDbl(cls공통.checknull(ed수량2.Text, "D"))
        cls세금계산서.단가(1) = CDbl(cls공통.checknull(ed단가2.Text, "D"))
        cls세금계산서.공급가액(1) = CDbl(cls공통.checknull(ed공급가액2.Text, "D"))
        cls세금계산서.세액(1) = CDbl(cls공통.checknull(ed세액2.Text, "D"))
        cls세금계산서.b비과세(1) = chk비과세2.Checked
        cls세금계산서.상품비고(1) = ""
        If cls세금계산서.b비과세(1) <> False Then cls세금계산서.상품비고(1) = "비과세품목"

        cls세금계산서.월일(2) = cls공통.checknull(ed월일3.Text, "S")
        cls세금계산서.상품명(2) = cls공통.checknull(ed품목3.Text, "S")
        cls세금계산서.상품규격(2) = cls공통.checknull(ed규격3.Text, "S")
        cls세금계산서.수량(2) = CDbl(cls공통.checknull(ed수량3.Text, "D"))
        cls세금계산서.단가(2) = CDbl(cls공통.checknull(ed단가3.Text, "D"))
        cls세금계산서.공급가액(2) = CDbl(cls공통.checknull(ed공급가액3.Text, "D"))
        cls세금계산서.세액(2) = CDbl(cls공통.checknull(ed세액3.Text, "D"))
        cls세금계산서.b비과세(2) = chk비과세3.Checked
        cls세금계산서.상품비고(2) = ""
        If cls세금계산서.b비과세(2) <> False Then cls세금계산서.상품비고(2) = "비과세품목"

        cls세금계산서.월일(3) = cls공통.checknull(ed월일4.Text, "S")
        cls세금계산서.상품명(3) = cls공통.checknull(ed품목4.Text, "S")
        cls세금계산서.상품규격(3) = cls공통.checknull(ed규격4.Text, "S")
        cls세금계산서.수량(3) = CDbl(cls공통.checknull(ed수량4.Text, "D"))
        cls세금계산서.단가(3) = CDbl(cls공통.checknull(ed단가4.Text, "D"))
        cls세금계산서.공급가액(3) = CDbl(cls공통.checknull(ed공급가액4.Text, "D"))
        cls세금계산서.세액(3) = CDbl(cls공통.checknull(ed세액4.Text, "D"))
        cls세금계산서.b비과세(3) = chk비과세4.Checked
        cls세금계산서.상품비고(3) = ""
        If cls세금계산서.b비과세(3) <> False Then cls세금계산서.상품비고(3) = "비과세품목"

        cls세금계산서.합계금액 = CDbl(cls공통.checknull(ed합계금액.Text, "D"))
        cls세금계산서.현금 = CDbl(cls공통.checknull(ed현금.Text, "D"))
        cls세금계산서.수표 = CDbl(cls공통.checknull(ed수표.Text, "D"))
        cls세금계산서.어음 = CDbl(cls공통.checknull(ed어음.Text, "D"))
        cls세금계산서.외상미수금 = CDbl(cls공통.checknull(ed외상미수금.Text, "D"))

        cls세금계산서.b영수 = rb영수.Checked
        cls세금계산서.b청구 = rb청구.Checked

        cls세금계산서 = Nothing
    End Sub

    ''' <summary>
    ''' Derives each row's tax-free flag from its amounts and overrides any stored flag. A row with
    ''' supply 10000 and tax 0 becomes True. A row with supply 10000 and tax 1000 becomes False, and
    ''' so does a row with both at 0, which is an empty row. The loop is bounded by 상품명, so the
    ''' other per-row arrays must be at least that long.
    ''' </summary>
    Private Sub check비과세(ByRef 세금계산서 As cls세금계산서)
        Dim i As Integer

        For i = 0 To UBound(세금계산서.상품명)
            With 세금계산서
                If .세액(i) = 0 Then
                    If .공급가액(i) <> 0 Then
                        .b비과세(i) = True
                    Else
                        .b비과세(i) = False
                    End If
                Else
                    .b비과세(i) = False
                End If
            End With
        Next

    End Sub

    ''' <summary>
    ''' check비과세 has to run before setDialogItems so the checkboxes show the derived flags. This
    ''' always returns True; a failure comes out as an exception, which initMe catches.
    ''' </summary>
    Public Function initforms() As Boolean

        Dim ret As Boolean = True

        initFirst()

        initDialogItems()

        check비과세(m_cls세금계산서)
        setDialogItems(m_cls세금계산서)

        Return ret

    End Function
    Public Sub initMe()

        Dim ret As Boolean = True

        Try
            ret = initforms()

        Catch e As Exception
            ret = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", e, 0)
        End Try
        ' Any failure marks m_b오류발생 and closes the form, so a caller can check that flag after
        ' initMe returns.
        If Not ret Then
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Both print event handlers have empty bodies. The drawing happens in pd1_PrintPage.
    ''' </summary>
    Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) _
        Handles pdoc1.BeginPrint
    End Sub

    Private Sub pd1_EndPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) _
        Handles pdoc1.EndPrint
    End Sub

    ''' <summary>
    ''' Delegates to cls작업환경.mm2punit to turn millimetres into print units, with the result returned
    ''' as an Integer. unit2mm below is the inverse through punit2mm.
    ''' </summary>
    Private Function mm2unit( _
             ByVal mm As Double) As Integer

        mm2unit = cls작업환경.mm2punit(mm)

    End Function
    Private Function unit2mm( _
             ByVal unit As Double) As Integer

        unit2mm = cls작업환경.punit2mm(unit)

    End Function


End Class
