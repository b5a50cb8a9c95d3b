' Declares the main form's controls, the index constants that lay out its two FarPoint Spread
' grids, and the form's working fields. Each column index is chained to the previous one plus one,
' so every COL_*_COUNT equals the number of columns before it; the row indices are written as
' literals instead. Both grids place a previous-day column and a change column beside the current
' figure, and the form holds two cls결산보고서 fields of the same type next to them. Several fields are
' Shared, so one copy exists for the type rather than one per form. Option Strict Off permits
' late-bound calls and implicit narrowing conversions across this partial class.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports TALBENEX.cls로그
Imports 결산보고서
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports Infragistics
Imports System.ServiceProcess
Imports FarPoint.Win.Spread
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "컨트롤 선언"
    ''' <summary>
    ''' Controls are declared WithEvents so that Handles clauses elsewhere in this partial class can
    ''' attach to their events; most are Friend, visible across the assembly.
    ''' </summary>
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents ToolbarManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents ed인증키 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents btn인증키확인 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel5 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents MainTabs As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents Label1 As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents StatusBarPanel2 As StatusBarPanel
    Friend WithEvents StatusBarPanel3 As StatusBarPanel
    Friend WithEvents spread작업통계 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread작업통계_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents lboDebug As ListBox
    Friend WithEvents spread시재 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents UltraLabel12 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents spread시재_Sheet1 As SheetView
    Friend WithEvents spread작업상태 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread작업상태_Sheet1 As SheetView
    Friend WithEvents dt작업일1 As Infragistics.Win.UltraWinSchedule.UltraCalendarInfo
    Friend WithEvents UltraTabSharedControlsPage2 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tp작업설정 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraLabel11 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel10 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel9 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents Label3 As Label
    Friend WithEvents tp사내게시판 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents pm사내게시판_새로고침 As MenuItem
    Friend WithEvents tp작업통계 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tp당일시재 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tp작업상태 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpDebug As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents pm사내게시판_폐기 As MenuItem
    Friend WithEvents pm사내게시판_추가 As MenuItem
    Friend WithEvents StatusBarPanel5 As StatusBarPanel
    Friend WithEvents StatusBarPanel4 As StatusBarPanel
    Friend WithEvents tpTest As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpTest2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents ContextMenu1 As ContextMenu
    Friend WithEvents lb인증키설명 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents timer_시간표시 As System.Windows.Forms.Timer
    ''' <summary>
    ''' Unlike most controls here, this panel and the two image lists below are Public, so code
    ''' outside the assembly can reach them.
    ''' </summary>
    Public WithEvents pnl작업상태_검색조건 As System.Windows.Forms.Panel
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Public WithEvents ImageListSmall As System.Windows.Forms.ImageList
    Public WithEvents ImageListLarge As System.Windows.Forms.ImageList
    ''' <summary>
    ''' The UltraToolbarsManager docks its toolbars into these four dock areas, one for each edge of
    ''' the form.
    ''' </summary>
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Private WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Private WithEvents GroupBox5 As GroupBox
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents lbClientName As Label
    Friend WithEvents timer_작업상태갱신 As System.Windows.Forms.Timer
    Friend WithEvents lb서버상태 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lb서버종류 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lb서버버전 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lb드라이버 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents StatusBar2 As StatusBar
    Friend WithEvents btnRQLOGOUT As Button
    Friend WithEvents btnRQCHKANO As Button
#End Region

    Public Const ScreenId As String = "0001-TALBENEX"

#Region "작업통계 그리드 항목(열 및 행) 정의"
    ''' <summary>
    ''' Columns start at zero and chain: 항목 0, 개수 1, 금액 2, 개수2 3, 전일 4, 증감 5, which gives
    ''' COL_작업통계_COUNT = 6. A new column is inserted by pointing the next constant at it, and every
    ''' later index and the count shift by themselves.
    ''' </summary>
    Public Const COL_작업통계_항목 As Integer = 0
    Public Const COL_작업통계_개수 As Integer = COL_작업통계_항목 + 1
    Public Const COL_작업통계_금액 As Integer = COL_작업통계_개수 + 1
    ''' <summary>
    ''' 금일 합계, 전일 합계, 증감 개수
    ''' </summary>
    ''' <remarks></remarks>
    Public Const COL_작업통계_개수2 As Integer = COL_작업통계_금액 + 1
    Public Const COL_작업통계_전일 As Integer = COL_작업통계_개수2 + 1
    Public Const COL_작업통계_증감 As Integer = COL_작업통계_전일 + 1
    Public Const COL_작업통계_COUNT As Integer = COL_작업통계_증감 + 1

    ''' <summary>
    ''' Row indices are plain literals, not chained. Inserting a row means renumbering each later
    ''' row by hand and keeping ROW_작업통계_COUNT tied to the last row.
    ''' </summary>
    Public Const ROW_작업통계_입금전표 As Integer = 0
    Public Const ROW_작업통계_출금전표 As Integer = 1
    Public Const ROW_작업통계_매입전표 As Integer = 2
    Public Const ROW_작업통계_매출전표 As Integer = 3
    Public Const ROW_작업통계_AS선출고전표 As Integer = 4
    Public Const ROW_작업통계_데모위탁전표 As Integer = 5
    Public Const ROW_작업통계_판매위탁전표 As Integer = 6
    Public Const ROW_작업통계_데모수탁전표 As Integer = 7
    Public Const ROW_작업통계_판매수탁전표 As Integer = 8
    Public Const ROW_작업통계_전표입력개수 As Integer = 9
    Public Const ROW_작업통계_전표수정개수 As Integer = 10
    Public Const ROW_작업통계_전표폐기개수 As Integer = 11
    Public Const ROW_작업통계_등록고객수 As Integer = 12
    Public Const ROW_작업통계_등록상품개수 As Integer = 13

    ''' <summary>
    ''' 등록상품개수 is 13, so the count is 14 rows, numbered 0 to 13. If a row is added after 등록상품개수,
    ''' this must be re-pointed to the new last row, or that row falls outside the count.
    ''' </summary>
    Public Const ROW_작업통계_COUNT As Integer = ROW_작업통계_등록상품개수 + 1
#End Region

#Region "시재 그리드 항목(열 및 행) 정의"
    ''' <summary>
    ''' Same chaining as the statistics columns: 항목 0, 당일 1, 전일 2, 증감 3, 비고 4, giving COL_시재_COUNT =
    ''' 5.
    ''' </summary>
    Public Const COL_시재_항목 As Integer = 0
    Public Const COL_시재_당일 As Integer = COL_시재_항목 + 1
    Public Const COL_시재_전일 As Integer = COL_시재_당일 + 1
    Public Const COL_시재_증감 As Integer = COL_시재_전일 + 1
    Public Const COL_시재_비고 As Integer = COL_시재_증감 + 1
    Public Const COL_시재_COUNT As Integer = COL_시재_비고 + 1
    '0.현금잔고
    '1.은행잔고
    '2.외상매출금 잔액
    '3.카드미입금액
    '4.받을어음
    '5.단기대여금
    '6.기타당좌자산
    '7.당좌자산 합계
    '8.재고자산
    '9.비유동자산
    '10.기타비유동자산
    '11.자산총계
    '12.외상매입금
    '13.지급어음
    '14.미지급금
    '15.단기차입금
    '16.선수금
    '17.예수금
    '18.가수금
    '19.기타유동부채
    '20.유동부채 합계
    '21.비유동부채
    '22.부채총계

    '23.자본금
    '24.자본잉여금
    '25.이익잉여금
    '26.자본조정
    '27.자본총계
    '28.부채와자본총계

    Public Const ROW_시재_현금잔액 As Integer = 0
    ''' <summary>
    ''' Rows follow the numbered list above, 0 through 28. Rows whose names end in 합계 or 총계 (7, 11,
    ''' 20, 22, 27, 28) sit directly after the rows they follow in that list. Any change in the list
    ''' needs the literals below renumbered by hand.
    ''' </summary>
    Public Const ROW_시재_은행잔액 As Integer = 1
    Public Const ROW_시재_외상매출금잔액 As Integer = 2
    Public Const ROW_시재_카드미입금액 As Integer = 3
    Public Const ROW_시재_받을어음 As Integer = 4
    Public Const ROW_시재_단기대여금 As Integer = 5
    Public Const ROW_시재_기타당좌자산 As Integer = 6
    Public Const ROW_시재_당좌자산합계 As Integer = 7
    Public Const ROW_시재_재고자산 As Integer = 8
    Public Const ROW_시재_비유동자산 As Integer = 9
    Public Const ROW_시재_기타비유동자산 As Integer = 10
    Public Const ROW_시재_자산총계 As Integer = 11
    Public Const ROW_시재_외상매입금 As Integer = 12
    Public Const ROW_시재_지급어음 As Integer = 13
    Public Const ROW_시재_미지급금 As Integer = 14
    Public Const ROW_시재_단기차입금 As Integer = 15
    Public Const ROW_시재_선수금 As Integer = 16
    Public Const ROW_시재_예수금 As Integer = 17
    Public Const ROW_시재_가수금 As Integer = 18
    Public Const ROW_시재_기타유동부채 As Integer = 19
    Public Const ROW_시재_유동부채합계 As Integer = 20
    Public Const ROW_시재_비유동부채 As Integer = 21
    Public Const ROW_시재_부채총계 As Integer = 22
    Public Const ROW_시재_자본금 As Integer = 23
    Public Const ROW_시재_자본잉여금 As Integer = 24
    Public Const ROW_시재_이익잉여금 As Integer = 25
    Public Const ROW_시재_자본조정 As Integer = 26
    Public Const ROW_시재_자본총계 As Integer = 27
    Public Const ROW_시재_부채와자본총계 As Integer = 28
    ''' <summary>
    ''' 부채와자본총계 is 28, so the count is 29 rows, numbered 0 to 28.
    ''' </summary>
    Public Const ROW_시재_COUNT As Integer = ROW_시재_부채와자본총계 + 1
#End Region '그리드 항목(열 및 행) 정의

    '--------------------------------------
    '인스턴스 변수 영역
    '--------------------------------------
    Dim m_결산보고서 As cls결산보고서
    ''' <summary>
    ''' Declared alongside m_결산보고서 with the same type, imported from the 결산보고서 namespace. The 전일
    ''' suffix matches the grids' previous-day columns.
    ''' </summary>
    Dim m_결산보고서_전일 As cls결산보고서
    Public m_bDoEvents As Boolean
    Dim m_사용권한 As cls사용권한
    Dim m_b오류발생 As Boolean
    Dim m_작업상태 As cls작업상태
    Dim m_작업이벤트 As cls작업이벤트
    ''' <summary>
    ''' m_update, m_client and m_threadCheckUpdate are Shared, so every frmMain instance sees the
    ''' same update object, socket and thread. m_ipHostInfo and m_remoteEP are per instance.
    ''' </summary>
    Private Shared m_update As clsUpdate
    Private Shared m_client As Socket
    Dim m_게시판 As cls사내게시판
    Dim m_bExplicitUpdateCheck As Boolean
    ''' <summary>
    ''' IPHostEntry holds a host's name and address list, and the IPEndPoint below pairs one address
    ''' with a port. These are the types a Socket connects with.
    ''' </summary>
    Private m_ipHostInfo As System.Net.IPHostEntry
    Dim m_remoteEP As IPEndPoint
    Private Shared m_threadCheckUpdate As System.Threading.Thread


    '--------------------------------------
    '일반 변수
    '--------------------------------------
    '공용
    Public Shared m_frmMain As frmMain
    ''' <summary>
    ''' The Shared m_frmMain above gives a type-level reference to a frmMain that can be read
    ''' without holding a form instance; m_bActivated here is per instance.
    ''' </summary>
    Public m_bActivated As Boolean
    Private _dialog As ProgressForm

#Region "리본 숨기기(윈도우 환경설정을 통해 숨기기)"
    ''' <summary>
    ''' As a Boolean field, this starts False until code sets it.
    ''' </summary>
    Private m_bFirstRun As Boolean
#End Region '리본 숨기기(윈도우 환경설정을 통해 숨기기)

End Class
