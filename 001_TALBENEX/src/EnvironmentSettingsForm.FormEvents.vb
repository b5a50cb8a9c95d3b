' Handles the environment-settings form's events: loading, the buttons, the company-information
' text boxes and the two settings spreads. Each button, text and spread handler returns at once
' while m_bDoEvents is False, so code that fills controls (initForms, a DB-type switch) can run
' without marking the form changed. Edited values are written into spread회사환경 or spread개인환경 rows
' through updateSpreadValue, and any change enables btn적용. Before saving, checkDB서버연결 looks at
' g_odbcConnection. After a connection test, the server links are switched on or off from
' m_bUseMSDE and whether an earlier 만상 DB is found.
Imports FarPoint.Win.Spread
Imports TALBENEX.cls공통
Imports TALBENEX.cls시스템환경
Imports TALBENEX.cls환경설정
Imports TALBENEX.Common
Imports TALBENEX.DatabaseManager

Partial Public Class EnvironmentSettingsForm
  Inherits System.Windows.Forms.Form
  
#Region "폼 이벤트 처리"

	Private Sub frm7010_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		
	End Sub

	''' <summary>
	''' Event handling stays off while initForms fills the controls, so their TextChanged handlers
	''' don't enable 적용. On failure the form closes with m_b오류발생 set and m_bDoEvents left False.
	''' </summary>
	Private Sub frm7010_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		m_bDoEvents = False
		If Not initForms() Then
			m_b오류발생 = True
			Me.Close()
			Exit Sub
		End If
		m_bDoEvents = True
  
  End Sub

#End Region

#Region "버튼 이벤트 처리"

  Private Sub btn테이블생성_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn테이블생성.Click
    If Not m_bDoEvents Then Exit Sub
    ' Table creation runs only after process연결시험 reports a working connection.
    If process연결시험() Then process테이블생성()
  End Sub

  ''' <summary>
  ''' The attach link is enabled only when DB종류 is MSSQL, DB서버 has a non-blank part at index 1 after
  ''' splitting on "\", and exist만상DB파일 finds DB명. It is disabled again when the server connection
  ''' is live and the database already exists on the server.
  ''' </summary>
  Private Sub check기존만상DB()
    Dim strDB서버IP As String = Trim(getSplitValue(g_작업환경.DB서버, "\", 1))
    ' The first two tests use And, so both are evaluated, but AndAlso means exist만상DB파일 is called
    ' only when both pass.
    If g_작업환경.DB종류 = "MSSQL" And strDB서버IP <> "" _
    AndAlso cls자료관리.exist만상DB파일(g_작업환경.DB명) Then
      llb기존만상DB연결하기.Enabled = True
      If checkDB서버연결() _
      AndAlso cls데이터테이블.existDatabase(ScreenId, g_작업환경.DB명) Then llb기존만상DB연결하기.Enabled = False
      ' The notice is shown only when an existing DB still needs attaching and tables are not
      ' being created automatically.
      If llb기존만상DB연결하기.Enabled And Not m_bAutoCreateDBTable Then
        MsgBox("이 컴퓨터에 기존에 사용하던 만상 DB명 [" & g_작업환경.DB명 & "]이 이미 존재합니다." & vbCrLf & vbCrLf & _
               "이 컴퓨터에 있는 만상DB를 연결하려면 <기존 만상DB 연결하기>을 클릭하십시오.")
      End If
    End If
  End Sub

  Private Sub btn연결테스트_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn연결테스트.Click
    If Not m_bDoEvents Then Exit Sub
    Try
      ' Nothing else runs unless the connection test succeeds. Any later exception is shown in
      ' full in a critical message box.
      If Not process연결시험() Then Exit Sub

      ' When the DB is not being created here, the shared settings are copied into the dialog, but
      ' only if get공용환경값_오류무시 reports that it loaded them.
      If Not chkDB생성포함.Checked AndAlso g_작업환경.환경설정.get공용환경값_오류무시(g_작업환경) Then
        setDialogItems_공용환경()
      End If
      ' All server-related links are reset first, and then only those that apply are enabled
      ' again.
      disableMSDE관련버튼()
      If m_bUseMSDE Then
        pmDB서버암호변경.Enabled = True
        pmDB서버포트변경.Enabled = True
        llbDB서버암호보기.Enabled = True
        llb자료복원.Enabled = True
        If g_작업환경.DB종류 = "MSSQL" And chkDB생성포함.Checked Then
          check기존만상DB()
          If llb기존만상DB연결하기.Enabled Then llb분리DB파일명변경.Enabled = True
        End If
        ' Detaching is offered only when DB creation is included and no existing DB is waiting to
        ' be attached.
        If chkDB생성포함.Checked And Not llb기존만상DB연결하기.Enabled Then llb만상DB분리하기.Enabled = True
        llb자료복원.Enabled = True
      End If

      MsgBox(("연결 성공!" & vbCrLf & vbCrLf & "DB서버에 정상적으로 연결되었습니다."), MsgBoxStyle.Information)
    Catch ex As Exception
      MsgBox(ex.ToString, MsgBoxStyle.Critical)
    End Try
  End Sub

  ''' <summary>
  ''' Returns True when a connection object exists and is not Closed or Broken, so Open and busy
  ''' states count as connected. A missing connection returns False with no message. A closed or
  ''' broken one shows a notice first.
  ''' </summary>
  Private Function checkDB서버연결() As Boolean
    Try
      If g_odbcConnection Is Nothing Then Return False
      If Not g_odbcConnection Is Nothing Then
        Select Case g_odbcConnection.State
          Case ConnectionState.Closed, ConnectionState.Broken
            MsgBox(("연결테스트를 실행하지 않았습니다."), MsgBoxStyle.Information)
            Return False
        End Select
      End If

    Catch ex As Exception
      MsgBox(ex.ToString, MsgBoxStyle.Critical)
      Return False
    End Try

    Return True

  End Function

  Private Sub btn확인_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn확인.Click
    If Not m_bDoEvents Then Exit Sub
    ' Without a live connection, the 환경설정여부 folder setting is blanked. The save still runs either
    ' way.
    If Not checkDB서버연결() Then
      setConfigString폴더별("환경설정여부", "", "")
    End If
    process저장후종료()
  End Sub

  Private Sub btn취소_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn취소.Click
    If Not m_bDoEvents Then Exit Sub
    process취소()
  End Sub

  Private Sub btn적용_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn적용.Click
    If Not m_bDoEvents Then Exit Sub
    ' Same check as 확인, but the form stays open and 적용 is disabled until the next change.
    If Not checkDB서버연결() Then
      setConfigString폴더별("환경설정여부", "", "")
    End If
    process저장하기()
    btn적용.Enabled = False
  End Sub
#End Region

#Region "회사기초정보 텍스트 변경 이벤트 처리"

  ''' <summary>
  ''' The TextChanged handlers only mark the form as changed. The matching Leave handlers copy the
  ''' trimmed text into spread회사환경. Fields with no Leave handler here (우편번호, 주소, 전화, 팩스, 업종, 주요품목)
  ''' only enable 적용.
  ''' </summary>
  Private Sub ed사업자번호_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed사업자번호.TextChanged
    If Not m_bDoEvents Then Exit Sub
    btn적용.Enabled = True
  End Sub

  Private Sub ed사업자번호_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed사업자번호.Leave
    If Not m_bDoEvents Then Exit Sub
    Dim strValue As String = Trim(ed사업자번호.Text)
    If strValue = "" Then Exit Sub
    ' Needs at least 7 characters with "-" at index 3 and index 6. For example, "136-81-12345"
    ' passes, while "1368112345" fails because index 3 is "8". The length test comes first so that
    ' Substring(6, 1) can't run past the end. A rejected value stays in the box but is not written
    ' to the spread.
    If strValue.Length < 7 OrElse (strValue.Substring(3, 1) <> "-" Or strValue.Substring(6, 1) <> "-") Then
      MsgBox("사업자번호가 올바른 값이 아닙니다." & vbCrLf & "- 를 사용하여 정확하게 입력하십시오." & vbCrLf & "예) 136-81-12345", MsgBoxStyle.Information)
      Exit Sub
    End If
    updateSpreadValue(spread회사환경, "사업자번호", Trim(ed사업자번호.Text))
    btn적용.Enabled = True
  End Sub

  Private Sub ed상호_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed상호.TextChanged
    If Not m_bDoEvents Then Exit Sub
    btn적용.Enabled = True
  End Sub

  Private Sub ed상호_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed상호.Leave
    If Not m_bDoEvents Then Exit Sub
    updateSpreadValue(spread회사환경, "상호", Trim(ed상호.Text))
    btn적용.Enabled = True
  End Sub

  Private Sub ed대표자_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed대표자.TextChanged
    If Not m_bDoEvents Then Exit Sub
    btn적용.Enabled = True
  End Sub

  Private Sub ed대표자_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed대표자.Leave
    If Not m_bDoEvents Then Exit Sub
    updateSpreadValue(spread회사환경, "대표자", Trim(ed대표자.Text))
    btn적용.Enabled = True
  End Sub

  Private Sub ed우편번호_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed우편번호.TextChanged
    If Not m_bDoEvents Then Exit Sub
    btn적용.Enabled = True
  End Sub

  Private Sub ed주소_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed주소.TextChanged
    If Not m_bDoEvents Then Exit Sub
    btn적용.Enabled = True
  End Sub

  Private Sub ed전화_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed전화.TextChanged
    If Not m_bDoEvents Then Exit Sub
    btn적용.Enabled = True
  End Sub

  Private Sub ed긴급전화_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed긴급전화.TextChanged
    If Not m_bDoEvents Then Exit Sub
    btn적용.Enabled = True
  End Sub

  Private Sub ed긴급전화_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed긴급전화.Leave
    If Not m_bDoEvents Then Exit Sub
    updateSpreadValue(spread회사환경, "긴급전화", Trim(ed긴급전화.Text))
    btn적용.Enabled = True
  End Sub

  Private Sub ed팩스_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed팩스.TextChanged
    If Not m_bDoEvents Then Exit Sub
    btn적용.Enabled = True
  End Sub

  Private Sub ed업종_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed업종.TextChanged
    If Not m_bDoEvents Then Exit Sub
    btn적용.Enabled = True
  End Sub

  Private Sub ed주요품목_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed주요품목.TextChanged
    If Not m_bDoEvents Then Exit Sub
    btn적용.Enabled = True
  End Sub

  Private Sub ed홈페이지_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed홈페이지.TextChanged
    If Not m_bDoEvents Then Exit Sub
    btn적용.Enabled = True
  End Sub

  Private Sub ed홈페이지_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed홈페이지.Leave
    If Not m_bDoEvents Then Exit Sub
    updateSpreadValue(spread회사환경, "홈페이지", Trim(ed홈페이지.Text))
    btn적용.Enabled = True
  End Sub

  Private Sub ed전자우편_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed전자우편.TextChanged
    If Not m_bDoEvents Then Exit Sub
    btn적용.Enabled = True
  End Sub

  Private Sub ed전자우편_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed전자우편.Leave
    If Not m_bDoEvents Then Exit Sub
    updateSpreadValue(spread회사환경, "전자우편", Trim(ed전자우편.Text))
    btn적용.Enabled = True
  End Sub

  Private Sub ed비고_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed비고.TextChanged
    If Not m_bDoEvents Then Exit Sub
    btn적용.Enabled = True
  End Sub

  Private Sub ed비고_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed비고.Leave
    If Not m_bDoEvents Then Exit Sub
    updateSpreadValue(spread회사환경, "비고", Trim(ed비고.Text))
    btn적용.Enabled = True
  End Sub

  Private Sub ed담당부서명_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed담당부서명.TextChanged
    If Not m_bDoEvents Then Exit Sub
    btn적용.Enabled = True
  End Sub

  Private Sub ed담당부서명_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed담당부서명.Leave
    If Not m_bDoEvents Then Exit Sub
    updateSpreadValue(spread회사환경, "담당부서명", Trim(ed담당부서명.Text))
    btn적용.Enabled = True
  End Sub

  Private Sub ed담당자명_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed담당자명.TextChanged
    If Not m_bDoEvents Then Exit Sub
    btn적용.Enabled = True
  End Sub

  Private Sub ed담당자명_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed담당자명.Leave
    If Not m_bDoEvents Then Exit Sub
    updateSpreadValue(spread회사환경, "담당자명", Trim(ed담당자명.Text))
    btn적용.Enabled = True
  End Sub

  Private Sub ed담당자전화번호_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed담당자전화번호.TextChanged
    If Not m_bDoEvents Then Exit Sub
    btn적용.Enabled = True
  End Sub

  Private Sub ed담당자전화번호_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed담당자전화번호.Leave
    If Not m_bDoEvents Then Exit Sub
    updateSpreadValue(spread회사환경, "담당자전화번호", Trim(ed담당자전화번호.Text))
    btn적용.Enabled = True
  End Sub

  Private Sub ed담당자이메일_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed담당자이메일.TextChanged
    If Not m_bDoEvents Then Exit Sub
    btn적용.Enabled = True
  End Sub

  Private Sub ed담당자이메일_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed담당자이메일.Leave
    If Not m_bDoEvents Then Exit Sub
    updateSpreadValue(spread회사환경, "담당자이메일", Trim(ed담당자이메일.Text))
    btn적용.Enabled = True
  End Sub

#End Region

#Region "DB관리 탭 텍스트변경 처리"

  Private Sub edDB_UID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles edDB_UID.TextChanged
    If Not m_bDoEvents Then Exit Sub
    btn적용.Enabled = True
  End Sub

  Private Sub edDB_PWD_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DbPasswordTextBox.TextChanged
    If Not m_bDoEvents Then Exit Sub
    btn적용.Enabled = True
  End Sub

#End Region

#Region "개인환경 스프레드 처리"

  ''' <summary>
  ''' Reacts to an edit in the active row of spread개인환경. The name in column 0 is upper-cased, so
  ''' names typed in a different case still match, and the value comes from column 1.
  ''' </summary>
  Private Sub spread개인환경_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread개인환경.EditModeOff
    If Not m_bDoEvents Then Exit Sub
    Dim spread As SheetView = spread개인환경.ActiveSheet
    Dim nRow As Integer = spread.ActiveRowIndex

    Dim strName As String = Trim(spread.Cells(nRow, 0).Text)
    Dim strVal As String = Trim(spread.Cells(nRow, 1).Text)

    Select Case strName.ToUpper
      Case "DB명"
        ' The DB name is copied to the five company-level DB names and to the site-info DB name
        ' only during a first run with freshly initialised local settings.
        If m_bFirstRun And m_bInitLocalConfig Then
          edDB명_사업장정보.Text = strVal
          updateSpreadValue(spread회사환경, "DB명_BUY", strVal)
          updateSpreadValue(spread회사환경, "DB명_SALE", strVal)
          updateSpreadValue(spread회사환경, "DB명_상품마스터", strVal)
          updateSpreadValue(spread회사환경, "DB명_거래처마스터", strVal)
          updateSpreadValue(spread회사환경, "DB명_상품분류", strVal)
        End If
      Case "DB서버"
        ' A DB서버 value with no part after "\" turns off every server-related link. Otherwise only
        ' the password, port and password-view controls are turned back on.
        If Trim(getSplitValue(strVal, "\", 1)) = "" Then
          disableMSDE관련버튼()
        Else
          pmDB서버암호변경.Enabled = True
          pmDB서버포트변경.Enabled = True
          llbDB서버암호보기.Enabled = True
        End If
      Case "DB소유자_상품마스터", "DB소유자_상품분류", "DB소유자_거래처마스터", "DB소유자_BUY", "DB소유자_SALE"
        ' The check uses the DB종류 currently held in g_작업환경, not the value in the sheet. A
        ' non-blank owner under MySQL is cleared in both the cell and strVal.
        If g_작업환경.DB종류 = "MYSQL" And checknull(strVal, "S") <> "" Then
          MsgBox("MySQL사용 시 DB소유자는 지정하지 않습니다.", MsgBoxStyle.Information)
          strVal = ""
          spread.SetValue(nRow, 1, strVal)
        End If
    End Select
    ' Column 3 is set to "True" on the edited row, the same flag that updateSpreadValue writes.
    spread.Cells(nRow, 3).Text = "True"
    spread = Nothing
    btn적용.Enabled = True
  End Sub

  ''' <summary>
  ''' Searches column 0 from the top and stops at the first blank name or an exact match after
  ''' trimming; the match is case-sensitive. The name, value and "True" flag are written to that
  ''' row. So a name listed below a blank row is never found, and the blank row is overwritten
  ''' instead. When no blank or match exists, a row is appended. For example, in a full two-row
  ''' sheet, row ends at 2 and AddRows(2, 1) adds row 2.
  ''' </summary>
  Private Sub updateSpreadValue(ByRef spread As FarPoint.Win.Spread.FpSpread, ByVal strName As String, ByVal strVal As String)
    Dim sheet As SheetView = spread.ActiveSheet
    Dim row As Integer

    For row = 0 To sheet.RowCount - 1
      If Trim(sheet.Cells(row, 0).Text) = "" Then Exit For
      If Trim(sheet.Cells(row, 0).Text) = strName Then Exit For
    Next row

    If row >= sheet.RowCount Then sheet.AddRows(row, 1)
    sheet.Cells(row, 0).Text = strName
    sheet.Cells(row, 1).Text = strVal
    sheet.Cells(row, 3).Text = "True"
    sheet = Nothing
  End Sub

  ''' <summary>
  ''' Disables all seven server and DB-file links. Callers then re-enable only the subset that
  ''' applies.
  ''' </summary>
  Private Sub disableMSDE관련버튼()
    pmDB서버암호변경.Enabled = False
    pmDB서버포트변경.Enabled = False
    llbDB서버암호보기.Enabled = False
    llb기존만상DB연결하기.Enabled = False
    llb자료복원.Enabled = False
    llb만상DB분리하기.Enabled = False
    llb분리DB파일명변경.Enabled = False
  End Sub

  Private Sub spread개인환경_ComboCloseUp(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread개인환경.ComboCloseUp
    If Not m_bDoEvents Then Exit Sub
    Dim tbl데이터테이블 = New cls데이터테이블("")
    Dim spread As SheetView = spread개인환경.ActiveSheet
    ' Only a selection in the value column (column 1) is handled.
    If e.Column <> 1 Then Exit Sub

    Dim strName As String = Trim(spread.Cells(e.Row, 0).Text)
    Dim strVal As String = Trim(spread.Cells(e.Row, 1).Text)
    Dim strVal2 As String
    Dim strPrevVal As String
    Dim strVal3 As String
    Select Case strName.ToUpper
      Case "DB종류"
        lbStatus.Text = ""
        strVal2 = strVal
        Select Case strVal2
          Case "MSSQL"
          Case "MYSQL"
            lbStatus.Text = "MySQL 서버에 연결하여 사용하려면 MyODBC가 설치되어야 합니다."
          Case "ORACLE"
            ' ORACLE returns here, before any connection, flag or setting is changed.
            MsgBox("ORACLE 서버와의 연결은 별도로 문의하여 주십시오.", MsgBoxStyle.Information)
            Exit Sub
        End Select

        ' Both DB connections are closed and the first-run state is reset before the settings are
        ' reloaded for the new DB type.
        disableMSDE관련버튼()
        closeDB작업상태()
        closeDB도소매관리()
        tbl데이터테이블.테이블명변경(g_작업환경.DB종류)
        m_bFirstRun = True
        m_bCanLoadConfig = False
        m_bInitLocalConfig = False

        strPrevVal = e.EditingControl.Text

        ' Event handling is turned off while both spreads and the port box are rewritten, and
        ' turned back on at the end of this case.
        m_bDoEvents = False
        g_작업환경.환경설정.변수값복사(strVal)
        Dim strDB포트 As String = ""

        strVal3 = strVal
        Select Case strVal3
          Case "MSSQL"
            ' Default ports are 1433 for MSSQL and 3306 for MYSQL.
            strDB포트 = "1433"
            ' A second part of DB서버 split on "\" makes the port come from the saved DB서버포트 value
            ' instead of 1433, then from the MSDE port, with 1435 when both are blank.
            If getSplitValue(g_작업환경.DB서버, "\", 1) <> "" Then
              strDB포트 = Trim(getConfigString폴더별("DB서버포트", ""))
              If strDB포트 = "" Then strDB포트 = Trim(getMSDEPort())
              If strDB포트 = "" Then strDB포트 = "1435"
            End If
          Case "MYSQL"
            strDB포트 = "3306"
          Case "ORACLE"
            strDB포트 = "1234"
        End Select

        updateSpreadValue(spread개인환경, "DB포트", strDB포트)
        edDB_포트.Text = strDB포트

        ' For any type other than MSSQL, the DB서버 row keeps only the index-0 part of the split on
        ' "\".
        Select Case strVal
          Case "MSSQL"
          Case Else
            updateSpreadValue(spread개인환경, "DB서버", getSplitValue(g_작업환경.DB서버, "\", 0))
        End Select

        ' The global DB type and port are set only after the port is worked out. The shared
        ' (isitlocal = 'False') rows are then reloaded into spread회사환경 and into the global
        ' settings for the new type.
        g_작업환경.DB종류 = strVal
        g_작업환경.DB포트 = strDB포트
        g_작업환경.환경설정.loadSpread환경변수FromLocal(ScreenId, spread회사환경, "where isitlocal = 'False'")
        g_작업환경.환경설정.get지역환경값(g_작업환경, " where isitlocal='False'")

        ' set기본id runs only when both flags are set at this point.
        If m_bFirstRun And m_bInitLocalConfig Then
          set기본id()
        End If
        m_bDoEvents = True
    End Select
    spread = Nothing
    btn적용.Enabled = True
  End Sub
#End Region

#Region "회사환경 스프레드 처리"

  ''' <summary>
  ''' Mirrors an edited spread회사환경 row into its text box or checkbox. For the DB명, DB소유자 and 테이블명
  ''' rows, the value also goes into the field-info spread of the same table (상품마스터, 거래처마스터 or
  ''' 상품분류).
  ''' </summary>
  Private Sub spread회사환경_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread회사환경.EditModeOff
    If Not m_bDoEvents Then Exit Sub
    Dim spread As SheetView = spread회사환경.ActiveSheet
    Dim nRow As Integer = spread.ActiveRowIndex
    Dim strName As String = Trim(spread.Cells(nRow, 0).Text)
    Dim strVal As String = Trim(spread.Cells(nRow, 1).Text)

    Select Case strName.ToUpper
      Case "DB분리_상품마스터"
        ' A DB분리 row checks its box only for "TRUE" in any case. Any other value, including blank,
        ' unchecks it.
        chkDB분리_상품마스터.Checked = False
        If strVal.ToUpper = "TRUE" Then chkDB분리_상품마스터.Checked = True
      Case "DB명_상품마스터"
        edDB명_상품마스터.Text = strVal
        updateSpreadValue필드정보(spread상품마스터, "DB명", strVal)
      Case "DB소유자_상품마스터"
        edDB소유자_상품마스터.Text = strVal
        updateSpreadValue필드정보(spread상품마스터, "DB소유자", strVal)
      Case "테이블명_상품마스터"
        ed테이블명_상품마스터.Text = strVal
        updateSpreadValue필드정보(spread상품마스터, "테이블명", strVal)
      Case "DB분리_거래처마스터"
        chkDB분리_거래처마스터.Checked = False
        If strVal.ToUpper = "TRUE" Then chkDB분리_거래처마스터.Checked = True
      Case "DB명_거래처마스터"
        edDB명_거래처마스터.Text = strVal
        updateSpreadValue필드정보(spread거래처마스터, "DB명", strVal)
      Case "DB소유자_거래처마스터"
        edDB소유자_거래처마스터.Text = strVal
        updateSpreadValue필드정보(spread거래처마스터, "DB소유자", strVal)
      Case "테이블명_거래처마스터"
        ed테이블명_거래처마스터.Text = strVal
        updateSpreadValue필드정보(spread거래처마스터, "테이블명", strVal)

      Case "DB분리_상품분류"
        chkDB분리_상품분류.Checked = False
        If strVal.ToUpper = "TRUE" Then chkDB분리_상품분류.Checked = True
      Case "DB명_상품분류"
        edDB명_상품분류.Text = strVal
        updateSpreadValue필드정보(spread상품분류, "DB명", strVal)
      Case "DB소유자_상품분류"
        edDB소유자_상품분류.Text = strVal
        updateSpreadValue필드정보(spread상품분류, "DB소유자", strVal)
      Case "테이블명_상품분류"
        ed테이블명_상품분류.Text = strVal
        updateSpreadValue필드정보(spread상품분류, "테이블명", strVal)

    End Select
    ' The edited row is flagged in column 3, and 적용 is enabled so the change can be saved.
    spread.Cells(nRow, 3).Text = "True"
    spread = Nothing
    btn적용.Enabled = True
  End Sub

#End Region

End Class
