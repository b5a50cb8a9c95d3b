' Holds one part of a settings form: label controls, column index constants for its grids, a few
' preview layout sizes and the routine that attaches hover help to the database server labels and
' link labels. setToolTip reads ToolTip1 and the named controls, so they must exist before it is
' called.
Option Explicit On

Imports Tran.Utility
Imports Tran.Form
Imports ProjectDatas.SQL_COMMON
Imports ProjectDatas
Imports FarPoint.Excel
Imports FarPoint.Win.Spread

Partial Public Class EnvironmentSettingsForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label

    Public Const ScreenId As String = "7010-환경설정"

    ''' <summary>
    ''' These four constants give grid column positions 0 to 3. COL_대상 and COL_원본 reuse positions 0
    ''' and 1, so they address columns in a different grid.
    ''' </summary>
    Public Const COL_변수명 As Integer = 0
    Public Const COL_변수값 As Integer = 1
    Public Const COL_ISLOCAL As Integer = 2
    Public Const COL_CANMODIFY As Integer = 3
    Public Const COL_대상 As Integer = 0
    Public Const COL_원본 As Integer = 1

    '========== 미리보기 ==========
    Private Const FSIZE_제목 As Integer = 5
    ''' <summary>
    ''' These two sizes are Double, unlike their Integer neighbours, so they can hold fractional
    ''' values such as 3.3.
    ''' </summary>
    Private Const FSIZE_거래처 As Double = 3.3
    Private Const FSIZE_자료타이틀 As Double = 3.3
    Private Const FSIZE_상호 As Integer = 4
    Private Const FSIZE_페이지 As Integer = 4
    Private start_y As Integer
    Private end_y As Integer
    Private data_step As Integer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' The 지역환경 and 공용환경 sets repeat the same 0 to 3 layout, so both grids share one column order.
    ''' Editing one set alone breaks that match.
    ''' </summary>
    Public Const COL_지역환경_변수 As Integer = 0
    Public Const COL_지역환경_값 As Integer = 1
    Public Const COL_지역환경_LOCAL As Integer = 2
    Public Const COL_지역환경_MODIFY As Integer = 3
    Public Const COL_공용환경_변수 As Integer = 0
    Public Const COL_공용환경_값 As Integer = 1
    Public Const COL_공용환경_LOCAL As Integer = 2
    Public Const COL_공용환경_MODIFY As Integer = 3

    Const cMSG_플러그인_인증키요청 As String = "만상 플러그인은 온라인상에서 플러그인을 구입하시면 자동으로 인증키 요청이 실행됩니다."

    Private Sub setToolTip()
        ' Each message is split with vbCrLf so the tooltip shows several short lines.
        ToolTip1.SetToolTip(lbDB서버암호, "마우스 오른쪽 버튼을 클릭하면 팝업메뉴가 표시됩니다." & vbCrLf & "[DB서버 암호 변경]을 사용하여 DB서버의 관리자인 'sa'" & vbCrLf & "의 암호를 변경할 수 있습니다.")
        ToolTip1.SetToolTip(lbDB서버포트, "마우스 오른쪽 버튼을 클릭하면 팝업메뉴가 표시됩니다." & vbCrLf & "[DB서버 포트 변경]을 사용하여 DB서버에서 사용할 포트를" & vbCrLf & "변경할 수 있습니다.")
        ' One string serves both view link labels, so editing it changes both tooltips.
        Dim msdeTip As String = "MSDE를 사용하는 경우 DB서버의 암호(ID='sa') 및 포트를 조회합니다" & vbCrLf & "연결할 컴퓨터가 다른 컴퓨터인 경우 그 컴퓨터에서 이 작업을 실행하여" & vbCrLf & "암호와 포트를 확인하십시오."
        ToolTip1.SetToolTip(llbDB서버암호보기, msdeTip)
        ToolTip1.SetToolTip(llbDB서버포트보기, msdeTip)
        ToolTip1.SetToolTip(llb기존만상DB연결하기, "사용하던 만상DB를 연결하고자 할 경우 사용합니다." & vbCrLf & "현재 MSDE에 연결할 DB명과 같은 이름이 없어야합니다.")
        ToolTip1.SetToolTip(llb만상DB분리하기, "만상DB를 MSDE로 부터 분리하는 기능입니다." & vbCrLf & "분리된 DB는 파일수준에서 복사(백업)가 가능하며," & vbCrLf & "분리된 DB 파일을 삭제할 수도 있습니다.")
        ToolTip1.SetToolTip(llb분리DB파일명변경, "분리된 만상DB 파일명을 변경합니다." & vbCrLf & "이 기능은 새로 만들 DB명과 중복되는 것을" & vbCrLf & "방지하기 위해 사용합니다.")
    End Sub
End Class
