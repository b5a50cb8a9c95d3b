' Holds part of the product master form, where getFieldsArray fills two parallel lists:
' strFieldsList with field names and strColumnList with the matching COL_LIST column ids, so each
' position in one pairs with the same position in the other. Which fields appear depends on
' g_작업환경. When the product master database is separate, the list follows the configured field
' info; otherwise a fixed range of strArrayFields is copied. Errors are reported under ScreenId,
' and a False return signals them.
Imports System.Threading
Imports TALBENEX.Common
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.Misc
Imports Infragistics.Win.Printing
Partial Public Class ProductMasterForm
    Inherits System.Windows.Forms.Form
#Region " Windows Form 디자이너에서 생성한 코드 "

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
#End Region
    ''' <summary>
    ''' Passed as the screen caption when errors are reported through disErrMsg.
    ''' </summary>
    Public Const ScreenId As String = "6100-상품정보 관리"


    Private m_n자료개수 As Integer

    Private Shared 검색_thread As Thread
    Private Shared m_frm6100 As ProductMasterForm
    Private Const FSIZE_제목 As Integer = 5
    Private Const FSIZE_거래처 As Double = 3.3
    Private Const FSIZE_자료타이틀 As Double = 3.3
    Private Const FSIZE_상호 As Integer = 4
    Private Const FSIZE_페이지 As Double = 3.3
    Private Const FSIZE_DEMO As Integer = 50
    Private start_y As Integer
    Private end_y As Integer
    Private data_step As Integer
    Private font자료 As System.Drawing.Font
    ''' <summary>
    ''' getFieldsArray uses this as an inclusive upper bound, so the fixed-field path copies 21
    ''' entries, indices 0 through 20.
    ''' </summary>
    Private Const 행자료_개수 As Integer = 20
    Private components As System.ComponentModel.IContainer
    Private Shared 검색_bRun As Boolean = False
    Private Shared 검색_thread_bRun As Boolean = False

    Private Function getFieldsArray() As Boolean
        Try
            Dim cnt As Integer = 0

            ' When the product master database is separate, a field is listed only if its
            ' configured name in m_cls상품마스터_필드정보 is non-empty; empty settings are skipped.
            If g_작업환경.DB분리여부_상품마스터 Then
                ' Both lists are cleared first, so repeated calls rebuild them instead of
                ' appending. Every Add below is paired, which keeps both lists the same length and
                ' index-aligned.
                strColumnList.Clear()
                With strFieldsList
                    .Clear()

                    If (g_작업환경.m_cls상품마스터_필드정보.상품분류코드 <> "") Then
                        ' The category code setting controls two entries: the category name here,
                        ' first in order, and the category code itself near the end.
                        .Add("상품분류명")
                        strColumnList.Add(COL_LIST.상품분류명)
                    End If
                    If (g_작업환경.m_cls상품마스터_필드정보.상품코드 <> "") Then
                        .Add("상품코드")
                        strColumnList.Add(COL_LIST.상품코드)
                    End If

                    If (g_작업환경.m_cls상품마스터_필드정보.상품제조사 <> "") Then
                        .Add("상품제조사")
                        strColumnList.Add(COL_LIST.상품제조사)
                    End If

                    If (g_작업환경.m_cls상품마스터_필드정보.상품모델명 <> "") Then
                        .Add("상품모델명")
                        strColumnList.Add(COL_LIST.상품모델명)
                    End If

                    If (g_작업환경.m_cls상품마스터_필드정보.상품명 <> "") Then
                        .Add("상품명")
                        strColumnList.Add(COL_LIST.상품명)
                    End If

                    If (g_작업환경.m_cls상품마스터_필드정보.상품규격 <> "") Then
                        .Add("상품규격")
                        strColumnList.Add(COL_LIST.상품규격)
                    End If

                    If (g_작업환경.m_cls상품마스터_필드정보.상품단위 <> "") Then
                        .Add("상품단위")
                        strColumnList.Add(COL_LIST.상품단위)
                    End If

                    If (g_작업환경.m_cls상품마스터_필드정보.상품설명 <> "") Then
                        .Add("상품설명")
                        strColumnList.Add(COL_LIST.상품설명)
                    End If

                    ' The tax-inclusion flags, purchase price, sale prices 3 to 5, base purchase
                    ' price, base stock and current stock are added whatever the configuration.
                    .Add("매입가격세액포함")
                    strColumnList.Add(COL_LIST.매입가격세액포함여부)

                    .Add("매입가격")
                    strColumnList.Add(COL_LIST.매입가격)

                    .Add("매출가격세액포함")
                    strColumnList.Add(COL_LIST.매출가격세액포함여부)

                    If (g_작업환경.m_cls상품마스터_필드정보.상품도매출가격 <> "") Then
                        .Add("상품도매출가격")
                        strColumnList.Add(COL_LIST.상품도매출가격)
                    End If

                    If (g_작업환경.m_cls상품마스터_필드정보.상품소매출가격 <> "") Then
                        .Add("상품소매출가격")
                        strColumnList.Add(COL_LIST.상품소매출가격)
                    End If

                    .Add("매출가격3")
                    strColumnList.Add(COL_LIST.매출가격3)
                    .Add("매출가격4")
                    strColumnList.Add(COL_LIST.매출가격4)
                    .Add("매출가격5")
                    strColumnList.Add(COL_LIST.매출가격5)

                    .Add("기초매입가격")
                    strColumnList.Add(COL_LIST.기초매입가격)
                    .Add("기초재고")
                    strColumnList.Add(COL_LIST.상품기초재고)
                    .Add("상품현재고")
                    strColumnList.Add(COL_LIST.상품현재고)


                    If (g_작업환경.m_cls상품마스터_필드정보.상품분류코드 <> "") Then
                        .Add("상품분류코드")
                        strColumnList.Add(COL_LIST.상품분류코드)
                    End If

                    ' The ID entry depends on the SEQ setting, not on a field of the same name.
                    If (g_작업환경.m_cls상품마스터_필드정보.SEQ <> "") Then
                        .Add("ID")
                        strColumnList.Add(COL_LIST.ID)
                    End If
                End With

            Else
                strColumnList.Clear()
                With strFieldsList
                    .Clear()

                    cnt = 0
                    ' Copies positions 0 through 행자료_개수 inclusive, and the column id is simply the
                    ' index; for example, strArrayFields(5) pairs with column 5. strArrayFields
                    ' needs at least 21 entries, or the indexer throws and the catch returns
                    ' False.
                    While cnt <= 행자료_개수
                        .Add(strArrayFields(cnt))
                        strColumnList.Add(cnt)
                        cnt = cnt + 1
                    End While
                End With
            End If

            Return True

        Catch ee As Exception
            ' After an exception the lists may be left partly filled, and the caller only sees
            ' False.
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ee, 0)
            Return False
        End Try

    End Function

End Class
