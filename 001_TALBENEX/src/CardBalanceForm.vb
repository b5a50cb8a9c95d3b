''' <summary>
''' Shows every credit card with its opening balance, current balance and usage limit in a read-only
''' FarPoint grid, and prints or exports that list. Load runs initForm, which applies the user's
''' rights to the toolbar, wires the print handlers and sets up the grid columns. The first
''' Activated event maximizes the form and runs process검색, which fills the grid and the count and
''' total labels through cls신용카드.loadSpread신용카드. Toolbar, menu and key handlers read the active row
''' into m_cls신용카드 through getValueSpreadRow신용카드 before they open the balance or history forms.
''' Printing is paged through the shared fields current_row, page_no and str행자료, and m_bDoEvents
''' blocks every event handler while the form is loading or searching.
''' </summary>
Public Class CardBalanceForm

#Region "사용자 정의"

   ''' <summary>
   ''' The screen id is passed to getScrId for the child forms and the rights lookup, and it is also
   ''' used as the window title, the document name, the start of the export file name, the status
   ''' key and the printed title.
   ''' </summary>
   Public Const SCR_ID As String = "3030-신용카드잔액"

   ''' <summary>
   ''' Column indexes into the grid. Their order must match strFieldsArray, because loadSpread신용카드
   ''' receives both that array and COL_COUNT.
   ''' </summary>
   Public Const COL_카드구분 As Integer = 0
   Public Const COL_카드번호 As Integer = 1
   Public Const COL_카드명 As Integer = 2
   Public Const COL_거래은행명 As Integer = 3
   Public Const COL_카드소유자 As Integer = 4
   Public Const COL_기초잔액 As Integer = 5
   Public Const COL_현잔액 As Integer = 6
   Public Const COL_카드사용한도 As Integer = 7

   ''' <summary>
   ''' COL_ID is a hidden column. COL_COUNT is the total number of columns: it sizes strFieldsArray
   ''' and bounds the column loop in initSpreadTitle.
   ''' </summary>
   Public Const COL_ID As Integer = 8
   Public Const COL_COUNT As Integer = 9

   Public m_strCallerID As String = ""                               ' when the form is called by other form 
   ''' <summary>
   ''' Set to True when Load fails, just before the form closes itself.
   ''' </summary>
   Public m_b오류발생 As Boolean = False
   ''' <summary>
   ''' False while the form is loading and searching. Every event handler exits at once while it is
   ''' False, so grid events raised by a reload do not start row lookups.
   ''' </summary>
   Protected m_bDoEvents As Boolean = False

   ' 화면전역변수 
   Private m_n카드개수 As Integer
   ''' <summary>
   ''' After loadSpread신용카드 returns, process검색 and setDialogItems format the count and the total
   ''' balance into the labels and onto the printout.
   ''' </summary>
   Private m_d총카드기초잔액 As Double
   Private m_d총카드잔액 As Double
   ''' <summary>
   ''' Holds the card that was last selected. getValueSpreadRow신용카드 overwrites it, and the process
   ''' methods read its fields to fill in the child forms.
   ''' </summary>
   Private m_cls신용카드 As New cls신용카드("")
   ''' <summary>
   ''' Rights record for this screen. setAuthority fills it and reads it.
   ''' </summary>
   Private m_사용권한 As New cls사용권한("")

   ''' <summary>
   ''' Field names in grid column order, one for each COL_ constant from 0 to COL_COUNT - 1.
   ''' </summary>
   Public strFieldsArray() As String = New String(COL_COUNT - 1) {
         "카드구분",
         "카드번호",
         "카드명",
         "거래은행명",
         "카드소유자",
         "기초잔액",
         "현잔액",
         "카드사용한도",
         "ID"
}

   ''' <summary>
   ''' Lets CardBalanceForm_Activated maximize the form and run the first search only once.
   ''' </summary>
   Private m_bFirstRun As Boolean = True

#End Region

   Public Sub New()
      MyBase.New()

      InitializeComponent()
   End Sub

#Region " 화면내 공통 함수 "


   ''' <summary>
   ''' 그리드 속성 초기화 
   ''' </summary>
   Private Function initSpreadTitle() As Boolean
      ' Sets every column to a locked, sortable, resizable text cell, then puts number cell types
      ' on the money columns and the hidden ID column. The overrides must come after the loop or
      ' the loop would undo them. On an exception it shows the error and returns False, which
      ' makes initForm fail and Load close the form.
      Dim bRtn As Boolean = True
      Try
         '-----------------------------------
         ' 사용할 CellType 선언 
         '-----------------------------------
         Dim moneyCell1 As FarPoint.Win.Spread.CellType.NumberCellType
         Dim moneyCell2 As FarPoint.Win.Spread.CellType.NumberCellType

         Dim tc As New FarPoint.Win.Spread.CellType.TextCellType()
         spread신용카드.ActiveSheet.RowHeader.DefaultStyle.CellType = tc

         '-----------------------------------
         ' Grid Column Title 설정 
         '-----------------------------------
         With spread신용카드.ActiveSheet
            ' 배경색 
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

            .GrayAreaBackColor = Color.White
         End With

         Dim col As Integer

         With spread신용카드.ActiveSheet
            ' Locked on every column keeps the grid read-only. Sorting is allowed but no sort
            ' arrow is shown.
            For col = 0 To COL_COUNT - 1
               ' 각 column 초기화 
               ' ActiveSheet에서 Columns access시 FarPoint.Win.Spread.Column type이 필요 
               spread신용카드.ActiveSheet.Columns(col).Locked = True
               spread신용카드.ActiveSheet.Columns(col).AllowAutoSort = True             ' 소팅
               spread신용카드.ActiveSheet.Columns(col).Resizable = True                  ' 사이즈 변경
               spread신용카드.ActiveSheet.Columns(col).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None
               spread신용카드.ActiveSheet.Columns(col).ShowSortIndicator = False
               spread신용카드.ActiveSheet.Columns(col).CellType = tc
               ' 수직정렬방법 설정
               .Columns(col).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center       ' 가운데(기본)
            Next
         End With


         '-----------------------------------
         '셀타입 설정
         '-----------------------------------


         moneyCell1 = New FarPoint.Win.Spread.CellType.NumberCellType
         ' The one moneyCell1 instance is shared by all three amount columns below.
         setNumCellValue(moneyCell1, 0)

         moneyCell2 = New FarPoint.Win.Spread.CellType.NumberCellType
         ' Zero decimal places, so the ID shows as a whole number.
         moneyCell2.DecimalPlaces = 0


         spread신용카드.ActiveSheet.Columns(COL_기초잔액).CellType = moneyCell1
         spread신용카드.ActiveSheet.Columns(COL_현잔액).CellType = moneyCell1
         spread신용카드.ActiveSheet.Columns(COL_카드사용한도).CellType = moneyCell1

         ' The opening balance column starts out matching the checkbox. chk기초잔액_CheckedChanged
         ' keeps the two in step afterwards.
         spread신용카드.ActiveSheet.Columns(COL_기초잔액).Visible = chk기초잔액.Checked


         spread신용카드.ActiveSheet.Columns(COL_ID).CellType = moneyCell2
         ' The ID column holds data but is never shown.
         spread신용카드.ActiveSheet.Columns(COL_ID).Visible = False


         ' -----------------------------
         '   키이벤트 처리 
         ' -----------------------------
         spread키재정의(spread신용카드, False)


      Catch ex As Exception
         MsgBox(ex.ToString, MsgBoxStyle.Critical)
         bRtn = False
      End Try

      Return bRtn

   End Function

   Private Sub initDialogItems()

      ' Blanks both summary labels. This runs at startup and when the selected card has no card
      ' number.
      lb카드개수.Text = ""
      lb총카드잔액.Text = ""

   End Sub

   ''' <summary>
   ''' Switches the four permission-controlled tools together. setAuthority calls it with False
   ''' first, then turns tools back on right by right.
   ''' </summary>
   Private Sub enableAllButton(ByVal bVal As Boolean)

      With ToolsManager
         .Tools("거래내역조회").SharedProps.Enabled = bVal
         .Tools("엑셀파일로저장").SharedProps.Enabled = bVal
         .Tools("인쇄").SharedProps.Enabled = bVal

         .Tools("기초잔액등록").SharedProps.Enabled = bVal
      End With

   End Sub


   ''' <summary>
   ''' Reads the rights record for this screen and the current user. A denial throws. Otherwise each
   ''' right enables its own tools, and full rights enable all four. If the record cannot be read,
   ''' every tool stays disabled.
   ''' </summary>
   Private Sub setAuthority()
      Dim bRtn As Boolean
      Dim cls사용자권한 As cls사용권한
      Dim msg As String

      enableAllButton(False)

      cls사용자권한 = m_사용권한
      With cls사용자권한
         .화면번호 = getScrId(SCR_ID)
         .사용자아이디 = g_작업환경.작업자아이디
         bRtn = .read사용권한레코드()
         If bRtn Then

            If .have거부권한() Then
               msg = "이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오."
               ' Nothing here catches this. initForm has no handler either, so it reaches
               ' CardBalanceForm_Load, which shows the message and closes the form.
               Throw New Exception(msg)
            End If

            If .have조회권한() Then
               ToolsManager.Tools("거래내역조회").SharedProps.Enabled = True
            End If
            If .have인쇄권한() Then
               ToolsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
               ToolsManager.Tools("인쇄").SharedProps.Enabled = True
            End If

            If .have기초잔액등록() Then
               ToolsManager.Tools("기초잔액등록").SharedProps.Enabled = True
            End If

            If .have모든권한() Then
               enableAllButton(True)
            End If
         End If
      End With

   End Sub

   ''' <summary>
   ''' Applies the title and colours, then attaches the four print event handlers. This must run
   ''' only once: a second AddHandler would make every print event run its handler twice. initForm
   ''' is called only from Load.
   ''' </summary>
   Private Sub initFirst()


      '-----------------------------------
      ' 화면명 display
      '-----------------------------------
      set윈도우제목(Me, SCR_ID)
      Me.BackColor = g_작업환경.윈도우_배경색상

      ' 검색조건 패널
      pnl검색조건.BackColor = g_작업환경.검색조건_배경색상

      With UltraPrintDocument1
         AddHandler .BeginPrint, AddressOf pd1_BeginPrint
         AddHandler .EndPrint, AddressOf pd1_EndPrint
         AddHandler .PrintPage, AddressOf pd1_PrintPage
         AddHandler .QueryPageSettings, AddressOf pd1_QueryPageSettings
      End With

   End Sub

   ''' <summary>
   ''' Rights are applied before the grid is built. A False from initSpreadTitle stops the setup
   ''' before the labels are cleared, and an exception from setAuthority passes straight to the
   ''' caller.
   ''' </summary>
   Private Function initForm() As Boolean

      Dim bRtn As Boolean = True

      '-----------------------------------
      ' 본 화면에서 사용할 사용권한 변수 취득 
      '-----------------------------------
      setAuthority()

      '-----------------------------------
      ' 초기화 
      '-----------------------------------
      initFirst()

      bRtn = initSpreadTitle()

      If Not bRtn Then
         Return False
      End If

      initDialogItems()

      Return bRtn

   End Function

   ''' <summary>
   ''' Resets the labels when the card has a blank number. Otherwise it shows the form-wide count
   ''' and total from the last search, not values for the chosen card.
   ''' </summary>
   Private Sub setDialogItems(ByVal 카드 As cls신용카드)


      If Trim(카드.카드번호) = "" Then
         initDialogItems()
         Exit Sub
      End If

      lb카드개수.Text = m_n카드개수
      lb총카드잔액.Text = cls작업환경.format_internal(m_d총카드잔액)

   End Sub

   ''' <summary>
   ''' Takes the card type and card number from the given row and loads the full record into
   ''' m_cls신용카드 through get신용카드레코드. It returns False when the grid is empty or the record lookup
   ''' fails.
   ''' </summary>
   Private Function getValueSpreadRow신용카드(ByVal row As Integer) As Boolean
      Dim bRtn As Boolean = True

      If spread신용카드.ActiveSheet.RowCount <= 0 Then
         Return False
      End If

      Dim tmparr() As String
      Dim tmpstr As String


      ' The type cell holds text of the form "a=b", and only the part after the first "=" is kept.
      ' For example, "a=b=c" gives "b". An empty cell, or a cell with no "=", falls back to
      ' cls카드구분.판매.
      tmpstr = Trim(spread신용카드.ActiveSheet.Cells(row, COL_카드구분).Text)

      If tmpstr <> "" Then
         tmparr = tmpstr.Split("=")

         If UBound(tmparr) >= 1 Then tmpstr = tmparr(1) _
         Else tmpstr = cls카드구분.판매
      Else
         tmpstr = cls카드구분.판매
      End If

      m_cls신용카드.카드구분 = tmpstr
      m_cls신용카드.카드번호 = checknull(spread신용카드.ActiveSheet.Cells(row, COL_카드번호).Text, "S")

      ' The lookup is keyed on the two fields just set, and its result is written into the same
      ' object.
      bRtn = m_cls신용카드.get신용카드레코드(m_cls신용카드.카드구분, m_cls신용카드.카드번호, m_cls신용카드)

      Return bRtn

   End Function

#End Region

#Region " Button Click Event "

   ''' <summary>
   ''' Opens frm6320 modally for the active row's card, passing its type, number, bank and name,
   ''' then searches again so the grid shows any new balance.
   ''' </summary>
   Private Sub process기초잔액수정()
      Dim f As frm6320

      Try

         ' Checking the tool's Enabled state here means the Enter key and the menu item obey
         ' setAuthority just as the toolbar does.
         If Not ToolsManager.Tools("기초잔액등록").SharedProps.Enabled Then Exit Sub

         If spread신용카드.ActiveSheet.RowCount <= 0 Then Exit Sub

         getValueSpreadRow신용카드(spread신용카드.ActiveSheet.ActiveRowIndex)

         f = New frm6320

         With f
            .m_strCallerID = getScrId(SCR_ID)
            .m_카드구분 = m_cls신용카드.카드구분
            .m_카드번호 = m_cls신용카드.카드번호

            .m_은행명 = m_cls신용카드.거래은행명
            .m_카드명 = m_cls신용카드.카드명

            ' ShowDialog blocks, so Dispose and the new search run only after the dialog has
            ' closed.
            .ShowDialog()
            .Dispose()
         End With

         process검색()

      Catch ex As Exception
         disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
      End Try

   End Sub
   ''' <summary>
   ''' Opens the transaction history form for the active row's card, passing its type and number.
   ''' The grid is not reloaded afterwards.
   ''' </summary>
   Private Sub process거래내역()

      Try

         If Not ToolsManager.Tools("거래내역조회").SharedProps.Enabled Then Exit Sub

         If spread신용카드.ActiveSheet.RowCount <= 0 Then Exit Sub

         getValueSpreadRow신용카드(spread신용카드.ActiveSheet.ActiveRowIndex)

         Dim f거래내역 As frm3031

         f거래내역 = New frm3031
         f거래내역.m_strCallerID = getScrId(SCR_ID)
         f거래내역.m_str카드구분 = m_cls신용카드.카드구분
         f거래내역.m_str카드번호 = m_cls신용카드.카드번호


         ' Show is modeless, so each call opens another history window while this form stays
         ' usable.
         f거래내역.Show()

      Catch ex As Exception
         disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
      End Try

   End Sub

   Private Sub process찾기()


   End Sub

   ''' <summary>
   ''' Saves the grid as an .xls file in the output folder, named from the screen id and the short
   ''' date. The tool must be enabled and the licence key must be valid. Any failure, including the
   ''' key check, ends in the MsgBox below.
   ''' </summary>
   Private Sub process엑셀파일로저장()


      Dim i As Integer
      Dim errmsg As String

      Try


         If Not ToolsManager.Tools("엑셀파일로저장").SharedProps.Enabled Then Exit Sub

         If Not g_작업환경.환경설정.valid인증키(g_작업환경) Then

            ' An empty key and a rejected key get different messages.
            If g_작업환경.인증키 = "" Then
               errmsg = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." & vbNewLine
               errmsg = errmsg & "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
            Else
               errmsg = "잘못된 인증키입니다." & vbNewLine
               errmsg = errmsg & "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."
            End If
            Throw New Exception(errmsg)
         End If

         Dim savefilename As String
         savefilename = cls작업환경.출력문서폴더 & "\"
         savefilename = savefilename & SCR_ID & "_" & Date.Now.ToShortDateString & ".xls"


         With spread신용카드
            For i = 0 To .Sheets.Count - 1
               .Sheets(i).Protect = False
            Next
         End With

         ' ColumnHeadersCustomOnly writes the custom column header text along with the cells.
         spread신용카드.SaveExcel(savefilename, FarPoint.Win.Spread.Model.IncludeHeaders.ColumnHeadersCustomOnly)


      Catch ex As Exception
         MsgBox(ex.ToString, MsgBoxStyle.Critical)
      End Try

   End Sub
#End Region

#Region "인쇄"

   ''' <summary>
   ''' Sizes in millimetres, because every print font uses GraphicsUnit.Millimeter. FSIZE_자료 is not
   ''' a constant because BeginPrint reloads it from the settings, and it also sets data_step, the
   ''' height of a printed line.
   ''' </summary>
   Private Const FSIZE_제목 As Integer = 5
   Private Const FSIZE_거래처 As Double = 3.3
   Private Const FSIZE_자료타이틀 As Double = 3.3
   Private FSIZE_자료 As Single = 3.2 ' 행높이와 밀접한 관계가 있음.. 
   Private Const FSIZE_상호 As Integer = 4
   Private Const FSIZE_페이지 As Double = 3.3
   Private Const FSIZE_DEMO As Integer = 50

   ''' <summary>
   ''' State kept between print callbacks. BeginPrint resets it, and each PrintPage call reads it
   ''' and moves it on. All coordinates are in printer units from mm2unit.
   ''' </summary>
   Private base_x As Integer = 0                  ' 인쇄영역 좌상단 x좌표 
   Private base_y As Integer = 0                  ' 인쇄영역 좌상단 Y좌표 
   Private current_row As Integer = 0           ' current row of printing
   Private start_y As Integer                    ' 자료 print시작 Y좌표 
   Private end_y As Integer                    ' 자료 print종료 Y좌표 
   Private data_step As Integer                  ' 자료 print시 라인의 높이 
   Private page_no As Integer = 0               ' 인쇄 페이지번호 

   ' 인쇄 관련 변수
   Private linePen As New Pen(Color.Black)
   Private font1 As New Font("돋움", 2, FontStyle.Regular, GraphicsUnit.Millimeter)
   Private font제목 As New Font("굴림", FSIZE_제목, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Millimeter)
   Private font거래처 As New Font("돋움", FSIZE_거래처, FontStyle.Regular, GraphicsUnit.Millimeter)
   Private font자료타이틀 As New Font("굴림", FSIZE_자료타이틀, FontStyle.Regular, GraphicsUnit.Millimeter)
   ''' <summary>
   ''' Built in BeginPrint from the configured font, so each print job picks up the current
   ''' settings.
   ''' </summary>
   Private font자료 As Font
   Private font상호 As New Font("돋움", FSIZE_상호, FontStyle.Regular, GraphicsUnit.Millimeter)
   Private font페이지 As New Font("돋움", FSIZE_페이지, FontStyle.Regular, GraphicsUnit.Millimeter)
   Private fontDemo As New Font("굴림", FSIZE_DEMO, FontStyle.Regular, GraphicsUnit.Millimeter)

   Private brush As New SolidBrush(Color.Black)
   Private lgBrush As New SolidBrush(Color.LightGray)
   ''' <summary>
   ''' PrintPage replaces this with a light gray brush when the page is not colour. The field keeps
   ''' the gray brush afterwards.
   ''' </summary>
   Private demoBrush As New SolidBrush(Color.LightPink)

   ''' <summary>
   ''' One slot per text column for text that wrapped past the bottom of the page. The next page
   ''' prints these leftovers first. Only the first eight slots are used.
   ''' </summary>
   Private Const 행자료_개수 As Integer = 20
   Private str행자료(행자료_개수) As String

   ''' <summary>
   ''' Converts millimetres to printer units. The result is truncated to Integer, so small offsets
   ''' lose their fraction.
   ''' </summary>
   Private Function mm2unit(ByVal mm As Double) As Integer

      mm2unit = cls작업환경.mm2punit(mm)

   End Function

   Private Function unit2mm(ByVal unit As Double) As Integer

      unit2mm = cls작업환경.punit2mm(unit)

   End Function

   ''' <summary>
   ''' 프린트 전에 호출 
   ''' </summary>
   ''' <param name="Sender"></param>
   ''' <param name="e"></param>
   Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
      ' Runs once at the start of each print or preview job. It resets the page number and the
      ' starting row so that every job starts from the first grid row, and it empties the leftover
      ' text slots.
      Dim i As Integer

      '-----------------------------------
      ' 인쇄시작점 
      '-----------------------------------
      With g_작업환경
         base_x = mm2unit(.일반보고서_여백_왼쪽)
         base_y = mm2unit(.일반보고서_여백_위쪽)
      End With

      '-----------------------------------
      ' 화면 관련변수 초기화 
      '-----------------------------------
      For i = 0 To 행자료_개수 - 1
         ' Clears slots 0 to 19. PrintPage uses only slots 0 to 7.
         str행자료(i) = ""
      Next


      '-----------------------------------
      ' 인쇄 관련변수 초기화 
      '-----------------------------------
      FSIZE_자료 = g_작업환경.일반보고서_자료글꼴_크기
      ' 글꼴을 위와 같이 설정할 것
      font자료 = New Font(g_작업환경.일반보고서_자료글꼴_이름, FSIZE_자료, FontStyle.Regular, GraphicsUnit.Millimeter)

      page_no = 1
      current_row = 0

   End Sub

   ''' <summary>
   ''' 프린트 종료 후 호출
   ''' </summary>
   ''' <param name="Sender"></param>
   ''' <param name="e"></param>
   Private Sub pd1_EndPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)

   End Sub


   Private Sub pd1_QueryPageSettings(ByVal Sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)

   End Sub

   ''' <summary>
   ''' PrintPage Event Handler 
   ''' </summary>
   ''' <param name="Sender"></param>
   ''' <param name="e"></param>
   ''' <remarks></remarks>
   Private Sub pd1_PrintPage(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

      Dim x As Single
      Dim y As Single

      Dim i As Integer

      ' PrintRange 0 is AllPages and 2 is SomePages. FromPage and ToPage matter only when the user
      ' picked a page range in PrintDialog1.
      Dim printRange As Integer = e.PageSettings.PrinterSettings.PrintRange
      Dim fromPage As Integer = e.PageSettings.PrinterSettings.FromPage
      Dim toPage As Integer = e.PageSettings.PrinterSettings.ToPage

      '-----------------------------------------------------------------------
      ' 화면정보 설정 
      '-----------------------------------------------------------------------
      Dim sh As FarPoint.Win.Spread.SheetView
      Dim row As Integer
      Dim col As Integer

      Dim temp As String
      ' 자료타이틀 x좌표 - right justified
      Dim title_x() As Double
      Dim data_x() As Double
      Dim scrtitle() As String
      Dim tempstr As String


      ' Without colour, the watermark brush becomes light gray.
      If Not e.PageSettings.Color Then
         '컬러출력이 아니면...
         demoBrush = New SolidBrush(Color.LightGray)
      End If

      ' 화면클리어 
NEXT_PAGE:
      ' NEXT_PAGE is jumped to at the end of the method when a page before FromPage has only used
      ' up rows and the next page must be drawn on the same sheet.
      e.Graphics.Clear(Color.White)

      ' Each page resumes at the row where the previous page stopped.
      row = current_row
      With spread신용카드
         sh = .ActiveSheet
      End With

      ' 첫페이지 인쇄 또는 사용자선택 페이지 인쇄인 경우 
      Dim szF As SizeF     '문자열이 표시되는 크기

      ' row count check할 것 
      If Not ((printRange = 0 Or (printRange = 2 And page_no <= toPage)) And row < sh.RowCount) Then
         ' Nothing is drawn on this page. Printing stops when every row is used, or when the page
         ' is past ToPage in SomePages mode. Otherwise another page is requested. The page number
         ' still advances.
         If row >= sh.RowCount Then
            e.HasMorePages = False
         Else
            If printRange = 2 And page_no >= toPage Then
               e.HasMorePages = False
            Else
               e.HasMorePages = True
            End If
         End If

         page_no = page_no + 1

         Exit Sub

      End If



      '----------------------------------------------------
      ' 1. 전체 크기 참고사항
      '----------------------------------------------------

      Dim 출력width As Double
      Dim 출력height As Double

      출력width = 193   ' size of A4(size paper)
      출력height = 263  ' size of A4(size paper)


      '------------------------------------------------------
      ' 타이틀 
      '------------------------------------------------------
      Dim szT As SizeF
      Dim strText As String
      Dim x1 As Single
      Dim y1 As Single
      Dim x2 As Single
      Dim y2 As Single

      ' The title is centred at half the 193 mm print width and sits 1 mm below the top margin.
      x = base_x + mm2unit(출력width / 2)      ' left
      y = base_y + mm2unit(1)       ' top
      x1 = x
      y1 = y


      strText = SCR_ID

      ' 위에서 구한 문자열의 길이를 반환
      szT = e.Graphics.MeasureString(strText, font제목)

      x1 = x - szT.Width / 2
      ' draw strings
      e.Graphics.DrawString(strText, font제목, brush, x1, y1)


      x = base_x                    ' left
      y = base_y + mm2unit(10)      ' top
      x1 = x
      y1 = y


      ' The summary line takes its figures from the labels, so it shows what the last search or
      ' row selection put there.
      strText = "카드개수: " & lb카드개수.Text & "개"
      strText = strText & ", 총카드잔액: " & lb총카드잔액.Text & g_작업환경.화폐단위
      strText = strText & ", 구분: 1=구매카드, 2=판매카드"

      e.Graphics.DrawString(strText, font거래처, brush, x1, y1)


      ' 기준일
      strText = "기준일: " + g_작업환경.작업일자.ToShortDateString

      szF = e.Graphics.MeasureString(strText, font거래처)
      ' The reference date is right-aligned against the right edge of the print width.
      x1 = base_x + mm2unit(출력width) - szF.Width
      e.Graphics.DrawString(strText, font거래처, brush, x1, y1)

      y1 = y1 + mm2unit(FSIZE_거래처)

      ' draw a line
      y1 = y1 + mm2unit(0.5)
      x1 = base_x
      x2 = x1 + mm2unit(출력width)
      y2 = y1

      e.Graphics.DrawLine(linePen, x1, y1, x2, y2)


      '------------------------------------------
      ' 타이틀 밑의 자료 Column Title Line 표시
      '------------------------------------------
      y1 = y1 + mm2unit(1)

      ' 자료타이틀 
      scrtitle = New String() {"은행명", "구분", "카드번호", "카드명", "소유자", "기초잔액", "현잔액", "사용한도"}

      ' 앞의 5개는 left-justified, 나머지는 right-justified 
      title_x = New Double() {28, 36, 69, 107, 121, 143, 167, 192}

      ' These are the left edges, in mm, of the five text columns, with 121 as the right limit of
      ' the fifth. Text column n spans data_x(n) to data_x(n+1); for example, the card number runs
      ' from 36 to 69 mm, a width of 33 mm. The amount columns 5 to 7 are right-aligned to
      ' title_x.
      data_x = New Double() {1, 28, 36, 69, 107, 121}

      ' Column Title 및 Column Line 
      For col = 0 To UBound(title_x)

         strText = scrtitle(col)

         ' Adding 1 to the five text column constants gives 1 to 5, so print positions 0 to 4 take
         ' the left-aligned branch. Which grid column is printed at each position is chosen later
         ' by position, not by these constants.
         Select Case col + 1           ' data_x array 값 참조 
            Case COL_거래은행명 + 1, COL_카드구분 + 1, COL_카드번호 + 1, COL_카드명 + 1, COL_카드소유자 + 1
               x = base_x + mm2unit(data_x(col))

            Case Else

               ' text끝자리를 title_x에 일치되게 
               szT = e.Graphics.MeasureString(strText, font자료타이틀)
               x1 = base_x + mm2unit(title_x(col)) - szT.Width

               x = x1
         End Select

         e.Graphics.DrawString(strText, font자료타이틀, brush, x, y1)
      Next

      y1 = y1 + mm2unit(FSIZE_자료타이틀)

      ' draw a line
      y1 = y1 + mm2unit(1)
      y2 = y1
      x1 = base_x
      ' x2 still holds the right edge from the first rule, so both rules have the same length.
      e.Graphics.DrawLine(linePen, x1, y1, x2, y2)


      '------------------------------------------
      ' 자료 부분 
      '------------------------------------------
      start_y = y1 + mm2unit(0.5)

      ' spread에 출력되는 행자료
      end_y = base_y + mm2unit(출력height)
      ' A line is the data font height plus 0.5 mm. With the default 3.2 mm, a line is 3.7 mm.
      data_step = mm2unit(FSIZE_자료 + 0.5)

      ' 1번째 rectangle만 출력되도록 조절
      Dim iMok As Integer = (end_y - start_y) \ data_step

      ' Cuts the data area down to a whole number of lines. For example, a gap of 1000 units with
      ' a data_step of 37 gives 27 lines, and end_y moves up to start_y + 999.
      end_y = start_y + iMok * data_step

      ' 마지막줄 하단선 인쇄 
      x1 = base_x
      y1 = end_y
      x2 = base_x + mm2unit(출력width)
      y2 = y1

      e.Graphics.DrawLine(linePen, x1, y1, x2, y2)


      '--------------------------------------
      ' 인쇄 시 하단에 표시할 내용 
      '----------------------------------------
      y1 = y1 + mm2unit(0.5)

      ' 상호 
      x1 = base_x + mm2unit(1)               ' left
      strText = g_작업환경.회사정보.상호

      '"사용설명서 전용"을 표시 - 개인정보가 사라진 상태이므로 잠재고객으로 가정
      If Not g_작업환경.환경설정.valid인증키(g_작업환경) Or Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3() Then
         strText = cls환경설정.GetDecodedManSangTable()
         ' The two vertical offsets are added straight to base_y in page units without mm2unit, so
         ' they place the watermark twice down the page.
         e.Graphics.DrawString(strText, fontDemo, demoBrush, CType(base_x, Single), CType(base_y + 292.25, Single))
         e.Graphics.DrawString(strText, fontDemo, demoBrush, CType(base_x, Single), CType(base_y + 876.75, Single))
      End If

      e.Graphics.DrawString(strText, font상호, brush, x1, y1)


      ' page
      x1 = base_x + mm2unit(출력width)
      ' The footer gives the product name and version, the current time in "u" format without the
      ' trailing Z, and the page number.
      temp = Application.ProductName & "(" & Application.ProductVersion & ")"
      temp = temp & "  " & Date.Now.ToString("u").Replace("Z", "")
      temp = temp & "  Page: " & Format(page_no, "#,##0")

      szF = e.Graphics.MeasureString(temp, font페이지)
      x1 = x1 - szF.Width

      e.Graphics.DrawString(temp, font페이지, brush, x1, y1)

      '-----------------------------------------------------------------------
      ' 자료 
      '-----------------------------------------------------------------------
      Dim xstep As Integer
      Dim bNextPage As Boolean
      Dim y_max As Integer
      Dim earlyLine As Boolean

      ' 자료행단위 인쇄를 loop실행..
      x = base_x + mm2unit(1)
      y = start_y

      ' The bound equals the whole number of lines found above. Because a wrapped row takes more
      ' than one line, the loop also ends on the y checks further down.
      For i = 0 To (end_y - start_y) / data_step - 1    ' e.HasMorePages 등을 설정하는 기준은 data_step간격으로 계산하고 있음 

         ' Ends the page early once the last grid row is printed.
         If row >= sh.RowCount Then Exit For

         x1 = x
         y1 = y

         y_max = y1
         bNextPage = False

         ' earlyLine 처리 위한 코드
         earlyLine = False
         ' If any column still holds text from the previous page, the current row is a
         ' continuation. Only those leftovers are printed, and the amount columns are skipped
         ' because they were already printed.
         For col = 0 To UBound(title_x)
            If str행자료(col) <> "" Then
               earlyLine = True
               Exit For
            End If
         Next

         For col = 0 To UBound(title_x)

            y1 = y

            ' 행자료 출력시 기본 여백처리 ()
            Select Case col + 1           ' data_x array 값 참조 
               Case COL_거래은행명 + 1, COL_카드구분 + 1, COL_카드번호 + 1, COL_카드명 + 1, COL_카드소유자 + 1
                  x1 = base_x + mm2unit(data_x(col))

                  ' For position 4 this reads 121, the right limit of the owner column.
                  x2 = base_x + mm2unit(data_x(col + 1))

                  If str행자료(col) <> "" Then
                     temp = str행자료(col)
                  Else
                     temp = ""

                     If Not earlyLine Then
                        ' Maps print positions to grid columns in the order bank, type, number,
                        ' name, owner.
                        Select Case col + 1           ' 인쇄 위치 순서 
                           Case 1
                              temp = Trim(checknull(sh.Cells(row, COL_거래은행명).Text, "S"))
                           Case 2
                              temp = getSplitValue(Trim(checknull(sh.Cells(row, COL_카드구분).Text, "S")), 1)
                           Case 3
                              temp = Trim(checknull(sh.Cells(row, COL_카드번호).Text, "S"))
                           Case 4
                              temp = Trim(checknull(sh.Cells(row, COL_카드명).Text, "S"))
                           Case 5
                              temp = Trim(checknull(sh.Cells(row, COL_카드소유자).Text, "S"))
                        End Select

                     End If
                  End If

                  ' Wraps the text to the column width. It adds one character at a time until the
                  ' text no longer fits, draws the part that fits, and moves the rest down one
                  ' line. If the next line would reach end_y, the rest is stored in str행자료 and a
                  ' page break is flagged. For example, if 10 of 14 characters fit, 10 are drawn
                  ' and 4 move on.
                  Do
                     szF = e.Graphics.MeasureString(temp, font자료)
                     tempstr = ""

                     ' resize string to fit the line 
                     If szF.Width > x2 - x1 Then

                        ' 처리순서 - 1. 한글자씩 더해보면서 한계초과되는 지점파악 
                        '            2. 한계초과되는 지점부터 오른쪽은 잘라내버림 
                        For xstep = 1 To temp.Length
                           tempstr = tempstr & Mid(temp, xstep, 1)
                           szF = e.Graphics.MeasureString(tempstr, font자료)

                           If szF.Width > x2 - x1 Then
                              ' Mid is 1-based, so this takes the characters from the first one
                              ' that did not fit to the end.
                              tempstr = Mid(temp, xstep)          ' xstep에서 출력 못한 단어 
                              temp = Mid(temp, 1, xstep - 1) ' xstep끝자리까지 출력


                              Exit For
                           End If
                        Next
                     End If


                     ' draw strings
                     e.Graphics.DrawString(temp, font자료, brush, x1, y1)

                     If tempstr = "" Then
                        str행자료(col) = ""
                        Exit Do
                     Else

                        y1 = y1 + data_step

                        If y1 >= end_y Then
                           str행자료(col) = tempstr
                           bNextPage = True
                           Exit Do

                        End If

                        temp = tempstr
                     End If
                  Loop

               Case Else

                  ' Amounts are printed only on a row's first appearance. Their leftover slot is
                  ' cleared so it never triggers a continuation.
                  If Not earlyLine Then
                     str행자료(col) = ""

                     Select Case col + 1           ' data_x array 값 참조 
                        Case COL_기초잔액 + 1
                           ' The cell text goes through checknull with "D", then it is converted
                           ' to Double and formatted.
                           temp = cls작업환경.format_internal(CType(checknull(sh.Cells(row, COL_기초잔액).Text, "D"), Double))
                        Case COL_현잔액 + 1
                           temp = cls작업환경.format_internal(CType(checknull(sh.Cells(row, COL_현잔액).Text, "D"), Double))
                        Case COL_카드사용한도 + 1
                           temp = cls작업환경.format_internal(CType(checknull(sh.Cells(row, COL_카드사용한도).Text, "D"), Double))
                     End Select

                     'text끝자리(right-justified)를 title_x에 일치되게
                     szF = e.Graphics.MeasureString(temp, font자료)

                     x1 = base_x + mm2unit(title_x(col)) - szF.Width
                     x2 = base_x + mm2unit(title_x(col))

                     ' draw strings
                     e.Graphics.DrawString(temp, font자료, brush, x1, y1)

                  End If

            End Select

            ' y_max tracks the lowest line any column of this row used, so the next row starts
            ' below the longest wrap.
            If y1 > y_max Then y_max = y1

         Next

         ' ------------------------------------------
         ' 다음page로 포함시킴 
         ' ------------------------------------------
         If bNextPage Then
            ' Leaving before row is increased keeps the same row for the next page, which prints
            ' its stored leftovers.
            Exit For
         End If


         ' ---------------------------
         '   다음행 자료 인쇄 
         ' ---------------------------
         row = row + 1

         ' ------------------------------------------
         ' 다음열 자료 인쇄를 위한 좌표 설정
         ' ------------------------------------------
         y = y_max

         ' 행하단 여백 
         y = y + data_step

         ' Leaves an extra blank line after every fifth row on the page, counted by i. For
         ' example, blank lines follow the 5th and the 10th rows.
         If (i + 1) Mod 5 = 0 Then y = y + data_step

         '--------------------
         '인쇄할 행이 더이상 존재하지않으면..
         '--------------------
         If y >= end_y Then Exit For

      Next

      ' -----------------------------------------
      ' curr_row up
      ' -----------------------------------------
      current_row = row

      '-----------------------------------------
      ' 다음 page 인쇄여부 설정 
      '-----------------------------------------
      If row >= sh.RowCount Then
         e.HasMorePages = False
      Else
         If printRange = 2 And page_no >= toPage Then
            e.HasMorePages = False
         Else
            e.HasMorePages = True
         End If
      End If

      ' Skipped pages before FromPage are counted too, so page numbers match the full document.
      page_no = page_no + 1
      ' A page before fromPage is laid out only to use up its rows; it is cleared and the next
      ' page is drawn on the same sheet.
      If printRange = 2 And page_no <= fromPage Then
         e.Graphics.Clear(Color.White)
         If e.HasMorePages Then GoTo NEXT_PAGE
      End If

      ' Only drops the local reference to the sheet.
      sh = Nothing

   End Sub

   ''' <summary>
   ''' Sets the printer name if the configured one is valid, uses portrait and uses colour when the
   ''' printer supports it. The print path shows PrintDialog1 with page ranges allowed, and
   ''' PrintPage reads the chosen range. The preview path skips the dialog and opens the maximized
   ''' preview.
   ''' </summary>
   Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)
      Dim bPrint As Boolean

      Try
         If Not ToolsManager.Tools("인쇄").SharedProps.Enabled Then Exit Sub

         bPrint = False

         With UltraPrintDocument1

            .DocumentName = SCR_ID

            If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then
               .PrinterSettings.PrinterName = g_작업환경.일반보고서_프린터명
            End If

            ' orientation
            With .DefaultPageSettings
               ' landscape
               .Landscape = False
               ' color print
               .Color = .PrinterSettings.SupportsColor
            End With

            If Not b미리보기 Then
               '----------------------------------------------------
               '' [인쇄]-[인쇄여부확인]
               ' 
               ' print document의 프린터 설정을 출력메시지 대화상자에 
               ' open시킬 문서에 연결-문서의 default printer로 설정된다 
               ' BUT 사용자는 해당 문서만 다른 printer로 설정 할 수 있다 
               '----------------------------------------------------
               With PrintDialog1
                  .AllowSomePages = True
                  .Document = UltraPrintDocument1


                  If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                     bPrint = True
                  End If
               End With
            End If

            If bPrint Then
               ' Printing runs BeginPrint and then one PrintPage call per page on this document.
               .Print()
            End If
         End With


         If b미리보기 Then

            With PrintPreviewDialog1
               .WindowState = FormWindowState.Maximized
               .Document = UltraPrintDocument1
               ' The preview also runs the BeginPrint and PrintPage cycle, so it shares the
               ' pagination state with printing.
               .ShowDialog()
            End With


         End If

      Catch ex As Exception
         disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
      End Try

   End Sub


   Private Sub process닫기()
      ' Closing raises the Closing event, which updates the screen's status.
      Close()

   End Sub


#End Region

#Region "Legacy 코드"

   ''' <summary>
   ''' Reloads the grid and the totals. Events are held off and a wait cursor is shown while it
   ''' runs. If the load fails, the labels stay blank. m_bDoEvents and the cursor are restored after
   ''' the Try, so an exception does not leave the form locked.
   ''' </summary>
   Private Sub process검색()
      Dim bRtn As Boolean = False

      Try

         Me.m_bDoEvents = False

         ' 처리중임을 알림 
         Me.Cursor = Cursors.WaitCursor

         lb총카드잔액.Text = ""
         lb카드개수.Text = ""

         '' 화면보호기관련
         g_작업환경.화면보호기_시작시간 = System.DateTime.Now

         ' The grid gets its rows, and the card count and totals are read back from the variables
         ' passed in.
         bRtn = m_cls신용카드.loadSpread신용카드(spread신용카드, strFieldsArray, COL_COUNT, m_n카드개수, _
                                             m_d총카드기초잔액, m_d총카드잔액, False)
         If Not bRtn Then Exit Try

         If spread신용카드.ActiveSheet.RowCount > 0 Then
            spread신용카드.Focus()
         End If

         lb카드개수.Text = Format(m_n카드개수, "#,##0")
         lb총카드잔액.Text = cls작업환경.format_internal(m_d총카드잔액)

      Catch ex As Exception
         disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)

      End Try

      Me.m_bDoEvents = True
      ' 처리중임을 알림 해제 
      Me.Cursor = Cursors.Default

   End Sub


#End Region


   Private Sub CardBalanceForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
      ' Clears this screen's status entry when the form closes. Deactivate and Activated do the
      ' same.
      Call cls작업상태.update작업상태(SCR_ID, "")
   End Sub

   Private Sub CardBalanceForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
      Call cls작업상태.update작업상태(SCR_ID, "")
   End Sub

   Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
      ' 화면보호기 관련 
      g_작업환경.화면보호기_시작시간 = System.DateTime.Now
   End Sub

   ''' <summary>
   ''' Runs on every activation. Only the first one maximizes the form and searches, then focuses
   ''' the grid, or the search button when no cards came back.
   ''' </summary>
   Private Sub CardBalanceForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

      ' 화면보호기 관련 
      g_작업환경.화면보호기_시작시간 = System.DateTime.Now

      Call cls작업상태.update작업상태(SCR_ID, "")

      If m_bFirstRun Then
         m_bFirstRun = False

         setMaximize(Me)


         process검색()

         If spread신용카드.ActiveSheet.RowCount > 0 Then
            spread신용카드.Focus()
         Else
            btn검색.Focus()
         End If

      End If

   End Sub

   ''' <summary>
   ''' Events stay blocked during setup. If setup fails, m_b오류발생 is set and the form closes before
   ''' events are allowed.
   ''' </summary>
   Private Sub CardBalanceForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

      Dim bRtn As Boolean = True

      Me.m_bDoEvents = False

      Try
         bRtn = initForm()

         If Not bRtn Then Exit Try

      Catch ex As Exception
         bRtn = False
         disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)

      End Try

      If Not bRtn Then
         Me.m_b오류발생 = True
         Me.Close()
         Exit Sub
      End If

      Me.m_bDoEvents = True

   End Sub

   ''' <summary>
   ''' e.NewRow is the row being entered. Its card is loaded and the summary labels are refreshed.
   ''' </summary>
   Private Sub spread신용카드_LeaveCellEvent(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread신용카드.LeaveCell

      Dim bRtn As Boolean

      Try

         If Not Me.m_bDoEvents Then Exit Sub

         '' 화면보호기관련
         g_작업환경.화면보호기_시작시간 = System.DateTime.Now

         ' When the lookup fails, setDialogItems is skipped and the labels keep their previous
         ' text.
         bRtn = getValueSpreadRow신용카드(e.NewRow)
         If bRtn Then setDialogItems(m_cls신용카드)


      Catch ex As Exception
         MsgBox(ex.ToString, MsgBoxStyle.Critical)

      End Try

   End Sub

   ''' <summary>
   ''' Double-clicking opens the history once the clicked row's card loads. process거래내역 then reads
   ''' the active row again.
   ''' </summary>
   Private Sub spread신용카드_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spread신용카드.CellDoubleClick
      Dim bRtn As Boolean

      Try

         If Not Me.m_bDoEvents Then Exit Sub


         bRtn = getValueSpreadRow신용카드(e.Row)

         If bRtn Then process거래내역()

      Catch ex As Exception
         MsgBox(ex.ToString, MsgBoxStyle.Critical)

      End Try


   End Sub

   Private Sub spread신용카드_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread신용카드.KeyDown

      Try

         If Not Me.m_bDoEvents Then Exit Sub

         If spread신용카드.ActiveSheet.RowCount <= 0 Then Exit Sub


         ' Space opens the history, Enter opens the opening balance form, F9 prints and Escape
         ' closes. F1 does nothing. All of these exit early on an empty grid.
         Select Case e.KeyValue
            Case Keys.Space
               process거래내역()

            Case Keys.Enter
               process기초잔액수정()


            Case Keys.F1
               ' Context Sensitive Help

            Case Keys.F9
               process인쇄()

            Case Keys.Escape
               process닫기()
         End Select

      Catch ex As Exception
         MsgBox(ex.ToString, MsgBoxStyle.Critical)

      End Try

   End Sub


   Private Sub MenuItem1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
      process거래내역()
   End Sub

   Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
      ' process찾기 has no body, so this menu item has no effect.
      process찾기()
   End Sub

   Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
      process인쇄()
   End Sub

   Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
      process기초잔액수정()
   End Sub


   Private Sub CardBalanceForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

      Try

         If Not Me.m_bDoEvents Then Exit Sub


         ' Form-level keys cover only F9 and Escape. Space and Enter are handled only in the grid.
         Select Case e.KeyValue
            Case Keys.F1
               ' Context Sensitive Help

            Case Keys.F9
               process인쇄()

            Case Keys.Escape
               process닫기()
         End Select

      Catch ex As Exception
         MsgBox(ex.ToString, MsgBoxStyle.Critical)

      End Try


   End Sub

   Private Sub process신용카드관리()

      ' Opens CardListForm modeless and passes this screen's id as the caller.
      Dim f As New CardListForm

      With f
         .m_strCallerID = getScrId(SCR_ID)
         .Show()
      End With

   End Sub

   Private Sub ToolsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolsManager.ToolClick

      Try

         If Not Me.m_bDoEvents Then Exit Sub


         ' Dispatches on the tool's Key. "6300" opens the card list, "미리보기" opens the print
         ' preview, and any key not listed is ignored.
         Dim cmd As String = CType(e, Infragistics.Win.UltraWinToolbars.ToolEventArgs).Tool.Key

         If cmd = "거래내역조회" Then
            process거래내역()

         ElseIf cmd = "6300" Then
            process신용카드관리()

         ElseIf cmd = "엑셀파일로저장" Then
            process엑셀파일로저장()

         ElseIf cmd = "미리보기" Then
            process인쇄(True)

         ElseIf cmd = "인쇄" Then
            process인쇄()

         ElseIf cmd = "기초잔액등록" Then
            process기초잔액수정()

         ElseIf cmd = "닫기" Then
            process닫기()
         End If

      Catch ex As Exception
         MsgBox(ex.ToString, MsgBoxStyle.Critical)

      End Try

   End Sub

   Private Sub chk기초잔액_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk기초잔액.CheckedChanged
      If Not Me.m_bDoEvents Then Exit Sub

      ' Shows or hides the opening balance column to match the checkbox, just as initSpreadTitle
      ' sets it at startup.
      spread신용카드.ActiveSheet.Columns(COL_기초잔액).Visible = chk기초잔액.Checked

   End Sub


   Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
      If Not Me.m_bDoEvents Then Exit Sub

      ' Re-runs the search on demand. Like every handler, it is ignored while m_bDoEvents is
      ' False.
      process검색()

   End Sub


End Class
