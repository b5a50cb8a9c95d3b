' Manages the form's lifetime: construction, disposal, loading, and the print and close buttons.
' Load clears m_bDoEvents, runs initMe, and turns the flag back on only if m_b오류발생 is still False.
' Both button handlers check that flag, so they do nothing while loading or after initialisation
' reports an error. Closing asks for confirmation first when any of the listed edit fields reports
' Modified.
Partial Public Class TaxInvoiceForm

    Inherits System.Windows.Forms.Form

    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The designer's components are released only on an explicit Dispose call, not from the
        ' finalizer path.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub process닫기()
        ' Or, not OrElse, evaluates every Modified flag, and any True one triggers the Yes/No
        ' prompt.
        If _
        ed합계금액.Modified Or ed사업자번호.Modified Or ed상호.Modified Or ed대표자성명.Modified Or ed사업장주소.Modified Or _
        ed업태.Modified Or ed종목.Modified Or ed품목1.Modified Or ed품목2.Modified Or ed품목3.Modified Or ed품목4.Modified Then
            ' Any answer other than Yes leaves the form open.
            If MsgBox("변경된 내용이 있습니다." & vbNewLine & vbNewLine & "종료 하시겠습니까", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        End If
        Me.Close()
    End Sub

    Private Sub frm2106_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The flag is cleared before initMe so handlers that check it ignore events raised during
        ' initialisation.
        m_bDoEvents = False
        initMe()
        If m_b오류발생 = False Then m_bDoEvents = True
    End Sub

    Private Sub btn인쇄_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn인쇄.Click
        If m_bDoEvents = False Then Exit Sub
        process계산서발행()
    End Sub

    Private Sub btn닫기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn닫기.Click
        If m_bDoEvents = False Then Exit Sub
        process닫기()
    End Sub

#Region " Variables "
    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False
    Public m_작업종류 As String = DatabaseManager.cls작업종류.추가
    Public m_발행종류 As String = "신"
    ''' <summary>
    ''' This is evaluated when the form instance is created, not when it loads.
    ''' </summary>
    Public m_등록일자 As Date = Date.Now
    Public m_등록번호 As Int32 = 0

    Public m_b거래품목사용수동설정 As Boolean = False
    Public m_b거래품목사용 As Boolean = False

    Public m_str문서명 As String = "세금계산서"

    Public m_cls세금계산서 As New cls세금계산서
    Public m_cls상품마스터 As New cls상품마스터("")
    Public m_old세금계산서 As New cls세금계산서

    Public m_bDoEvents As Boolean = False
#End Region

#Region " Declare Functions "
    Dim base_x As Integer = 0
    Dim base_y As Integer = 0

#End Region

#Region " Form Load / Closing / Activate / Deactivate / MouseMove "

    Private m_bFirstRun As Boolean = True

#End Region
End Class
