' Moves tax-invoice data between this form's input boxes and a cls세금계산서 record, and provides small
' helpers for print layout. initMe runs initforms inside a Try block. initforms calls the setup
' routines in a fixed order: it works out each item line's tax-exempt flag from its amounts before
' the record is passed to setDialogItems. getDialogitems reads the header, the four fixed item
' rows, the totals and the payment fields back into the record. If setup throws, the error is
' reported, m_b오류발생 is set and the form closes.
Imports System.Drawing.Printing
Partial Public Class TaxInvoiceForm '세금계산서
    Inherits System.Windows.Forms.Form
    '----------------------------------------------------------------------------------------------------
    ' Common Constant Variable Declaration Part                                         
    '----------------------------------------------------------------------------------------------------

    '----------------------------------------------------------------------------------------------------
    ' Internal Variable Declaration Part
    '----------------------------------------------------------------------------------------------------

    '----------------------------------------------------------------------------------------------------
    ' Dialog Items Process Part
    '----------------------------------------------------------------------------------------------------
    Private Sub getDialogitems(ByRef 세금계산서 As cls세금계산서)
        ' Text values go through checknull with a type code before conversion. "N" is used for the
        ' book numbers, which are converted with CInt. "D" is used for amounts and quantities,
        ' which are converted with CDbl. "S" is used for plain text, which is stored as it stands.
        With 세금계산서
            .책번호_권 = CInt(cls공통.checknull(ed책번호_권.Text, "N"))
            .책번호_호 = CInt(cls공통.checknull(ed책번호_호.Text, "N"))
            .일련번호 = cls공통.checknull(ed일련번호.Text, "S")
            .거래처코드 = cls공통.checknull(ed거래처코드.Text, "S")
            .사업자번호 = cls공통.checknull(ed사업자번호.Text, "S")
            .상호 = cls공통.checknull(ed상호.Text, "S")
            .대표자성명 = cls공통.checknull(ed대표자성명.Text, "S")
            .사업장주소 = cls공통.checknull(ed사업장주소.Text, "S")
            .업태 = cls공통.checknull(ed업태.Text, "S")
            .종목 = cls공통.checknull(ed종목.Text, "S")
            .연월일 = cls공통.checknull(ed연월일.Text, "S")
            .합계공급가액 = CDbl(cls공통.checknull(ed합계공급가액.Text, "D"))
            .합계세액 = CDbl(cls공통.checknull(ed합계세액.Text, "D"))
            .비고 = cls공통.checknull(ed비고.Text, "S")
            .메모 = cls공통.checknull(ed메모.Text, "S")
            ' Dialog row n maps to array index n-1 for the four item rows. 상품비고 is cleared first
            ' and set to the tax-exempt label only when that row's checkbox is ticked, so an
            ' unticked row never keeps an old label.
            .월일(0) = cls공통.checknull(ed월일1.Text, "S")
            .상품명(0) = cls공통.checknull(ed품목1.Text, "S")
            .상품규격(0) = cls공통.checknull(ed규격1.Text, "S")
            .수량(0) = CDbl(cls공통.checknull(ed수량1.Text, "D"))
            .단가(0) = CDbl(cls공통.checknull(ed단가1.Text, "D"))
            .공급가액(0) = CDbl(cls공통.checknull(ed공급가액1.Text, "D"))
            .세액(0) = CDbl(cls공통.checknull(ed세액1.Text, "D"))
            .b비과세(0) = chk비과세1.Checked
            .상품비고(0) = ""
            If .b비과세(0) Then
                .상품비고(0) = "비과세품목"
            End If

            .월일(1) = cls공통.checknull(ed월일2.Text, "S")
            .상품명(1) = cls공통.checknull(ed품목2.Text, "S")
            .상품규격(1) = cls공통.checknull(ed규격2.Text, "S")
            .수량(1) = CDbl(cls공통.checknull(ed수량2.Text, "D"))
            .단가(1) = CDbl(cls공통.checknull(ed단가2.Text, "D"))
            .공급가액(1) = CDbl(cls공통.checknull(ed공급가액2.Text, "D"))
            .세액(1) = CDbl(cls공통.checknull(ed세액2.Text, "D"))
            .b비과세(1) = chk비과세2.Checked
            .상품비고(1) = ""
            If .b비과세(1) Then
                .상품비고(1) = "비과세품목"
            End If

            .월일(2) = cls공통.checknull(ed월일3.Text, "S")
            .상품명(2) = cls공통.checknull(ed품목3.Text, "S")
            .상품규격(2) = cls공통.checknull(ed규격3.Text, "S")
            .수량(2) = CDbl(cls공통.checknull(ed수량3.Text, "D"))
            .단가(2) = CDbl(cls공통.checknull(ed단가3.Text, "D"))
            .공급가액(2) = CDbl(cls공통.checknull(ed공급가액3.Text, "D"))
            .세액(2) = CDbl(cls공통.checknull(ed세액3.Text, "D"))
            .b비과세(2) = chk비과세3.Checked
            .상품비고(2) = ""
            If .b비과세(2) Then
                .상품비고(2) = "비과세품목"
            End If

            .월일(3) = cls공통.checknull(ed월일4.Text, "S")
            .상품명(3) = cls공통.checknull(ed품목4.Text, "S")
            .상품규격(3) = cls공통.checknull(ed규격4.Text, "S")
            .수량(3) = CDbl(cls공통.checknull(ed수량4.Text, "D"))
            .단가(3) = CDbl(cls공통.checknull(ed단가4.Text, "D"))
            .공급가액(3) = CDbl(cls공통.checknull(ed공급가액4.Text, "D"))
            .세액(3) = CDbl(cls공통.checknull(ed세액4.Text, "D"))
            .b비과세(3) = chk비과세4.Checked
            .상품비고(3) = ""
            If .b비과세(3) Then
                .상품비고(3) = "비과세품목"
            End If

            .합계금액 = CDbl(cls공통.checknull(ed합계금액.Text, "D"))
            .현금 = CDbl(cls공통.checknull(ed현금.Text, "D"))
            .수표 = CDbl(cls공통.checknull(ed수표.Text, "D"))
            .어음 = CDbl(cls공통.checknull(ed어음.Text, "D"))
            .외상미수금 = CDbl(cls공통.checknull(ed외상미수금.Text, "D"))
            ' The receipt and claim options are stored as two separate flags, each taken from its
            ' own radio button.
            .b영수 = rb영수.Checked
            .b청구 = rb청구.Checked

        End With
    End Sub

    ''' <summary>
    ''' Overwrites every line's tax-exempt flag using only the amounts. A line is exempt only when
    ''' its tax is zero and its supply amount is not. For example, supply 10000 with tax 0 gives
    ''' True, both 0 (an empty row) gives False, and tax 1000 gives False. The loop bound comes from
    ''' 상품명, so the 세액, 공급가액 and b비과세 arrays must be at least that long.
    ''' </summary>
    Private Sub check비과세(ByRef 세금계산서 As cls세금계산서)
        For i As Integer = 0 To UBound(세금계산서.상품명)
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
    ''' b_ErrorState is never set to False here, so this returns True; failures reach initMe only as
    ''' exceptions. check비과세 must run before setDialogItems so the dialog receives the derived flags
    ''' rather than stored ones.
    ''' </summary>
    Public Function initforms() As Boolean
        Dim b_ErrorState As Boolean = True
        '//폼초기화
        initFirst()
        '//전달항목초기화
        initDialogItems()
        '//비과세 유무 확인
        check비과세(m_cls세금계산서)
        '//세금계산서
        setDialogItems(m_cls세금계산서)
        '//거래품목 사용여부
        If chk거래품목.Checked = True Then
            do거래품목사용여부()
        End If

        initforms = b_ErrorState
    End Function

    Public Sub initMe()
        Dim b_ErrorState As Boolean = True


        ' Any exception from setup is reported under SCR_ID, and the failure is recorded in
        ' m_b오류발생 before the form closes.
        Try
            b_ErrorState = initforms()
        Catch ex As Exception
            b_ErrorState = False
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        If b_ErrorState = False Then
            m_b오류발생 = True
            Me.Close()
        End If
    End Sub

    Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As PrintEventArgs) Handles pdoc1.BeginPrint

    End Sub

    Private Sub pd1_EndPrint(ByVal Sender As Object, ByVal e As PrintEventArgs) Handles pdoc1.EndPrint

    End Sub


    ''' <summary>
    ''' Converts millimetres to print units through cls작업환경, narrowing to Single on the way in. CInt
    ''' then rounds to a whole unit, with halves going to the nearest even number.
    ''' </summary>
    Private Function mm2unit(ByVal mm As Double) As Integer
        Return CInt(cls작업환경.mm2punit(CSng(mm)))
    End Function

    ''' <summary>
    ''' Inverse of mm2unit; the result is also rounded to a whole millimetre.
    ''' </summary>
    Private Function unit2mm(ByVal unit As Double) As Integer
        Return CInt(cls작업환경.punit2mm(CSng(unit)))
    End Function

    ''' <summary>
    ''' 금액에 대한 공란수
    ''' </summary>
    ''' <param name="d금액"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function get공란수(ByVal d금액 As Double) As String
        ' Returns a circled digit for how many of 11 amount positions are left blank. For example,
        ' a rounded amount of 1234567 has 7 characters, giving 11 - 7 = 4 and so "④". Any sign or
        ' decimal point also counts as a character.
        Dim s금액 As String = CStr(cls작업환경.round_internal_계산서(d금액))

        ' The function result briefly holds the count as text before it is replaced by the symbol.
        ' A length of 11 gives 0 and a longer length gives a negative count; both return an empty
        ' string.
        get공란수 = CStr(11 - s금액.Length)
        Select Case CInt(get공란수)
            Case CType("0", Integer)
                get공란수 = ""
            Case CType("1", Integer)
                get공란수 = "①"
            Case CType("2", Integer)
                get공란수 = "②"
            Case CType("3", Integer)
                get공란수 = "③"
            Case CType("4", Integer)
                get공란수 = "④"
            Case CType("5", Integer)
                get공란수 = "⑤"
            Case CType("6", Integer)
                get공란수 = "⑥"
            Case CType("7", Integer)
                get공란수 = "⑦"
            Case CType("8", Integer)
                get공란수 = "⑧"
            Case CType("9", Integer)
                get공란수 = "⑨"
            Case CType("10", Integer)
                get공란수 = "⑩"
            Case Else
                get공란수 = ""
        End Select

    End Function
End Class
