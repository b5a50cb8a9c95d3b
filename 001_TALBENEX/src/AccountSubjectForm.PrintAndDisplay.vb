' Prints or previews this account-subject form's UltraPrintDocument1, and fills spread계정과목 with
' records filtered by the form's checkboxes and search text. process인쇄 sets up the document,
' printer and page, then either shows the print dialog and prints, or opens a maximized preview;
' when output logging is on, it records start, success and failure events through cls작업이벤트.
' displaySpread passes strFieldsArray and its 18-entry count to m_cls계정과목.loadSpread계정과목, shows
' the first loaded row through setDialogItems, and writes m_n자료개수 to ed자료개수. The fonts and brushes
' held as fields are the drawing resources kept for printing.
Option Strict Off
Option Explicit On

Imports TALBENEX.cls사용권한
Imports TALBENEX.Common
Imports TALBENEX.cls작업이벤트
Imports TALBENEX.cls스프레드시트
Imports TALBENEX.cls문자열


Partial Public Class AccountSubjectForm
    Inherits System.Windows.Forms.Form

    '-------------------------------------------------------------------------------
    Private m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False
    Private m_bDoEvents As Boolean = False
    Private m_cls계정과목 As New cls계정과목("cls계정과목")
    Private m_사용권한 As New cls사용권한("")
    ''' <summary>
    ''' Pass True to preview only: the print dialog, printing and the start/success log entries are
    ''' skipped, because IsT_print stays False on that path.
    ''' </summary>
    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)
        Dim bRet As Boolean = True
        Dim IsT_print As Boolean
        Dim strActionType As String = ""
        Dim strActionInfo As String = ""
        Try
            ' Returns silently when the toolbar's 인쇄 tool is disabled, before any settings change
            ' or logging.
            If MainToolbarsManager.Tools("인쇄").SharedProps.Enabled = False Then Exit Sub


            IsT_print = False

            With Me.UltraPrintDocument1
                .DocumentName = ScreenId

                ' The configured report printer is applied only when cls인쇄.valid프린터명 accepts it;
                ' otherwise the document keeps its current printer.
                If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then
                    .PrinterSettings.PrinterName = g_작업환경.일반보고서_프린터명
                End If

                With .DefaultPageSettings
                    .Landscape = False
                    ' Colour output is requested only if the selected printer reports colour
                    ' support.
                    .Color = .PrinterSettings.SupportsColor
                End With
            End With

            With PrintDialog1
                .AllowSomePages = True
                .Document = UltraPrintDocument1
            End With


            If Not b미리보기 Then
                With PrintDialog1
                    ' Cancelling the dialog leaves IsT_print False, so nothing is printed or
                    ' logged.
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        IsT_print = True

                    End If
                End With
            End If

            If IsT_print Then
                If g_작업환경.b로그기록여부_출력 = True Then
                    strActionType = "자료 인쇄"
                    strActionInfo = "계정과목 인쇄"
                    cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strActionInfo & " 시작", strActionType, "1", "", 0)
                End If

                UltraPrintDocument1.Print()


                If g_작업환경.b로그기록여부_출력 = True Then
                    cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strActionInfo & " 성공", strActionType, "1", "", 0)
                End If
            End If

            If b미리보기 Then
                With PrintPreviewDialog1
                    .WindowState = FormWindowState.Maximized
                    .Document = Me.UltraPrintDocument1
                    .ShowDialog()
                End With
            End If

        Catch ex As Exception
            bRet = False

            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Logs a failure only when an exception set bRet to False and output logging is enabled;
        ' the error was already shown by disErrMsg.
        If (Not bRet) And g_작업환경.b로그기록여부_출력 = True Then
            cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strActionInfo & " 실패", strActionType, "1", "", 0)
        End If

    End Sub
    Private Sub process닫기()

        Me.Close()
    End Sub
#Region "보기"
    ''' <summary>
    ''' Returns loadSpread계정과목's result. Row 0 is shown in the dialog items only when the load
    ''' succeeds and at least one row exists; otherwise only the input controls stay on screen.
    ''' </summary>
    Private Function displaySpread() As Boolean
        Dim bRet As Boolean = True
        Dim strUseFlag As String = ""
        Dim strSearchText As String = ""
        Dim bIsDeleted As Boolean


        ' Exactly one checked box filters by "Y" or "N". When both boxes are checked or both are
        ' unchecked, strUseFlag stays empty.
        If Me.schk수정가능.Checked = True And Me.schk수정불가.Checked = False Then
            strUseFlag = "Y"
        ElseIf Me.schk수정가능.Checked = False And Me.schk수정불가.Checked = True Then
            strUseFlag = "N"
        End If

        strSearchText = Trim(Me.ed검색어.Text)

        bIsDeleted = Me.schk폐기여부.Checked
        Me.ed자료개수.Text = ""
        ' The 18 must equal the length of strFieldsArray, which currently holds 18 names ending in
        ' "ID".
        bRet = m_cls계정과목.loadSpread계정과목(Me.spread계정과목, Me.strFieldsArray, 18, strUseFlag, strSearchText, m_n자료개수, bIsDeleted)

        '---------------------------------------------------------------------------------------
        '자료가 있을 때 데이터컨트롤 사용해서 자료를 보여준다.
        '자료가 없을 때는 입력화면만 띄운다.
        If bRet = True And spread계정과목.ActiveSheet.RowCount > 0 Then
            If getValueRowSpread계정과목(0) Then
                setDialogItems(m_cls계정과목)
            End If
        End If
        ' The count is formatted with thousands separators, e.g. 1234 becomes "1,234"; it is
        ' written even when the load returned False.
        Me.ed자료개수.Text = Format(m_n자료개수, "#,##0")
        Return bRet
    End Function

    '---------------------------------------------------------------------------------------------------------------------------
    Public Sub New()
        MyBase.New()
        '-------------------------------------------------------------------------------------------------------------------------------
        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region "인쇄"
    '인쇄처리
    Private strFieldsArray() As String = {"계정분류", "계정분류명", "계정그룹", "내부계정코드", _
                              "계정코드", "계정명", "차대변구분", "차변기초금액", "대변기초금액", "기초잔액", _
                              "차변합계", "대변합계", "잔액합계", "수정가능여부", "폐기여부", "비고", "분류레벨", "ID"}

    Private FSIZE_자료 As Single = 3.2
    Private base_x As Integer = 0
    Private base_y As Integer = 0

    '한 행에 대한 첫자리 좌표를 저장...
    Private current_row As Integer = 0
    Private page_no As Integer = 0
    '-------------------------------------------------------------
    '인쇄 관련
    Dim pen As New System.Drawing.Pen(System.Drawing.Color.Black)
    ''' <summary>
    ''' Every font size is in millimetres (GraphicsUnit.Millimeter), so printed text keeps the same
    ''' physical size on any printer resolution.
    ''' </summary>
    Private font1 As New System.Drawing.Font("돋움", 2, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Millimeter)
    Private font제목 As New System.Drawing.Font("굴림", 5, System.Drawing.FontStyle.Underline Or System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Millimeter)
    Private font거래처 As New System.Drawing.Font("돋움", 3.3, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Millimeter)
    Private font자료타이틀 As New System.Drawing.Font("굴림", 3.3, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Millimeter)
    Private font상호 As New System.Drawing.Font("돋움", 4, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Millimeter)
    Private font페이지 As New System.Drawing.Font("돋움", 3.3, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Millimeter)
    Private fontDemo As New System.Drawing.Font("굴림", 50, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Millimeter)

    Private brush As New System.Drawing.SolidBrush(System.Drawing.Color.Black)
    Private lgBrush As New System.Drawing.SolidBrush(System.Drawing.Color.LightGray)
    Private demoBrush As New System.Drawing.SolidBrush(System.Drawing.Color.LightPink)


    '출력할 자료 배열
    Private str행자료(20) As String

    '-------------------------------------------------------------

#End Region


    Private m_bFirstRun As Boolean = True

#Region "Windows Form 디자이너에서 생성한 코드 "

    '폼이 구성 요소 목록을 지우도록 Dispose를 재정의합니다.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Designer components are disposed only on an explicit Dispose call (disposing True), not
        ' during finalization; the base form is disposed in both cases.
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.
#End Region
End Class
