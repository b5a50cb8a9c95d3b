' Builds and tears down the client master form, holds the layout state used for printing, runs a
' print dialog and preview with optional work-event logging, and opens related ledger and summary
' forms. The two print entry methods set 인쇄종류 before calling process인쇄, so that field must be
' assigned first. The form-opening methods copy the code and name from m_거래처 into the new form
' only when the grid spread거래처마스터 has rows. get다음신규거래처코드 prepares the editor fields for a new
' client.
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System.Windows.Forms.MessageBox
Partial Public Class ClientMasterForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form 디자이너에 필요한 코드입니다. "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Designer components are released only on an explicit dispose (disposing True), and the base
    ''' class is always called afterwards.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Windows Form 디자이너에 필요합니다.

#End Region

    ''' <summary>
    ''' Holds 23 captions, with "사용자아이디" first and "ID" last.
    ''' </summary>
    Private strFieldArray() As String = {"사용자아이디", "거래처코드", "거래처명", "사업자번호", "상호", "대표자명", "대표자긴급전화", "담당자명", "담당자긴급전화", "전화", "긴급전화", "팩스", "전자우편", "전자우편2", "상가명_동", "외상잔액", "미수금잔액", "주소", "사업장우편번호", "사업장주소", "업태", "업종", "ID"}

    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False
    ''' <summary>
    ''' The form starts in 조회 mode.
    ''' </summary>
    Private m_str작업종류 As String = DatabaseManager.cls작업종류.조회
    Public m_str거래처구분 As String = ""
    Public m_str거래처구분명 As String = ""
    Public m_str거래처명 As String = ""
    Private m_사용권한 As New cls사용권한("")
    Private m_거래처 As New cls거래처마스터("")
    Private m_거래처여신한도 As New cls거래처여신한도(ScreenId)
    Private m_bDoEvents As Boolean = False
    Private m_dlgStatus As New ProgressForm

    ''' <summary>
    ''' These fonts are built with GraphicsUnit.Millimeter, so their sizes (2.0 to 50.0) are
    ''' millimetres and not points.
    ''' </summary>
    Private FSIZE_자료 As Single = 3.0F
    Private base_x As Integer = 0
    Private base_y As Integer = 0
    Private current_row As Integer = 0
    Private page_no As Integer = 0
    Private _linePen As New Pen(Color.Black)
    Private font1 As New Font("돋움", 2.0F, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font제목 As New Font("굴림", 5.0F, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Millimeter)
    Private font거래처 As New Font("돋움", 3.3F, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font자료타이틀 As New Font("굴림", 3.3F, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font상호 As New Font("돋움", 4.0F, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font페이지 As New Font("돋움", 3.3F, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private fontDemo As New Font("굴림", 50.0F, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private brush As New SolidBrush(Color.Black)
    Private lgBrush As New SolidBrush(Color.LightGray)
    Private demoBrush As New SolidBrush(Color.LightPink)
    ''' <summary>
    ''' The default is 거래처정보, and process거래처정보인쇄 and process사업자정보인쇄 overwrite it before each print
    ''' run.
    ''' </summary>
    Private 인쇄종류 As enum인쇄종류 = enum인쇄종류.거래처정보
    ''' <summary>
    ''' Declared with upper bound 10, so both row arrays have 11 slots, indexed 0 to 10.
    ''' </summary>
    Private str행자료(10) As String
    Private b행자료존재(10) As Boolean
    Private bFirstTime As Boolean = True

    Private Sub process인쇄()
        Dim str작업내용 As String = "거래처 인쇄"
        Dim str작업구분 As String = "자료 인쇄"
        Dim b인쇄 As Boolean
        Dim dlgResult As DialogResult

        Try
            b인쇄 = False

            With UltraPrintDocument1
                .DocumentName = ScreenId
                ' The configured printer is applied only when cls인쇄.valid프린터명 accepts it.
                ' Otherwise the document keeps its current printer.
                If cls인쇄.valid프린터명(Common.g_작업환경.일반보고서_프린터명) Then
                    .PrinterSettings.PrinterName = Common.g_작업환경.일반보고서_프린터명
                End If

                With .DefaultPageSettings
                    .Landscape = False
                    ' Colour output follows what the selected printer reports it supports.
                    .Color = .PrinterSettings.SupportsColor
                End With

                With PrintDialog1
                    .AllowSomePages = True
                    .Document = UltraPrintDocument1
                    ' Only OK from the print dialog goes on to preview and logging. Cancel ends
                    ' the method with nothing logged.
                    If .ShowDialog() = DialogResult.OK Then
                        b인쇄 = True
                    End If
                End With
            End With

            If b인쇄 Then
                If Common.g_작업환경.b로그기록여부_출력 Then
                    str작업구분 = "자료 인쇄"
                    str작업내용 = "거래처 인쇄"
                    cls작업이벤트.write레코드(ScreenId, Common.g_작업환경.작업자아이디, str작업내용 & " 시작", str작업구분, "1", "", 0)
                End If

                ' The document is shown through the maximized preview dialog, not sent straight to
                ' the printer.
                With PrintPreviewDialog1
                    .WindowState = FormWindowState.Maximized
                    .Document = UltraPrintDocument1
                    dlgResult = .ShowDialog()
                End With

                ' The "성공" record is written once the preview closes, whatever dlgResult holds.
                If Common.g_작업환경.b로그기록여부_출력 Then
                    cls작업이벤트.write레코드(ScreenId, Common.g_작업환경.작업자아이디, str작업내용 & " 성공", str작업구분, "1", "", 0)
                End If
            End If
        Catch ex As Exception
            ' Any exception in the dialogs or logging writes a "실패" record when logging is on,
            ' shows the error and is not rethrown.
            If Common.g_작업환경.b로그기록여부_출력 Then
                cls작업이벤트.write레코드(ScreenId, Common.g_작업환경.작업자아이디, str작업내용 & " 실패", str작업구분, "1", "", 0)
            End If
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process거래처정보인쇄()
        ' Returns without printing when the toolbar tool is disabled, so this path does nothing
        ' while that tool is off.
        If Not ToolbarsManager.Tools("거래처정보인쇄").SharedProps.Enabled Then
            Exit Sub
        End If
        인쇄종류 = enum인쇄종류.거래처정보
        process인쇄()
    End Sub

    Private Sub process사업자정보인쇄()
        If Not ToolbarsManager.Tools("사업자정보인쇄").SharedProps.Enabled Then
            Exit Sub
        End If
        인쇄종류 = enum인쇄종류.사업자정보
        process인쇄()
    End Sub

    Private Sub process종료()
        Close()
    End Sub

    Private Sub process세금계산서발행내역()
        Dim frm As New ElectronicDocumentForm
        ' The new form gets a caller id from cls공통.getScrId rather than the raw ScreenId.
        frm.m_strCallerID = cls공통.getScrId(ScreenId)
        frm.Show()
    End Sub

    Private Sub process거래처외상잔액()
        Dim frm As New BalanceReceivableForm
        frm.m_strCallerID = cls공통.getScrId(ScreenId)
        frm.Show()
    End Sub

    Private Sub process거래처원장()
        Dim frm As New ClientLedgerForm(False)
        frm.m_strCallerID = cls공통.getScrId(ScreenId)
        frm.m_str거래처코드 = ""
        ' With an empty grid the code stays "" and the name and 상호 fields are left at the ledger
        ' form's own defaults.
        If spread거래처마스터.ActiveSheet.RowCount > 0 Then
            frm.m_str거래처코드 = m_거래처.거래처코드
            frm.m_str거래처명 = m_거래처.거래처명
            frm.m_str거래처상호 = m_거래처.상호
        End If
        frm.Show()
    End Sub

    Private Sub process계정별원장()
        Dim frm As New DialogForm3070
        frm.m_strCallerID = cls공통.getScrId(ScreenId)
        frm.m_str거래처 = ""
        If spread거래처마스터.ActiveSheet.RowCount > 0 Then
            ' The client is passed as one string, name then "=" then code, so a client named "가나"
            ' with code "C01" becomes "가나=C01".
            frm.m_str거래처 = m_거래처.거래처명 & "=" & m_거래처.거래처코드
        End If
        frm.m_str계정과목 = ""
        frm.Show()
    End Sub

    Private Sub process영업사원별거래처외상잔액()
        Dim frm As New DialogForm5330
        frm.m_strCallerID = cls공통.getScrId(ScreenId)
        frm.Show()
    End Sub

    Private Sub process거래처별매입매출집계표()
        Dim frm As New DialogForm5600
        frm.m_strCallerID = cls공통.getScrId(ScreenId)
        frm.Show()
    End Sub

    Private Sub process거래처별매출손익집계표()
        Dim frm As New DialogForm5602
        frm.m_strCallerID = cls공통.getScrId(ScreenId)
        frm.Show()
    End Sub

    Private Sub process거래처별매입매출내역()
        Dim frm As New CustomerRecentTradesForm
        frm.m_strCallerID = cls공통.getScrId(ScreenId)
        frm.m_str거래처코드 = ""
        If spread거래처마스터.ActiveSheet.RowCount > 0 Then
            frm.m_str거래처코드 = m_거래처.거래처코드
            frm.m_str거래처명 = m_거래처.거래처명
        End If
        frm.Show()
    End Sub

    Private Sub process영업사원별매입매출집계표()
        Dim frm As New DialogForm5620
        frm.m_strCallerID = cls공통.getScrId(ScreenId)
        frm.Show()
    End Sub

    Private Sub process영업사원별매출손익집계표()
        Dim frm As New DialogForm5630
        frm.m_strCallerID = cls공통.getScrId(ScreenId)
        frm.Show()
    End Sub

    Private Sub process거래처별상품별집계표()
        Dim frm As New DialogForm5700
        frm.m_strCallerID = cls공통.getScrId(ScreenId)
        frm.m_str거래처코드 = ""
        If spread거래처마스터.ActiveSheet.RowCount > 0 Then
            frm.m_str거래처코드 = m_거래처.거래처코드
            frm.m_str거래처명 = m_거래처.거래처명
        End If
        ' The period runs from the first of the 작업일자 month (a string from getStr월초 turned into a
        ' date by CDate) to 작업일자 itself. The same range is used in the next two report launchers.
        frm.m_dt시작일자 = CDate(cls공통.getStr월초(Common.g_작업환경.작업일자))
        frm.m_dt종료일자 = Common.g_작업환경.작업일자
        frm.Show()
    End Sub

    Private Sub process거래처별상품별거래내역()
        Dim frm As New DialogForm5710
        frm.m_strCallerID = cls공통.getScrId(ScreenId)
        frm.m_str거래처코드 = ""
        If spread거래처마스터.ActiveSheet.RowCount > 0 Then
            frm.m_str거래처코드 = m_거래처.거래처코드
            frm.m_str거래처명 = m_거래처.거래처명
        End If
        frm.m_str상품코드 = ""
        frm.m_dt시작일자 = CDate(cls공통.getStr월초(Common.g_작업환경.작업일자))
        frm.m_dt종료일자 = Common.g_작업환경.작업일자
        frm.Show()
    End Sub

    Private Sub process거래처별위수탁상품집계표()
        Dim frm As New DialogForm5720
        frm.m_strCallerID = cls공통.getScrId(ScreenId)
        frm.m_str거래처코드 = ""
        If spread거래처마스터.ActiveSheet.RowCount > 0 Then
            frm.m_str거래처코드 = m_거래처.거래처코드
            frm.m_str거래처명 = m_거래처.거래처명
        End If
        frm.m_dt시작일자 = CDate(cls공통.getStr월초(Common.g_작업환경.작업일자))
        frm.m_dt종료일자 = Common.g_작업환경.작업일자
        frm.Show()
    End Sub

    Private Sub process거래처별상품별AS집계표()
        ' Only the client code is passed here. No name is sent even when a row exists.
        Dim frm As New ProductAsSummaryForm2
        frm.m_strCallerID = cls공통.getScrId(ScreenId)
        frm.m_str거래처코드 = ""
        If spread거래처마스터.ActiveSheet.RowCount > 0 Then
            frm.m_str거래처코드 = m_거래처.거래처코드
        End If
        frm.Show()
    End Sub

    Private Sub get다음신규거래처코드()
        ' Puts the next new client code from cls거래처마스터 into the editor and clears the registration
        ' and modification fields, so values from a previously shown client do not carry over to
        ' the new one.
        ed거래처코드.Text = cls거래처마스터.get신규거래처코드()
        ed등록자.Text = ""
        ed등록일시.Text = ""
        ed수정자.Text = ""
        ed수정일시.Text = ""
    End Sub
End Class
