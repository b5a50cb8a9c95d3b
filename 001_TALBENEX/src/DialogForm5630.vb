Partial Public Class DialogForm5630
    Inherits System.Windows.Forms.Form

#Region "화면 공통변수"
    Public Const SCR_ID As String = "5630-영업사원별 매출손익 집계표"
    ' Caller로부터 받는 인수사항 -------------------------------------------------------------- '
    Public m_strCallerID As String
    Public m_dt시작일자 As System.DateTime
    Public m_dt종료일자 As System.DateTime

    ' 공통사항 -------------------------------------------------------------------------------- '
    Public m_b오류발생 As Boolean

    Private Const FSIZE_DEMO As Integer = 50
#End Region
End Class
