' Manages open-market sales on a form: it labels and permission-gates five toolbar tools, formats
' the order and sales-item grids, and makes sure each open market has a customer record and a
' credit-card record. setAuthority calls setToolTips, disables every tool, then reads the
' permission record for this screen and the current worker; it throws when no record is found or a
' deny permission is set, and re-enables the tools only under full permission. initSpread formats
' both grids by fixed column index. check거래처_오픈마켓 picks a customer code and name from the market
' number on m_cls매출주문서, and check신용카드_오픈마켓 walks the market combo box adding missing card records.
Imports MySql.Data.MySqlClient
Imports Microsoft.VisualBasic.Compatibility
Imports System.ComponentModel
Imports ICSharpCode
Imports EB_CONNECTORLib

Partial Public Class OpenMarketSalesForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Converted by getScrId into the screen number used for the permission lookup. It is also
    ''' passed as the source for error messages and into cls거래처마스터.
    ''' </summary>
    Public Const SCR_ID As String = "2720-오픈마켓 매출관리"

    Private m_strExcelFile As String

    Private m_dt매출일자 As Date

    ''' <summary>
    ''' These strings index ToolbarsManager.Tools in setToolTips and enableAllButton, so each one
    ''' must equal the key its tool is registered under.
    ''' </summary>
    Public Const key일괄처리 As String = "일괄처리"
    Public Const key매출자료가져오기 As String = "매출자료가져오기"
    Public Const key오픈마켓상품정보 As String = "오픈마켓상품정보"
    Public Const key오픈마켓은행계좌 As String = "오픈마켓은행계좌"
    Public Const key오픈마켓카드정보 As String = "오픈마켓카드정보"

#Region " Windows 폼 디자이너에서 생성한 코드 "

#End Region

    Private Sub setToolTips()
        ' Only changes hover text. The batch tooltip tells users that rows checked for approval or
        ' cancellation stay unprocessed until this tool is run.
        ToolbarsManager.Tools(key일괄처리).SharedProps.ToolTipText = "<승인> 또는 <취소> 체크된 자료를 일괄처리합니다." & ControlChars.NewLine & _
                                                        "자료목록에서 <승인> 또는 <취소> 체크한 후" & ControlChars.NewLine & _
                                                        "일괄처리 작업을 실행하지 않으면 승인 또는 취소" & ControlChars.NewLine & _
                                                        "처리가 되지 않습니다."
        ToolbarsManager.Tools(key매출자료가져오기).SharedProps.ToolTipText = "오픈마켓 매출자료를 가져옵니다."
        ToolbarsManager.Tools(key오픈마켓상품정보).SharedProps.ToolTipText = "오픈마켓 상품정보를 관리합니다." & ControlChars.NewLine & _
                                                        "이곳에서 만상의 상품과 매칭작업을 수행합니다."
        ToolbarsManager.Tools(key오픈마켓은행계좌).SharedProps.ToolTipText = "오픈마켓 은행계좌를 관리합니다." & ControlChars.NewLine & _
                                                        "이곳에서 만상의 은행계좌와 매칭작업을 수행합니다."
        ToolbarsManager.Tools(key오픈마켓카드정보).SharedProps.ToolTipText = "오픈마켓 카드정보를 관리합니다." & ControlChars.NewLine & _
                                                        "이곳에서 만상의 신용카드와 매칭작업을 수행합니다."
    End Sub
    ''' <summary>
    ''' Toggles all five tools as one group, so permission can only be all-or-nothing here.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        With ToolbarsManager
            .Tools(key일괄처리).SharedProps.Enabled = bVal
            .Tools(key매출자료가져오기).SharedProps.Enabled = bVal
            .Tools(key오픈마켓상품정보).SharedProps.Enabled = bVal
            .Tools(key오픈마켓은행계좌).SharedProps.Enabled = bVal
            .Tools(key오픈마켓카드정보).SharedProps.Enabled = bVal
        End With
    End Sub


    Private Sub setAuthority()
        setToolTips()

        ' Disabling before the permission read means every outcome leaves the tools off unless
        ' full permission is found. That covers a thrown exception and a record with neither deny
        ' nor full permission, which returns quietly with the tools disabled.
        enableAllButton(False)

        With m_사용권한
            .화면번호 = getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디

            ' A missing permission record is treated the same as an explicit deny: the same
            ' exception is thrown for the caller to handle.
            If .read사용권한레코드 = True Then
                If .have거부권한 = True Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                Else
                    If .have모든권한 Then
                        enableAllButton(True)
                    End If
                End If
            Else
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If

        End With
    End Sub

    Private Sub initSpread()
        Try
            Dim f_ctl1 As New FarPoint.Win.Spread.CellType.TextCellType
            Dim f_ctl숫자 As New FarPoint.Win.Spread.CellType.NumberCellType
            Dim f_ctl숫자_0 As New FarPoint.Win.Spread.CellType.NumberCellType
            Dim f_ctl숫자_qty As New FarPoint.Win.Spread.CellType.NumberCellType
            Dim f_ctl숫자_price As New FarPoint.Win.Spread.CellType.NumberCellType
            Dim f_ctl체크 As New FarPoint.Win.Spread.CellType.CheckBoxCellType


            Dim i As Integer

            With f_ctl숫자_0
                .DecimalPlaces = 0
            End With
            ' The three numeric cell types are set up by helpers with argument 0. f_ctl숫자_0 is set
            ' directly to zero decimal places and is used only for column 0 of the order grid.
            setNumCellValue(f_ctl숫자, 0)
            setNumCellValue_qty(f_ctl숫자_qty, 0)
            setNumCellValue_price(f_ctl숫자_price, 0)

            spread매출상품.ActiveSheet.RowHeader.DefaultStyle.CellType = f_ctl1
            spread매출주문서.ActiveSheet.RowHeader.DefaultStyle.CellType = f_ctl1
            spreadPreload.ActiveSheet.RowHeader.DefaultStyle.CellType = f_ctl1

            ' Gives columns 0 to 50 of the order grid a base style: locked text, sortable,
            ' vertically centred. The per-column settings below override this, so the loop must
            ' run before them.
            For i = 0 To 50
                With spread매출주문서.ActiveSheet
                    .Columns(i).Locked = True
                    .Columns(i).CellType = f_ctl1
                    .Columns(i).AllowAutoSort = True
                    .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                End With

            Next

            With spread매출주문서.ActiveSheet
                .GrayAreaBackColor = Color.White
                .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

                .Columns(0).CellType = f_ctl숫자_0
                ' Columns 24 and 25 become centred checkboxes and are the only ones unlocked after
                ' the loop. They are therefore the only cells a user can toggle in this grid.
                .Columns(24).CellType = f_ctl체크
                .Columns(25).CellType = f_ctl체크
                .Columns(24).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Columns(25).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Columns(24).Locked = False
                .Columns(25).Locked = False


                ' Columns 6 to 11 and 13 to 16 show numbers. Several of them are hidden further
                ' down but keep the numeric type.
                .Columns(6).CellType = f_ctl숫자
                .Columns(14).CellType = f_ctl숫자
                .Columns(15).CellType = f_ctl숫자
                .Columns(16).CellType = f_ctl숫자
                .Columns(7).CellType = f_ctl숫자
                .Columns(8).CellType = f_ctl숫자
                .Columns(9).CellType = f_ctl숫자
                .Columns(10).CellType = f_ctl숫자
                .Columns(11).CellType = f_ctl숫자
                .Columns(13).CellType = f_ctl숫자

                .Columns(0).Visible = False
                .Columns(2).Visible = False
                .Columns(21).Visible = False

                ' The two service-fee columns are shown only when that work-environment setting is
                ' on.
                .Columns(14).Visible = g_작업환경.오픈마켓매출관리_서비스이용료_적용여부
                .Columns(15).Visible = g_작업환경.오픈마켓매출관리_서비스이용료_적용여부

                .Columns(11).Visible = False
                .Columns(12).Visible = False
                .Columns(7).Visible = False
                .Columns(8).Visible = False
                .Columns(9).Visible = False
                .Columns(10).Visible = False
                .Columns(20).Visible = False
                .Columns(0).Visible = False
            End With

            spread키재정의(spread매출주문서, False)
            ' The sales-item grid gets the same base style over columns 0 to 9 before its own
            ' per-column types are applied.
            For i = 0 To 9
                With spread매출상품.ActiveSheet
                    .Columns(i).Locked = True
                    .Columns(i).CellType = f_ctl1
                    .Columns(i).AllowAutoSort = True
                    .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                End With
            Next
            With spread매출상품.ActiveSheet
                .GrayAreaBackColor = Color.White
                .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상


                ' Quantity and price use their own helper-configured numeric types, separate from
                ' the general numeric type on columns 4 to 6.
                .Columns(2).CellType = f_ctl숫자_qty
                .Columns(3).CellType = f_ctl숫자_price

                .Columns(4).CellType = f_ctl숫자
                .Columns(5).CellType = f_ctl숫자
                .Columns(6).CellType = f_ctl숫자

                ' Columns 0 and 8 become centred checkboxes here. The loop above set them to
                ' Locked and this block does not change that.
                .Columns(0).CellType = f_ctl체크
                .Columns(8).CellType = f_ctl체크
                .Columns(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Columns(8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center


            End With
            spread키재정의(spread매출상품, False)
        Catch ex As Exception
            ' Any failure is reported through disErrMsg and initSpread returns normally. Settings
            ' applied before the failure remain in place.
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    Private Sub check거래처_오픈마켓()
        Dim cls거래처 As New cls거래처마스터(SCR_ID)
        Dim b As Boolean = False
        Dim b존재 As Boolean = False

        ' Any failure in this block, including the write, is caught and shown as an error
        ' message. The caller is not told whether the customer record exists.
        Try
            With cls거래처

                ' User-defined market types return at once without touching the customer master. A
                ' market number not listed here leaves 거래처코드 unassigned by this method before the
                ' existence check.
                Select Case m_cls매출주문서.오픈마켓번호
                    Case cls오픈마켓종류.사용자, cls오픈마켓종류.사용자_매입
                        Exit Sub

                    Case cls오픈마켓종류.오픈마켓사용자
                        Exit Sub

                    Case cls오픈마켓종류.G마켓
                        .거래처코드 = cls작업환경.G마켓_거래처코드
                    Case cls오픈마켓종류.G마켓2
                        .거래처코드 = cls작업환경.G마켓2_거래처코드
                    Case cls오픈마켓종류.G마켓3
                        .거래처코드 = cls작업환경.G마켓3_거래처코드

                    Case cls오픈마켓종류.옥션
                        .거래처코드 = cls작업환경.옥션_거래처코드
                    Case cls오픈마켓종류.옥션2
                        .거래처코드 = cls작업환경.옥션2_거래처코드
                    Case cls오픈마켓종류.옥션3
                        .거래처코드 = cls작업환경.옥션3_거래처코드

                    Case cls오픈마켓종류.십일번가
                        .거래처코드 = cls작업환경.십일번가_거래처코드
                    Case cls오픈마켓종류.십일번가2
                        .거래처코드 = cls작업환경.십일번가2_거래처코드
                    Case cls오픈마켓종류.십일번가3
                        .거래처코드 = cls작업환경.십일번가3_거래처코드

                    Case cls오픈마켓종류.인터파크
                        .거래처코드 = cls작업환경.인터파크_거래처코드
                    Case cls오픈마켓종류.인터파크2
                        .거래처코드 = cls작업환경.인터파크2_거래처코드
                    Case cls오픈마켓종류.인터파크3
                        .거래처코드 = cls작업환경.인터파크3_거래처코드

                    Case cls오픈마켓종류.샵N
                        .거래처코드 = cls작업환경.샵N_거래처코드
                    Case cls오픈마켓종류.다음
                        .거래처코드 = cls작업환경.다음_거래처코드
                    Case cls오픈마켓종류.싸이마켓
                        .거래처코드 = cls작업환경.싸이마켓_거래처코드
                    Case cls오픈마켓종류.엠플
                        .거래처코드 = cls작업환경.엠플_거래처코드
                    Case cls오픈마켓종류.인팍오픈
                        .거래처코드 = cls작업환경.인팍오픈_거래처코드

                End Select
                ' The method returns early only when exist레코드 returns True and b is also True
                ' after the call. Every other combination falls through to set the name and write
                ' the record.
                b존재 = .exist레코드(b, "")
                If b존재 And b Then Exit Sub

                ' Covers the same markets as the code switch above, so each code is paired with
                ' the matching name from cls작업환경.
                Select Case m_cls매출주문서.오픈마켓번호
                    Case cls오픈마켓종류.G마켓
                        .거래처명 = cls작업환경.G마켓_거래처명
                    Case cls오픈마켓종류.G마켓2
                        .거래처명 = cls작업환경.G마켓2_거래처명
                    Case cls오픈마켓종류.G마켓3
                        .거래처명 = cls작업환경.G마켓3_거래처명

                    Case cls오픈마켓종류.옥션
                        .거래처명 = cls작업환경.옥션_거래처명
                    Case cls오픈마켓종류.옥션2
                        .거래처명 = cls작업환경.옥션2_거래처명
                    Case cls오픈마켓종류.옥션3
                        .거래처명 = cls작업환경.옥션3_거래처명

                    Case cls오픈마켓종류.십일번가
                        .거래처명 = cls작업환경.십일번가_거래처명
                    Case cls오픈마켓종류.십일번가2
                        .거래처명 = cls작업환경.십일번가2_거래처명
                    Case cls오픈마켓종류.십일번가3
                        .거래처명 = cls작업환경.십일번가3_거래처명

                    Case cls오픈마켓종류.인터파크
                        .거래처명 = cls작업환경.인터파크_거래처명
                    Case cls오픈마켓종류.인터파크2
                        .거래처명 = cls작업환경.인터파크2_거래처명
                    Case cls오픈마켓종류.인터파크3
                        .거래처명 = cls작업환경.인터파크3_거래처명

                    Case cls오픈마켓종류.샵N
                        .거래처명 = cls작업환경.샵N_거래처명
                    Case cls오픈마켓종류.다음
                        .거래처명 = cls작업환경.다음_거래처명
                    Case cls오픈마켓종류.싸이마켓
                        .거래처명 = cls작업환경.싸이마켓_거래처명
                    Case cls오픈마켓종류.엠플
                        .거래처명 = cls작업환경.엠플_거래처명
                    Case cls오픈마켓종류.인팍오픈
                        .거래처명 = cls작업환경.인팍오픈_거래처명

                End Select
                ' Writes the record as an update (갱신) with True passed as the final argument,
                ' using the code and name set above.
                .write거래처마스터레코드(cls거래처, DatabaseManager.cls기록종류.갱신, True)
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Has no Try block, so failures in read레코드 or write레코드 reach the caller. An empty combo box
    ''' does nothing.
    ''' </summary>
    Private Sub check신용카드_오픈마켓()
        Dim i As Integer
        For i = 0 To cb오픈마켓.Items.Count - 1
            With m_cls신용카드
                ' m_cls신용카드 is a form field reused for every item. Only the card name and number
                ' are reassigned on each pass, taken from the item's DisplayText and its DataValue
                ' as text.
                .카드명 = cb오픈마켓.Items(i).DisplayText
                .카드번호 = CStr(cb오픈마켓.Items(i).DataValue)
                ' A record is added (추가) only when read레코드 returns True and ID is still 0
                ' afterwards. AndAlso skips the ID check whenever the read returns False.
                If .read레코드 AndAlso .ID = 0 Then
                    .write레코드(DatabaseManager.cls기록종류.추가, False)
                End If
            End With
        Next
    End Sub

End Class
