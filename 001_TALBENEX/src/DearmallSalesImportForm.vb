' A dialog that gathers options for importing mall sales data and lets the user maintain shop
' account rows in a grid. On load, initForms creates the product and shop helpers and fills the
' controls, then process검색 loads the shop rows. Grid edits, the shipping price field and the
' delete button write to storage at once. 실행 copies the control values into the public fields,
' sets m_bSelected and closes, so the opener can read the choices from the fields afterwards.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType  ' 스프레드 타입을 사용하기 때문에 추가
Imports FarPoint.Win.Spread.Model    ' 스프레드 모델 사용

Public Class DearmallSalesImportForm

    ''' <summary>
    ''' Passed to the helper classes, the window title, the settings lookup and every error message,
    ''' so it identifies this screen throughout.
    ''' </summary>
    Public Shared ScreenId As String = "2814-디어몰 매출자료 가져오기"

    ''' <summary>
    ''' Becomes True only in process실행 and is reset to False in process취소, so after Close it tells
    ''' the opener whether the public option fields were filled.
    ''' </summary>
    Public m_bSelected As Boolean = False
    Public m_strFilter As String
    Public m_strExcelFile As String '=> 액셀파일명
    Public m_b기존자료갱신 As Boolean = False
    Public m_b부가세포함단가 As Boolean = False
    Public m_b운반비추가 As Boolean = True
    Public m_d운반비단가 As Double
    Public m_b추가할인금추가 As Boolean = True
    Public m_b사용적립금추가 As Boolean = True
    Public m_b사용쿠폰추가 As Boolean = True
    Public m_b오류발생 As Boolean = False

    ''' <summary>
    ''' Every event handler exits while this is False, and it is set only at the end of Load, so
    ''' events raised during setup never reach the write code.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    Private m_상품 As cls디어몰상품정보
    Private m_상점 As cls디어몰상점

    '************************************************************************************************
    '▣ 초기화
    '************************************************************************************************
    'Spread초기화
    Private Sub initSpread()
        Dim txtType As New TextCellType
        Dim hdrType As New TextCellType

        '셀 타입 지정
        spread아이디.ActiveSheet.RowHeader.DefaultStyle.CellType = hdrType

        With spread아이디.ActiveSheet
            .GrayAreaBackColor = Color.White
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

            ' Columns 0 to 7 match the mapping in getValueRowSpread: 0 is the use flag, then name,
            ' id, password, shop URL, sales URL and product list URL.
            For i As Integer = 0 To 7
                .Columns(i).AllowAutoSort = True
                .Columns(i).VerticalAlignment = CellVerticalAlignment.Center
            Next
            ' Column 3 holds the password, so it is shown only when the current worker is the
            ' admin id.
            If g_작업환경.작업자아이디 = 관리자ID() Then
                .Columns(3).Visible = True
            Else
                .Columns(3).Visible = False
            End If
            .Columns(5).Visible = False
            .Columns(6).Visible = False
            .Columns(7).Visible = False


            ' 키설정
            cls공통.spread키재정의(spread아이디, True)
        End With
    End Sub

    Private Sub initFirst()
        cls공통.set윈도우제목(Me, ScreenId)
        Me.BackColor = g_작업환경.윈도우_배경색상

        '스프레드 초기화
        initSpread()

        '상품정보관리자
        m_상품 = New cls디어몰상품정보(ScreenId)
        m_상점 = New cls디어몰상점(ScreenId)
    End Sub

    Private Sub initDialogItems()
        Dim rsYN As String
        chk부가세포함단가.Checked = g_작업환경.b부가세포함단가

        ' The setting is stored as text, and only a trimmed, case-insensitive "false" turns the
        ' option off; an empty or missing value leaves it True.
        cls환경설정.read공용변수값(ScreenId, "디어몰매출관리_운반비추가여부", rsYN)
        m_b운반비추가 = True
        If Trim(rsYN).ToLower() = "false" Then m_b운반비추가 = False
        chk운반비추가.Checked = m_b운반비추가

        ' The shipping price comes from the "택배비" product record, and a zero price falls back to
        ' 4000 for display only, without saving.
        m_상품.read레코드("택배비", "", "")
        If m_상품.소매가격 = 0 Then m_상품.소매가격 = 4000
        ed운반비단가.Text = cls작업환경.format_internal_price(m_상품.소매가격)

    End Sub


    Public Sub initForms()
        initFirst()
        initDialogItems()
    End Sub


    Private Sub process검색()
        Try
            Me.Cursor = Cursors.WaitCursor

            ' The loaded rows are followed by a fixed RowCount of 20, whatever number of rows
            ' loadShop placed in the grid.
            m_상점.loadSpread(Me.spread아이디, Nothing)

            spread아이디.ActiveSheet.RowCount = 20

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The field values are taken only here, so control changes made before 실행 have no effect if
    ''' the dialog is cancelled; 운반비단가 text passes through checknull before CDbl.
    ''' </summary>
    Private Sub process실행()
        m_strExcelFile = ""
        m_b기존자료갱신 = chk기존자료갱신.Checked
        m_b부가세포함단가 = chk부가세포함단가.Checked
        m_b운반비추가 = chk운반비추가.Checked
        m_d운반비단가 = CDbl(cls공통.checknull(ed운반비단가.Text, "D"))
        m_b추가할인금추가 = chk추가할인금추가.Checked
        m_b사용적립금추가 = chk사용적립금추가.Checked
        m_b사용쿠폰추가 = chk사용쿠폰추가.Checked

        m_bSelected = True
        Me.Close()
    End Sub

    Private Sub process취소()
        m_bSelected = False
        Me.Close()
    End Sub

#Region "Windows Form 디자이너에서 생성한 코드"

    Public Sub New()
        MyBase.New()

        '이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()

    End Sub

#End Region

    Private Sub DearmallSalesImportForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' initForms must run first because it creates m_상점, which process검색 uses; m_bDoEvents
            ' is still set after a caught error.
            initForms()
            process검색()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        m_bDoEvents = True
    End Sub

    Private Sub btn실행_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn실행.Click
        If m_bDoEvents = False Then Exit Sub
        process실행()
    End Sub

    Private Sub btn취소_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn취소.Click
        If m_bDoEvents = False Then Exit Sub
        process취소()
    End Sub

    Private Sub btn파일선택_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ed운반비단가_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed운반비단가.Leave
        If m_bDoEvents = False Then Exit Sub

        ' Modified is True only after the user changes the text, so leaving an unchanged field
        ' does not rewrite the product; the new price is saved at once, even if the dialog is
        ' later cancelled.
        If ed운반비단가.Modified Then
            m_d운반비단가 = CDbl(cls공통.checknull(ed운반비단가.Text, "D"))
            m_상품.update운반비(m_d운반비단가)
        End If
    End Sub

    Private Sub btn기존자료삭제하기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn기존자료삭제하기.Click
        If m_bDoEvents = False Then Exit Sub
        Dim obj As cls디어몰매출주문서

        If MsgBox("삭제된 자료는 복원할 수 없습니다." + vbCrLf + vbCrLf +
                  "디어몰 매출자료만 삭제되고 상품정보는 삭제되지 않습니다." + vbCrLf + vbCrLf +
                  "정말로 삭제하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) = MsgBoxResult.Yes Then

            ' deleteAll레코드 is called without any shop or date filter, and its Boolean result picks
            ' the message.
            obj = New cls디어몰매출주문서(ScreenId)
            If obj.deleteAll레코드 Then
                MsgBox("삭제작업이 정상적으로 수행되었습니다.", MsgBoxStyle.Information)
            Else
                MsgBox("삭제작업에 실패하였습니다.", MsgBoxStyle.Critical)
            End If

        End If


    End Sub

#Region "상점그리드에서 행이동"

    Private Sub getValueRowSpread(ByVal row As Integer)
        Dim sp As SheetView
        Dim tmp As String

        sp = spread아이디.ActiveSheet
        ' The shop object is reset before the row is read, so an empty grid leaves it cleared
        ' instead of holding the previous row's values.
        m_상점.initData()
        If sp.RowCount <= 0 Then Exit Sub

        m_상점.상점명 = cls공통.checknull(sp.GetValue(row, 1), "S")
        m_상점.아이디 = cls공통.checknull(sp.GetValue(row, 2), "S")
        m_상점.암호 = cls공통.checknull(sp.GetValue(row, 3), "S")
        m_상점.상점URL = cls공통.checknull(sp.GetValue(row, 4), "S")
        m_상점.매출자료URL = cls공통.checknull(sp.GetValue(row, 5), "S")
        m_상점.상품목록URL = cls공통.checknull(sp.GetValue(row, 6), "S")
        ' Column 0 is read through its cell text, not GetValue, and converted with strToYN.
        tmp = Trim(sp.Cells(row, 0).Text)
        m_상점.사용여부 = cls공통.strToYN(tmp)
        sp = Nothing
    End Sub


#End Region

#Region "상점그리드 수정"

    ''' <summary>
    ''' Captured when editing starts and compared in EditModeOff, so cells left unchanged cause no
    ''' write.
    ''' </summary>
    Private m_strOldVal As String = ""
    Private Sub spread아이디_EditModeStarting(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditModeStartingEventArgs) Handles spread아이디.EditModeStarting
        If m_bDoEvents = False Then Exit Sub
        Dim sp As SheetView

        sp = spread아이디.ActiveSheet
        m_strOldVal = cls공통.checknull(sp.GetValue(sp.ActiveRowIndex, sp.ActiveColumnIndex), "S")
        sp = Nothing
    End Sub

    Private Sub spread아이디_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread아이디.EditModeOff
        If m_bDoEvents = False Then Exit Sub
        Dim sp As SheetView
        Dim nCol As Integer, nRow As Integer
        Dim rsVal As String

        Try
            sp = spread아이디.ActiveSheet
            nRow = sp.ActiveRowIndex
            nCol = sp.ActiveColumnIndex

            getValueRowSpread(nRow)
            rsVal = cls공통.checknull(sp.GetValue(nRow, nCol), "S")

            ' For column 1, the name, an empty value is ignored and a change is saved only when
            ' the row has an id; for columns 2 and 3, id and password, a change needs a name; for
            ' the URL columns 4 to 6, only update상점URL runs instead of a full record write.
            Select Case nCol
                Case 1
                    If rsVal = "" Then
                    ElseIf rsVal <> m_strOldVal AndAlso m_상점.아이디 <> "" Then
                        m_상점.write레코드(DatabaseManager.cls기록종류.갱신, True)
                    End If
                Case 2, 3
                    If rsVal <> m_strOldVal AndAlso m_상점.상점명 <> "" Then
                        m_상점.write레코드(DatabaseManager.cls기록종류.갱신, True)
                    End If
                Case 4, 5, 6
                    If rsVal <> m_strOldVal AndAlso m_상점.상점명 <> "" Then
                        m_상점.update상점URL()
                    End If
            End Select


            sp = Nothing
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub spread아이디_ButtonClicked(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread아이디.ButtonClicked
        If m_bDoEvents = False Then Exit Sub

        Dim sp As SheetView
        Dim rsVal As String
        Dim nCol As Integer

        sp = spread아이디.ActiveSheet
        nCol = e.Column
        ' Only the column 0 button is handled: its text is set back into the cell, the row is read
        ' again, and the use flag alone is saved.
        If nCol = 0 Then
            rsVal = sp.Cells(e.Row, e.Column).Text
            sp.SetFormula(e.Row, e.Column, rsVal)

            getValueRowSpread(e.Row)
            m_상점.update사용여부(m_상점.사용여부)

        End If

        sp = Nothing


    End Sub

#End Region

End Class
