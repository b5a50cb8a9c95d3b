' Runs the price-grade actions of the form: it adds, updates and removes rows in the price-grade
' grid, saves records, switches between add, edit and view modes, exports the grid to Excel and
' prints. Toolbar clicks go to the process methods, which set the mode. The save buttons call
' process기록, which picks do추가 or do기록 by which button that mode enabled. Both write m_상품별가격등급
' inside a transaction and then mirror it into the grid. The shared flag m_bDoEvents is cleared
' while the code changes controls, and the event handlers ignore input until it is set again.
Option Strict Off
Imports System.Drawing.Printing
Imports FarPoint.Win.Spread.Model

Partial Public Class ProductPriceGradeForm
	Inherits System.Windows.Forms.Form

#Region "Controls"
#End Region

#Region " 변수 선언 "

	' Printing Variables
  Private Sub appendRowSpread가격등급(ByVal 상품별가격등급 As cls상품별가격등급)
    Dim l_row As Integer

    If spread가격등급.ActiveSheet.RowCount <= 0 Then
      l_row = 0
    Else
      l_row = spread가격등급.ActiveSheet.ActiveRowIndex
    End If

    spread가격등급.ActiveSheet.Rows.Add(l_row, 1)
    spread가격등급.ActiveSheet.ActiveRowIndex = l_row
    updateRowSpread가격등급(상품별가격등급)
  End Sub

  ''' <summary>
  ''' Writes one record into the active row, column by column. Columns 0 and 6–10 are Boolean and
  ''' are set through SetFormula with the string from getStrTrueFalse. The rest are set as plain
  ''' text. If the grid is empty, a row is added first.
  ''' </summary>
  Private Sub updateRowSpread가격등급(ByVal 상품별가격등급 As cls상품별가격등급)
    Dim i_row, i_col As Integer
    Dim s_dtype, s_cell As String
    If spread가격등급.ActiveSheet.RowCount <= 0 Then
      i_row = 0
      spread가격등급.ActiveSheet.Rows.Add(i_row, 1)
    Else
      i_row = spread가격등급.ActiveSheet.ActiveRowIndex
    End If

    With spread가격등급.ActiveSheet
      For i_col = 0 To 15
        ' s_dtype is reset on every pass so that a "B" from a Boolean column does not carry into
        ' the next text column. s_cell needs no reset because every column 0–15 assigns it.
        s_dtype = ""
        Select Case i_col
          Case 0 : s_dtype = "B" : s_cell = cls공통.getStrTrueFalse(상품별가격등급.사용여부)
          Case 1 : s_cell = CType(상품별가격등급.가격등급코드, String)
          Case 2 : s_cell = 상품별가격등급.가격등급명
          Case 3 : s_cell = cls상품가격등급기준항목.get기준항목명칭(상품별가격등급.기준항목)
          Case 4 : s_cell = cls작업환경.format_internal(상품별가격등급.비율, 2)
          Case 5 : s_cell = cls작업환경.format_internal_price(상품별가격등급.금액)

          Case 7 : s_dtype = "B" : s_cell = cls공통.getStrTrueFalse(상품별가격등급.재고표시여부)
          Case 8 : s_dtype = "B" : s_cell = cls공통.getStrTrueFalse(상품별가격등급.매입가격표시여부)
          Case 9 : s_dtype = "B" : s_cell = cls공통.getStrTrueFalse(상품별가격등급.가격표시여부)
          Case 10 : s_dtype = "B" : s_cell = cls공통.getStrTrueFalse(상품별가격등급.가격변동표시여부)
          Case 6
            s_dtype = "B"
            s_cell = cls공통.getStrTrueFalse(상품별가격등급.품목표시여부)

          Case 11 : s_cell = cls공통.getStrDateFull(상품별가격등급.등록일시, True)
          Case 12 : s_cell = 상품별가격등급.등록자
          Case 13 : s_cell = cls공통.getStrDateFull(상품별가격등급.수정일시, True)
          Case 14 : s_cell = 상품별가격등급.수정자
          Case 15 : s_cell = CType(상품별가격등급.ID, String)
          End Select

          Select Case s_dtype
            Case "B" : .SetFormula(i_row, i_col, s_cell)
            Case Else : .Cells(i_row, i_col).Text = s_cell
          End Select
        Next i_col
      End With
  End Sub

  Private Sub deleteRowSpread가격등급()
    Dim i_row As Integer
    Dim sheet As FarPoint.Win.Spread.SheetView

    ' With no rows there is no active row to remove, so nothing happens.
    If spread가격등급.ActiveSheet.RowCount <= 0 Then Return

    i_row = spread가격등급.ActiveSheet.ActiveRowIndex
    sheet = spread가격등급.ActiveSheet
    sheet.Rows.Remove(i_row, 1)
  End Sub

  ''' <summary>
  ''' Updates an existing record. The dialog is read into m_상품별가격등급, written in a transaction, and
  ''' the active grid row is refreshed. A failed write jumps to ERROR_PROC. After an exception the
  ''' code falls through to it too, so both paths roll back, hide the status dialog and log the
  ''' failure.
  ''' </summary>
  Private Sub do기록()
    Dim log종류, log설명 As String
    Dim b_tran = False

    Try
      '권한수정여부 = False 인 경우 이 기능실행을 허용하지 않음!!!
      If ToolsManager.Tools("수정").SharedProps.Enabled = False Then Exit Sub

      getValueDialogItems(m_상품별가격등급)
      ' A 가격등급코드 of 0 means the record has never been saved, so it must go through do추가 instead.
      If m_상품별가격등급.가격등급코드 = 0 Then
        MsgBox("가격등급코드가 대입되지 않아 변경된 내용을 저장할 수 없습니다. " & _
               "신규 자료를 추가하시기 바랍니다.", MsgBoxStyle.Information)
        Exit Sub
      End If

      '[로그기록-작업시작]
      If g_작업환경.b로그기록여부_등록 Then
        log종류 = "자료 갱신"
        log설명 = String.Concat("상품별가격등급 갱신", "[", m_상품별가격등급.상품명, ",", m_상품별가격등급.가격등급명, "]")
        cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, log설명 & " 시작", log종류, "1", "", 0)
      End If

      ' Clearing m_bDoEvents makes the click and tool handlers ignore input while the write and
      ' the grid update run.
      m_bDoEvents = False
      DatabaseManager.beginTrans() : b_tran = True
      If m_상품별가격등급.write레코드(False) = False Then GoTo ERROR_PROC

      If b_tran Then DatabaseManager.commitTrans()
      ' b_tran is cleared right after commit so that a later exception does not roll back work
      ' that is already committed.
      b_tran = False

      updateRowSpread가격등급(m_상품별가격등급)

      m_bDoEvents = True
      ' A short status message is shown beside the write button. Its timing is set by setTime.
      With m_dlgStatus
        .Owner = Me 'MainForm
        .Left = btnWrite.Left - 100
        .Top = btnWrite.Top
        .setMsg("정상적으로 기록되었습니다.", True, False)
        .setTime(0.8)
        .Show()
      End With

      '[로그기록-작업성공]
      If g_작업환경.b로그기록여부_등록 Then
        cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, log설명 & " 성공", log종류, "1", "", 0)
      End If

      ' Leaving here keeps the success path from reaching the failure handling at ERROR_PROC.
      Exit Sub

    Catch ex As Exception
      If b_tran Then DatabaseManager.rollbackTrans()
      b_tran = False

      disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
      '여기서 에러처리 않음.
    End Try
ERROR_PROC:
    If b_tran Then DatabaseManager.rollbackTrans()
    m_dlgStatus.Visible = False
    m_bDoEvents = True

    '[로그기록-작업실패]
    If g_작업환경.b로그기록여부_등록 Then
      cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, log설명 & " 실패", log종류, "1", "", 0)
    End If
  End Sub

  ''' <summary>
  ''' Adds a new price grade for the product chosen in the list. The product code is copied from
  ''' 조건_상품코드 and ID is reset to 0 before the transactional write. On success a grid row is
  ''' inserted, and the form closes if it was opened only to add.
  ''' </summary>
  Private Sub do추가()
    '상품 별 가격등급은 같을 수 없다.
    Dim log종류, log설명 As String
    Dim b_tran As Boolean = False

    Try
      '권한추가여부 = False 인 경우 이 기능실행을 허용하지 않음!!!
      If ToolsManager.Tools("추가").SharedProps.Enabled = False Then Exit Sub

      ' An add is refused until a product is chosen in the product list, whose code it takes.
      If m_상품별가격등급.조건_상품코드 = "" Then
        MsgBox("상품을 선택하지 않았습니다." & vbCrLf & "먼저 상품을 선택한 후에 [추가]를 클릭하세요!", MsgBoxStyle.Information)
        Exit Sub
      End If

      ' The modifier fields are cleared because a new record has no modifier yet.
      ed수정자.Text = "" : ed수정일시.Text = ""

      getValueDialogItems(m_상품별가격등급)
      ' An add is refused when the record shown already has a 가격등급코드.
      If m_상품별가격등급.가격등급코드 <> 0 Then
        MsgBox("가격등급코드가 대입되어 있어 신규로 자료를 추가할 수 없습니다.", MsgBoxStyle.Information)
        Exit Sub
      End If
      ' The chosen product's code is copied into the record, and ID 0 marks it as new for
      ' write레코드.
      m_상품별가격등급.상품코드 = m_상품별가격등급.조건_상품코드
      m_상품별가격등급.ID = 0
      m_bDoEvents = False

      '[로그기록-작업시작]
      If g_작업환경.b로그기록여부_등록 Then
        log종류 = "자료 추가"
        log설명 = String.Concat("상품별가격등급 추가", "[", m_상품별가격등급.상품명, ",", m_가격등급.가격등급명, "]")
        cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, log설명 & " 시작", log종류, "1", "", 0)
      End If

      DatabaseManager.beginTrans() : b_tran = True

      If m_상품별가격등급.write레코드(False) = False Then GoTo ERROR_PROC
      If b_tran Then DatabaseManager.commitTrans()
      b_tran = False

      appendRowSpread가격등급(m_상품별가격등급)

      ' The dialog is cleared only when the user has ticked chk항목초기화; otherwise its values stay
      ' for the next entry.
      If chk항목초기화.Checked Then initDialogItems()

      m_bDoEvents = True

      '[로그기록-작업성공]
      If g_작업환경.b로그기록여부_등록 Then
        cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, log설명 & " 성공", log종류, "1", "", 0)
      End If

      ' When the form was opened in add mode, one successful add ends the job and the form closes.
      If m_str작업종류 = DatabaseManager.cls작업종류.추가 Then
        Me.Close()
        Exit Sub
      End If

      Exit Sub

    Catch ex As Exception
      If b_tran Then DatabaseManager.rollbackTrans()
      b_tran = False

      disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
      '여기서 에러처리 않음.
    End Try
ERROR_PROC:
    ' On this path b_tran is still True only when write레코드 failed, so the open transaction is
    ' rolled back.
    If b_tran Then DatabaseManager.rollbackTrans()
    m_bDoEvents = True

    '[로그기록-작업실패]
    If g_작업환경.b로그기록여부_등록 Then
      cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, log설명 & " 실패", log종류, "1", "", 0)
    End If
  End Sub

  ''' <summary>
  ''' The mode methods enable exactly one save button: add mode enables btnAppend, edit mode enables
  ''' btnWrite, and view mode enables neither, so a click does nothing there.
  ''' </summary>
  Private Sub process기록()
    If btnAppend.Enabled Then
      Call do추가()
    ElseIf btnWrite.Enabled Then
      Call do기록()
    End If
  End Sub

  Private Sub setDialogItemStatus(ByVal bVal As Boolean)

  End Sub

  ''' <summary>
  ''' Enters or leaves add mode. DetailTabs and the popup menu follow the button's checked state.
  ''' The edit and view tools are unchecked so only one mode stays active. The record keys are reset
  ''' to zero so the next do추가 passes its check that 가격등급코드 is 0.
  ''' </summary>
  Private Sub process추가(ByVal sbt As Infragistics.Win.UltraWinToolbars.StateButtonTool)
    Try
    '권한추가여부 = False 인 경우 이 기능실행을 허용하지 않음!!!
    If ToolsManager.Tools("추가").SharedProps.Enabled = False Then Exit Sub

      Dim b_check As Boolean
      b_check = sbt.Checked

      ' With m_bDoEvents False, any ToolClick raised while the other tools are unchecked is
      ' ignored by utbm1_ToolClick.
      m_bDoEvents = False
      DetailTabs.Visible = b_check
      pm추가.Checked = b_check
      btnAppend.Enabled = True
      btnWrite.Enabled = False

      If b_check Then
        pm수정.Checked = False : pm조회.Checked = False

        sbt = ToolsManager.Tools("수정")
        sbt.Checked = False

        sbt = ToolsManager.Tools("조회")
        sbt.Checked = False

        setDialogItemStatus(True)
      End If

      m_상품별가격등급.ID = 0
      ' CType(0, String) gives the text "0", not an empty string.
      m_상품별가격등급.상품코드 = CType(0, String)
      m_상품별가격등급.가격등급코드 = 0

      If chk항목초기화.Checked Then initDialogItems()
      ed비율.Focus()
    Catch ex As Exception
      disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
      '여기서 에러처리 않음.
    End Try

    m_bDoEvents = True
  End Sub

  ''' <summary>
  ''' Unlocks or locks only grid columns 4 and 5 (ratio and amount) and the five display checkboxes.
  ''' Every other grid column keeps its lock state.
  ''' </summary>
  Private Sub setEditorEnable가격등급(ByVal bVal As Boolean)
    With spread가격등급.ActiveSheet
      .Columns(4).Locked = Not (bVal)
      .Columns(5).Locked = Not (bVal)
    End With

    ichk품목표시.Enabled = bVal
    ichk재고표시.Enabled = bVal
    ichk매입가격표시.Enabled = bVal
    ichk가격표시.Enabled = bVal
    ichk가격변동표시.Enabled = bVal
  End Sub

  ''' <summary>
  ''' Enters or leaves edit mode. Editing is locked first and unlocked again only when the mode is
  ''' turned on. The active grid row is then loaded into m_상품별가격등급 and shown in the dialog, so do기록
  ''' saves the row that was selected.
  ''' </summary>
  Private Sub process수정(ByVal sbt As Infragistics.Win.UltraWinToolbars.StateButtonTool)
    Try
    '권한수정여부 = False 인 경우 이 기능실행을 허용하지 않음!!!
    If ToolsManager.Tools("수정").SharedProps.Enabled = False Then Exit Sub

      Dim b_check As Boolean
      b_check = sbt.Checked

      m_bDoEvents = False
      DetailTabs.Visible = b_check
      pm수정.Checked = b_check
      btnAppend.Enabled = False
      btnWrite.Enabled = True
      btn등급자동추가.Enabled = True
      btn등급자동삭제.Enabled = True

      Call setEditorEnable가격등급(False)

      If b_check Then
        With spread가격등급.ActiveSheet
          If .RowCount > 0 Then
            Call getValueSpread가격등급(.ActiveRowIndex)
            Call setValueDialogItems(m_상품별가격등급)
          End If
        End With
        pm추가.Checked = False : pm조회.Checked = False

        sbt = ToolsManager.Tools("추가")
        sbt.Checked = False

        sbt = ToolsManager.Tools("조회")
        sbt.Checked = False

        setDialogItemStatus(True)

        Call setEditorEnable가격등급(True)
      End If
      spread가격등급.Focus()
    Catch ex As Exception
      ' If entering edit mode fails, the 수정 tool is unchecked so the toolbar does not show a mode
      ' that was never set up.
      sbt = ToolsManager.Tools("수정")
      If sbt.Checked Then sbt.Checked = Not (sbt.Checked)
      disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
      '여기서 에러처리 않음.
    End Try

    m_bDoEvents = True
  End Sub

  ''' <summary>
  ''' View mode disables both save buttons and both automatic grade buttons and locks editing,
  ''' whether the tool is being checked or unchecked.
  ''' </summary>
  Private Sub process조회(ByVal sbt As Infragistics.Win.UltraWinToolbars.StateButtonTool)
    Try
    '권한조회여부 = False 인 경우 이 기능실행을 허용하지 않음!!!
    If ToolsManager.Tools("조회").SharedProps.Enabled = False Then Exit Sub

      Dim b_check As Boolean
      b_check = sbt.Checked

      m_bDoEvents = False
      DetailTabs.Visible = b_check
      pm조회.Checked = b_check
      btnAppend.Enabled = False
      btnWrite.Enabled = False
      btn등급자동추가.Enabled = False
      btn등급자동삭제.Enabled = False

      setEditorEnable가격등급(False)

      If b_check Then
        pm추가.Checked = False : pm수정.Checked = False

        sbt = ToolsManager.Tools("추가")
        sbt.Checked = False

        sbt = ToolsManager.Tools("수정")
        sbt.Checked = False

        setDialogItemStatus(False)
      End If
    Catch ex As Exception
      disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
      '여기서 에러처리 않음.
    End Try
    m_bDoEvents = True
  End Sub

  Private Sub process찾기()
  End Sub

  ''' <summary>
  ''' The screen-saver start time is reset so the search counts as user activity. The cursor and
  ''' m_bDoEvents are restored after the Try, so they are restored even when display상품분류 throws.
  ''' </summary>
  Private Sub process검색()
    Try
      g_작업환경.화면보호기_시작시간 = System.DateTime.Now
      Me.Cursor = Cursors.WaitCursor
      m_bDoEvents = False
      display상품분류()
    Catch ex As Exception
      disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
    End Try
    Me.Cursor = Cursors.Default
    m_bDoEvents = True
  End Sub

  Private Sub process엑셀파일로저장()
    Dim book As String
    Dim log종류, log설명 As String
		Dim i As Integer

    Try
      '사용권한 체크
      If ToolsManager.Tools("엑셀파일로저장").SharedProps.Enabled = False Then Exit Sub

      ' A missing or invalid key is turned into an exception, and the Catch below shows its
      ' message through disErrMsg.
      If g_작업환경.환경설정.valid인증키(g_작업환경) = False Then
        Dim s As String

        If g_작업환경.인증키 = "" Then
          s = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." & vbNewLine & _
              "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
        Else
          s = "잘못된 인증키입니다." & vbNewLine & _
              "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."
        End If
        Throw New Exception(s)
      End If

      ' The file name is built from ScreenId and the short date, so its form follows the current
      ' culture's date format. A second export on the same day uses the same path.
      book = cls작업환경.출력문서폴더 & "\" & ScreenId & "_" & Date.Now.ToShortDateString & ".xls"

      '[로그기록-출력]
      If g_작업환경.b로그기록여부_출력 Then
        log종류 = "자료 엑셀저장"
        log설명 = "가격등급 엑셀저장 [" & book & "]"
        cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, log설명 & " 시작", log종류, "1", "", 0)
      End If

      ' Each sheet's protection flag is saved and then cleared before SaveExcel. The Finally
      ' restores the flags even if the save throws, so the grid keeps its locks.
      Dim b_protect(spread가격등급.Sheets.Count - 1) As Boolean
      With spread가격등급
        ' Protection is cleared on every sheet before SaveExcel and restored afterwards.
        For i = 0 To .Sheets.Count - 1
          b_protect(i) = .Sheets(i).Protect
          .Sheets(i).Protect = False
        Next
      End With
      Try
        spread가격등급.SaveExcel(book, FarPoint.Win.Spread.Model.IncludeHeaders.ColumnHeadersCustomOnly)
      Finally
        For i = 0 To spread가격등급.Sheets.Count - 1
          spread가격등급.Sheets(i).Protect = b_protect(i)
        Next
      End Try

      '[로그기록-출력]
      If g_작업환경.b로그기록여부_출력 Then
        cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, log설명 & " 성공", log종류, "1", "", 0)
      End If
      Exit Sub
    Catch ex As Exception
      disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
    End Try
    ' This is reached only after an exception, because the success path leaves through Exit Sub.
    If g_작업환경.b로그기록여부_출력 Then
      cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, log설명 & " 실패", log종류, "1", "", 0)
    End If
  End Sub

  Sub process엑셀가져오기()
    Try

    Catch ex As Exception
      disErrMsg(ScreenId, "오류가 발생되었습니다.", ex.ToString, 0)
    End Try
  End Sub

#Region " Printing "
	''' <summary>
	''' Wraps the shared millimetre-to-print-unit conversion so the print code can place margins in
	''' print units.
	''' </summary>
	Private Function mm2unit(ByVal mm As Double) As Integer
		Return cls작업환경.mm2punit(mm)
	End Function

	Private Function unit2mm(ByVal unit As Double) As Integer
		Return cls작업환경.punit2mm(unit)
	End Function

	''' <summary>
	''' Resets the print state before each print run: the margins from the report settings, the 20
	''' line buffers, the data font in millimetres, and page_no and current_row. A second print or
	''' preview then starts from page 1.
	''' </summary>
	Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
    ' Set later use by the margins
		With g_작업환경
			base_x = mm2unit(.일반보고서_여백_왼쪽)
			base_y = mm2unit(.일반보고서_여백_위쪽)
		End With

		Dim i As Integer
		For i = 0 To 19
			str행자료(i) = ""
    Next

		FSIZE_자료 = g_작업환경.일반보고서_자료글꼴_크기
		font자료 = New System.Drawing.Font(g_작업환경.일반보고서_자료글꼴_이름, FSIZE_자료, FontStyle.Regular, GraphicsUnit.Millimeter)
		page_no = 1
		current_row = 0
	End Sub

	Private Sub pd1_EndPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)

	End Sub

	Private Sub pd1_QueryPageSettings(ByVal Sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)

	End Sub
#End Region

#End Region

#Region " 인쇄 "
    ''' <summary>
    ''' Each page is drawn by cls인쇄.printSpreadPage from spread상품, starting at current_row. Its
    ''' return value tells the print system whether another page follows. page_no is incremented
    ''' after each page.
    ''' </summary>
    Private Sub pd1_PrintPage(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        e.HasMorePages = cls인쇄.printSpreadPage(e, spread상품, ScreenId, current_row, page_no)
        page_no += 1
    End Sub
#End Region

    ''' <summary>
    ''' The search runs only on the first activation, tracked by bFirstTime, which fills the form
    ''' once after it loads. Every activation resets the screen-saver time and updates the work
    ''' status.
    ''' </summary>
    Private Sub frm6172_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        If bFirstTime Then
            bFirstTime = False
            process검색()
        End If
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    ''' <summary>
    ''' If initForms reports failure or throws, m_b오류발생 is set and the form closes before
    ''' m_bDoEvents is turned back on.
    ''' </summary>
    Private Sub frm6172_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            m_bDoEvents = False
            If initForms() = False Then
                m_b오류발생 = True
                Close()
                Exit Sub
            End If
            m_bDoEvents = True
        Catch ex As Exception
            m_b오류발생 = True
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Close()
        End Try
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then Exit Sub
        process검색()
    End Sub

    ''' <summary>
    ''' This one handler serves both btnWrite and btnAppend, and process기록 decides by which button
    ''' is enabled.
    ''' </summary>
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click, btnAppend.Click
        If m_bDoEvents = False Then Exit Sub
        process기록()
    End Sub

    ''' <summary>
    ''' Sends each toolbar key to its action. Preview and print both use UltraPrintDocument1, and
    ''' printing starts only when the print dialog returns OK.
    ''' </summary>
    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolsManager.ToolClick
        If m_bDoEvents = False Then Exit Sub
        Select Case e.Tool.Key
            Case "추가" : process추가(ToolsManager.Tools("추가"))
            Case "수정" : process수정(ToolsManager.Tools("수정"))
            Case "조회" : process조회(ToolsManager.Tools("조회"))
            Case "엑셀가져오기" : process엑셀가져오기()
            Case "엑셀파일로저장" : process엑셀파일로저장()
            Case "미리보기"
                PrintPreviewDialog1.Document = UltraPrintDocument1
                PrintPreviewDialog1.ShowDialog()
            Case "인쇄"
                PrintDialog1.Document = UltraPrintDocument1
                If PrintDialog1.ShowDialog() = DialogResult.OK Then UltraPrintDocument1.Print()
            Case "닫기" : Me.Close()
        End Select
    End Sub
End Class
