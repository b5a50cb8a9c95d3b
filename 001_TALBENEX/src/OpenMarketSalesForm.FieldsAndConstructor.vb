' Sets up the form, releases its component container on disposal, and declares the state kept for
' the form's lifetime: helper objects created with the instance, and option flags with their
' starting values.
Partial Public Class OpenMarketSalesForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        ' The base Form is constructed before InitializeComponent builds controls on it.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit dispose, not during finalization; the base
        ' Dispose runs in both cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

#End Region

    Public m_strCallerID As String = ""               '   CallerID
    Public m_b오류발생 As Boolean = False
    Private m_사용권한 As New cls사용권한("")

    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' These helpers are created from SCR_ID by field initializers, which run after MyBase.New and
    ''' before InitializeComponent.
    ''' </summary>
    Private m_cls매출주문서 As New cls오픈마켓매출주문서(SCR_ID)
    Private m_cls매출상품 As New cls오픈마켓매출주문상품(SCR_ID)
    Private m_cls상품 As New cls오픈마켓상품정보(SCR_ID)
    Private m_cls거래처 As New cls오픈마켓거래처정보(SCR_ID)
    Private m_cls은행계좌 As New cls오픈마켓은행계좌(SCR_ID)
    Private m_cls신용카드 As New cls오픈마켓신용카드(SCR_ID)
    Private m_clsSale As New clsSale("")
    Private m_clsBuy As New clsBuy("")
    Private m_전표 As New cls전표("")

    Private m_b전표번호고정 As Boolean = True

    Private m_b기존자료갱신 As Boolean = False


    Private m_b부가세포함단가 As Boolean = False

    '-- 매출 데이타 생성 옵션
    Private m_b운반비추가 As Boolean = False
    Private m_d운반비단가 As Double = 2500
    Private m_b사용적립금추가 As Boolean = True
    Private m_b사용이머니추가 As Boolean = True
    Private m_b사용쿠폰추가 As Boolean = True
    Private m_b기타할인금추가 As Boolean = True


    Private m_b매출일자사용 As Boolean = False

    Private m_b인증여부 As Boolean = False

    Private m_bFirstRun As Boolean = True

End Class
