' Fills the environment-settings dialog from the shared g_작업환경 state. initSpread styles the seven
' key/value grids, and a chain of set functions copies company data, per-user and company
' settings, master-table locations and plugin key results into the form's controls. setDialogItems
' and setDialogItems_공용환경 run that chain in a fixed order and stop at the first step that returns
' False, so controls for the later steps keep whatever they held before. The per-user path loads
' grid rows from the local store and may seed default DB login values on a first run, while the
' shared path reloads the company grid from the server. getSpreadValue looks up a value in a
' loaded grid by the setting name in column 0, and most steps catch their own exceptions, show
' them in a message box and report False instead of throwing.
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Microsoft.Win32
Imports FarPoint.Win.Spread
Partial Public Class EnvironmentSettingsForm
    Inherits System.Windows.Forms.Form

    '-----------------------------------------------------------------------------------------------------------
    ' 화면 초기화 루틴 
    '-----------------------------------------------------------------------------------------------------------

    '** Spread 초기화
    Private Sub initSpread()
        Dim ii As Integer

        '** 일반 텍스트 셀
        Dim cell As New FarPoint.Win.Spread.CellType.TextCellType
        ' Word wrap is turned off, so long setting values stay on one line in every column that
        ' receives this cell type below.
        cell.WordWrap = False

        '** 그리드창 - Row Header 는 텍스트로 (값이 숫자가 아닐 때때로 있어서임)
        Dim cellHeader As New FarPoint.Win.Spread.CellType.TextCellType
        ' The same header cell type object is set on all seven grids before any grid-specific
        ' styling is applied.
        Me.spread개인환경.ActiveSheet.RowHeader.DefaultStyle.CellType = cellHeader
        Me.spread거래처마스터.ActiveSheet.RowHeader.DefaultStyle.CellType = cellHeader
        Me.spread상품마스터.ActiveSheet.RowHeader.DefaultStyle.CellType = cellHeader
        Me.spread상품마스터_가져오기.ActiveSheet.RowHeader.DefaultStyle.CellType = cellHeader
        Me.spread상품분류.ActiveSheet.RowHeader.DefaultStyle.CellType = cellHeader
        Me.spread상품분류_가져오기.ActiveSheet.RowHeader.DefaultStyle.CellType = cellHeader
        Me.spread회사환경.ActiveSheet.RowHeader.DefaultStyle.CellType = cellHeader

        '---------------------------------------------------------------------------------------------------------------------------------------------------------------------------
        ' 개인환경
        '---------------------------------------------------------------------------------------------------------------------------------------------------------------------------
        With Me.spread개인환경.ActiveSheet
            '** 칼럼 색깔
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

            .GrayAreaBackColor = Color.White

            ' Columns 0 to 3 get the text type, header-click sorting and vertical centering; this
            ' personal grid is the only one styled through column 3.
            For ii = 0 To 3
                .Columns(ii).CellType = cell
                .Columns(ii).AllowAutoSort = True               '** 자동정렬
                .Columns(ii).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next

            ' Column 0 holds the setting name that getSpreadValue matches on, so it is made
            ' read-only while the value in column 1 stays editable; columns 2 and 3 are hidden
            ' from view.
            .Columns(0).Locked = True
            .Columns(2).Visible = False
            .Columns(3).Visible = False
        End With

        '** 그리드키 재정의
        cls공통.spread키재정의(Me.spread개인환경, True)
        '---------------------------------------------------------------------------------------------------------------------------------------------------------------------------


        '---------------------------------------------------------------------------------------------------------------------------------------------------------------------------
        ' 회사환경
        '---------------------------------------------------------------------------------------------------------------------------------------------------------------------------
        With Me.spread회사환경.ActiveSheet
            '** 칼럼 색깔
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

            .GrayAreaBackColor = Color.White

            ' Only columns 0 and 1 are styled here, while columns 2 and 3 are hidden below in the
            ' same way as in the personal grid.
            For ii = 0 To 1
                .Columns(ii).CellType = cell
                .Columns(ii).AllowAutoSort = True '** 자동정렬
                .Columns(ii).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next

            ' As in the personal grid, the name column is locked and only the value column can be
            ' edited.
            .Columns(0).Locked = True
            .Columns(2).Visible = False
            .Columns(3).Visible = False
        End With

        '** 그리드키 재정의
        cls공통.spread키재정의(Me.spread회사환경, True)
        '---------------------------------------------------------------------------------------------------------------------------------------------------------------------------

        '---------------------------------------------------------------------------------------------------------------------------------------------------------------------------
        ' 상품분류
        '---------------------------------------------------------------------------------------------------------------------------------------------------------------------------
        With Me.spread상품분류.ActiveSheet
            '** 칼럼 색깔
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

            .GrayAreaBackColor = Color.White

            For ii = 0 To 1
                .Columns(ii).CellType = cell
                .Columns(ii).AllowAutoSort = True '** 자동정렬
                .Columns(ii).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next

            ' In this grid and the next four, column 1 and the first row are read-only, unlike the
            ' personal and company grids, which lock column 0.
            .Columns(1).Locked = True
            .Rows(0).Locked = True
        End With

        '** 그리드키 재정의
        cls공통.spread키재정의(Me.spread상품분류, True)
        '---------------------------------------------------------------------------------------------------------------------------------------------------------------------------


        '---------------------------------------------------------------------------------------------------------------------------------------------------------------------------
        ' 상품마스터
        '---------------------------------------------------------------------------------------------------------------------------------------------------------------------------
        With Me.spread상품마스터.ActiveSheet
            '** 칼럼 색깔
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

            .GrayAreaBackColor = Color.White

            For ii = 0 To 1
                .Columns(ii).CellType = cell
                .Columns(ii).AllowAutoSort = True '** 자동정렬
                .Columns(ii).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next

            .Columns(1).Locked = True
            .Rows(0).Locked = True
        End With

        '** 그리드키 재정의
        cls공통.spread키재정의(Me.spread상품마스터, True)
        '---------------------------------------------------------------------------------------------------------------------------------------------------------------------------


        '---------------------------------------------------------------------------------------------------------------------------------------------------------------------------
        ' 상품분류 가져오기
        '---------------------------------------------------------------------------------------------------------------------------------------------------------------------------
        With Me.spread상품분류_가져오기.ActiveSheet
            '** 칼럼 색깔
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

            .GrayAreaBackColor = Color.White

            For ii = 0 To 1
                .Columns(ii).CellType = cell
                .Columns(ii).AllowAutoSort = True '** 자동정렬
                .Columns(ii).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next

            .Columns(1).Locked = True
            .Rows(0).Locked = True
        End With

        '** 그리드키 재정의
        cls공통.spread키재정의(Me.spread상품분류_가져오기, True)
        '---------------------------------------------------------------------------------------------------------------------------------------------------------------------------


        '---------------------------------------------------------------------------------------------------------------------------------------------------------------------------
        ' 상품마스터 가져오기
        '---------------------------------------------------------------------------------------------------------------------------------------------------------------------------
        With Me.spread상품마스터_가져오기.ActiveSheet
            '** 칼럼 색깔
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

            .GrayAreaBackColor = Color.White

            For ii = 0 To 1
                .Columns(ii).CellType = cell
                .Columns(ii).AllowAutoSort = True '** 자동정렬
                .Columns(ii).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next

            .Columns(1).Locked = True
            .Rows(0).Locked = True
        End With

        '** 그리드키 재정의
        cls공통.spread키재정의(Me.spread상품마스터_가져오기, True)
        '---------------------------------------------------------------------------------------------------------------------------------------------------------------------------

        '---------------------------------------------------------------------------------------------------------------------------------------------------------------------------
        ' 거래처마스터
        '---------------------------------------------------------------------------------------------------------------------------------------------------------------------------
        With Me.spread거래처마스터.ActiveSheet
            '** 칼럼 색깔
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

            .GrayAreaBackColor = Color.White

            For ii = 0 To 1
                .Columns(ii).CellType = cell
                .Columns(ii).AllowAutoSort = True '** 자동정렬
                .Columns(ii).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next

            .Columns(1).Locked = True
            .Rows(0).Locked = True
        End With

        '** 그리드키 재정의
        cls공통.spread키재정의(Me.spread거래처마스터, True)
        '---------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Copies every company and contact field of g_작업환경.회사정보 into its text box without trimming or
    ''' checking it. It returns False, after showing the full exception text, only if reading a
    ''' field or setting a box throws; otherwise it returns True.
    ''' </summary>
    Private Function set회사정보() As Boolean
        Dim blnReturn As Boolean = True

        Try
            With g_작업환경.회사정보
                '-------------------------------------------------------------------------------------------------------------------------------------------------------------------
                ' 회사정보
                '-------------------------------------------------------------------------------------------------------------------------------------------------------------------
                ed사업자번호.Text = .사업자번호
                ed상호.Text = .상호
                ed대표자.Text = .대표자
                ed우편번호.Text = .우편번호
                ed주소.Text = .주소
                ed전화.Text = .전화
                ed긴급전화.Text = .긴급전화
                ed팩스.Text = .팩스
                ed업태.Text = .업태
                ed업종.Text = .업종
                ed주요품목.Text = .주요품목
                ed홈페이지.Text = .홈페이지
                ed전자우편.Text = .전자우편
                ed비고.Text = .비고

                '-------------------------------------------------------------------------------------------------------------------------------------------------------------------
                ' 담당자정보
                '-------------------------------------------------------------------------------------------------------------------------------------------------------------------
                ed담당부서명.Text = .담당부서명
                ed담당자명.Text = .담당자명
                ed담당자전화번호.Text = .담당자전화번호
                ed담당자이메일.Text = .담당자이메일
            End With

        Catch ex As Exception
            blnReturn = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        Return blnReturn
    End Function

    '** SheetView 객체에서 원하는 칼럼값 구하는 함수
    Private Function getSpreadValue(ByRef spread As FarPoint.Win.Spread.FpSpread, ByVal str변수명 As String) As String
        Dim ii As Integer = 0
        Dim strReturn As String = ""

        With spread.ActiveSheet
            ' When RowCount is 0 the loop body does not run and the empty default is returned.
            For ii = 0 To .RowCount - 1
                If Trim(.Cells(ii, 0).Text) = str변수명 Then
                    strReturn = Trim(.Cells(ii, 1).Text)
                    ' Only the first match counts, so a duplicated setting name returns the value
                    ' from its earlier row in the current sort order.
                    Exit For
                End If
            Next
        End With

        Return strReturn
    End Function

    ''' <summary>
    ''' Seeds default DB login settings into g_작업환경 and the form's boxes. Here it is called from
    ''' set개인회사환경 on a first run with m_bInitLocalConfig set. The database type defaults to MSSQL
    ''' when blank, and the login id is set to sa whatever value was stored before.
    ''' </summary>
    Private Sub set기본id()
        If g_작업환경.DB종류 = "" Then g_작업환경.DB종류 = "MSSQL"
        g_작업환경.DB_UID = "sa"
        edDB_UID.Text = g_작업환경.DB_UID

        ' The password is read from the folder-specific key DB_PWD2 through the decoding reader.
        ' If that yields blank, getConfigString폴더별WithDecodeV1 is tried on the same key, and a
        ' blank result from both leaves the password empty.
        Dim str패스워드 As String = Trim(cls환경설정.getConfigString폴더별WithDecode("DB_PWD2"))
        If str패스워드 = "" Then
            '** 환경설정 파일에서 패스워드 구함
            str패스워드 = Trim(cls환경설정.getConfigString폴더별WithDecodeV1("DB_PWD2"))
        End If
        g_작업환경.DB_PWD = str패스워드
        DbPasswordTextBox.Text = g_작업환경.DB_PWD

        '** 포트
        Dim str포트 = Trim(cls시스템환경.getMSDEPort)
        ' The port comes from cls시스템환경.getMSDEPort after trimming and has no fallback, so a blank
        ' result leaves the port box empty.
        g_작업환경.DB포트 = str포트
        edDB_포트.Text = g_작업환경.DB포트

        '** DB소유자_사업장정보
        Dim str소유자 As String = Trim(cls환경설정.getConfigString폴더별("DB소유자_사업장정보", ""))
        ' A configured owner wins. Otherwise MYSQL gets an empty owner and every other type gets
        ' dbo, so the assignment just above is overwritten by whichever branch runs. Example:
        ' config blank and DB종류 MSSQL gives dbo.
        g_작업환경.DB소유자_사업장정보 = str소유자
        If str소유자 <> "" Then
            g_작업환경.DB소유자_사업장정보 = str소유자
        ElseIf g_작업환경.DB종류 = "MYSQL" Then
            g_작업환경.DB소유자_사업장정보 = ""
        Else
            g_작업환경.DB소유자_사업장정보 = "dbo"
        End If

        '** DB명_사업장정보
        Dim str명 As String = Trim(cls환경설정.getConfigString폴더별("DB명_사업장정보", ""))
        ' A blank configured database name falls back to the DB명 row of the personal grid, so
        ' spread개인환경 must already be loaded; set개인회사환경 loads it before calling this.
        g_작업환경.DB명_사업장정보 = str명
        If str명 = "" Then
            '** 로컬 데이터베이스명
            g_작업환경.DB명_사업장정보 = getSpreadValue(Me.spread개인환경, "DB명")
        End If

        edDB소유자_사업장정보.Text = g_작업환경.DB소유자_사업장정보
        edDB명_사업장정보.Text = g_작업환경.DB명_사업장정보

        '** DB서버
        Select Case g_작업환경.DB종류
            ' The server is replaced by a loopback address, with the backslash suffix used only
            ' for MSSQL. The new value is written into the personal grid's DB서버 row through
            ' updateSpreadValue, so the grid and g_작업환경 agree.
            Case Is = "MSSQL"
                g_작업환경.DB서버 = "127.0.0.1\BriteTec"
                updateSpreadValue(Me.spread개인환경, "DB서버", g_작업환경.DB서버)
            Case Else
                g_작업환경.DB서버 = "127.0.0.1"
                updateSpreadValue(Me.spread개인환경, "DB서버", g_작업환경.DB서버)
        End Select
    End Sub

    ''' <summary>
    ''' Loads the personal grid, then the company grid, then fills the DB connection boxes,
    ''' returning False on a failed load or an exception. Exit Try leaves the block early but still
    ''' reaches the cursor reset after End Try, so the wait cursor is cleared on every exit except a
    ''' throw inside the Catch.
    ''' </summary>
    Private Function set개인회사환경() As Boolean
        Dim blnReturn As Boolean = True

        Try
            Me.Cursor = Cursors.WaitCursor

            ' Only rows flagged isitlocal='True' go into the personal grid; the filter text is
            ' passed to the loader as a WHERE clause.
            blnReturn = g_작업환경.환경설정.loadSpread환경변수FromLocal(ScreenId, Me.spread개인환경, " WHERE isitlocal='True'")
            If blnReturn = False Then Exit Try

            '** (2007-05-04)
            '** Spread 에서 소팅관련 메서드 공개
            With Me.spread개인환경.ActiveSheet
                ' Sorts the rows ascending by the setting name in column 0.
                .SortRows(0, True, True)
            End With

            '-------------------------------------------------------------------------------------------------------------------------------------------------------------------
            ' 회사환경정보 
            '-------------------------------------------------------------------------------------------------------------------------------------------------------------------
            '** 첫번째 실행시에 로컬 DB 에서
            If m_bFirstRun = True Then
                ' 2008-02-20
                ' 첫번째 실행시 로컬DB 의 회사환경정보 읽기
                blnReturn = g_작업환경.환경설정.loadSpread환경변수FromLocal(ScreenId, Me.spread회사환경, " WHERE isitlocal <> 'True'")
                ' On a first run the company grid is filled from the local rows that are not
                ' flagged local, and a failed load ends the function with False.
                If blnReturn = False Then Exit Try
            Else
                ' After the first run the company grid comes from the server, but only while
                ' m_bCanLoadConfig is True. A failed load clears the flag, so this call returns
                ' False, while later calls skip the server load and go on with blnReturn still
                ' True from the personal load.
                If m_bCanLoadConfig = True Then
                    blnReturn = g_작업환경.환경설정.loadSpread환경변수FromServer(ScreenId, Me.spread회사환경, False)
                    If blnReturn = False Then
                        '** 파일에서 읽기 실패했다고 표시후 다시 로드하지 않는다.
                        m_bCanLoadConfig = False
                        Exit Try
                    End If
                End If
            End If

            '** (2007-08-27)
            '** Spread 에서 소팅관련 메서드 공개
            With Me.spread회사환경.ActiveSheet
                ' Sorts the company grid by name in the same way as the personal grid.
                .SortRows(0, True, True)
            End With
            '-------------------------------------------------------------------------------------------------------------------------------------------------------------------

            edDB_UID.Text = ""
            ' The login boxes are cleared before either path below refills them, so an exception
            ' that happens before the refill leaves them blank rather than showing old values.
            DbPasswordTextBox.Text = ""
            edDB_포트.Text = ""

            '** 첫번째 실행합니다.
            If m_bFirstRun = True And m_bInitLocalConfig = True Then
                '** 기본 DBid 로그인 환경설정 셋팅
                set기본id()
                ' set기본id fills the boxes itself, so the copy from g_작업환경 below is skipped on this
                ' path.
                Exit Try
            End If

            edDB_UID.Text = g_작업환경.DB_UID
            DbPasswordTextBox.Text = g_작업환경.DB_PWD
            edDB_포트.Text = g_작업환경.DB포트

            ' And does not short-circuit, so getSplitValue runs even for non-MSSQL types. The port
            ' refresh applies only to an MSSQL server whose piece at index 1 after splitting on a
            ' backslash is non-empty, for a value of the form host\name, and only when IsLocalIP
            ' accepts the server.
            If g_작업환경.DB종류 = "MSSQL" And (cls공통.getSplitValue(g_작업환경.DB서버, "\", 1) <> "") Then
                '** 서버 설치여부 체크해서 포트 가져오기
                If cls환경설정.IsLocalIP(g_작업환경.DB서버) = True Then
                    ' The stored port is replaced with the one from getMSDEPort and written to
                    ' both the box and the personal grid's DB포트 row, overriding what the grid
                    ' held.
                    g_작업환경.DB포트 = Trim(cls시스템환경.getMSDEPort)
                    edDB_포트.Text = g_작업환경.DB포트
                    updateSpreadValue(Me.spread개인환경, "DB포트", g_작업환경.DB포트)
                End If
            End If

            edDB소유자_사업장정보.Text = g_작업환경.DB소유자_사업장정보
            edDB명_사업장정보.Text = g_작업환경.DB명_사업장정보
        Catch ex As Exception
            blnReturn = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        Me.Cursor = Cursors.Default
        Return blnReturn
    End Function

    ''' <summary>
    ''' Reloads the company grid from the server with the flag True, unlike set개인회사환경, which passes
    ''' False and honours m_bCanLoadConfig. An exception here yields False without a message box,
    ''' and the cursor is reset in either case.
    ''' </summary>
    Private Function set회사환경() As Boolean
        Dim blnReturn As Boolean = True

        Try
            Me.Cursor = Cursors.WaitCursor

            blnReturn = g_작업환경.환경설정.loadSpread환경변수FromServer(ScreenId, Me.spread회사환경, True)
        Catch ex As Exception
            blnReturn = False
        End Try

        Me.Cursor = Cursors.Default
        Return blnReturn
    End Function

    ''' <summary>
    ''' Mirrors the product-master settings into the form in this order: the separation flag to the
    ''' checkbox, then the database, owner and table names.
    ''' </summary>
    Private Function set상품마스터() As Boolean
        Dim blnReturn As Boolean = True

        Try
            With g_작업환경
                '-------------------------------------------------------------------------------------------------------------------------------------------------------------------
                ' 상품마스터
                '-------------------------------------------------------------------------------------------------------------------------------------------------------------------
                '** DB분리여부
                Dim blnTemp As Boolean = False
                ' blnTemp starts False and becomes True only when the flag is True, so the
                ' checkbox is checked in that case alone.
                If .DB분리여부_상품마스터 = True Then blnTemp = True
                chkDB분리_상품마스터.Checked = blnTemp

                edDB명_상품마스터.Text = .DB명_상품마스터
                edDB소유자_상품마스터.Text = .DB소유자_상품마스터
                ed테이블명_상품마스터.Text = .테이블명_상품마스터
            End With
        Catch ex As Exception
            blnReturn = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        Return blnReturn
    End Function

    ''' <summary>
    ''' Copies only the three names for the product-master import source; unlike set상품마스터, there is
    ''' no separation flag.
    ''' </summary>
    Private Function set상품마스터_가져오기() As Boolean
        Dim blnReturn As Boolean = True

        Try
            With g_작업환경
                '-------------------------------------------------------------------------------------------------------------------------------------------------------------------
                ' 상품마스터
                '-------------------------------------------------------------------------------------------------------------------------------------------------------------------
                edDB명_상품마스터_가져오기.Text = .DB명_상품마스터_가져오기
                edDB소유자_상품마스터_가져오기.Text = .DB소유자_상품마스터_가져오기
                ed테이블명_상품마스터_가져오기.Text = .테이블명_상품마스터_가져오기
            End With
        Catch ex As Exception
            blnReturn = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        Return blnReturn
    End Function

    ''' <summary>
    ''' Follows the same pattern as set상품마스터 for the customer master: the separation flag goes to
    ''' the checkbox, then the three names go to their boxes.
    ''' </summary>
    Private Function set거래처마스터() As Boolean
        Dim blnReturn As Boolean = True

        Try
            With g_작업환경
                '-------------------------------------------------------------------------------------------------------------------------------------------------------------------
                ' 거래처마스터
                '-------------------------------------------------------------------------------------------------------------------------------------------------------------------
                '** DB분리여부
                Dim boolTemp As Boolean = False
                If .DB분리여부_거래처마스터 = True Then boolTemp = True
                chkDB분리_거래처마스터.Checked = boolTemp

                edDB명_거래처마스터.Text = .DB명_거래처마스터
                edDB소유자_거래처마스터.Text = .DB소유자_거래처마스터
                ed테이블명_거래처마스터.Text = .테이블명_거래처마스터
            End With
        Catch ex As Exception
            blnReturn = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        Return blnReturn
    End Function

    '** 상품분류
    Private Function set상품분류() As Boolean
        ' Follows the same pattern as set상품마스터 for product categories, returning False only after
        ' an exception has been shown.
        Dim blnReturn As Boolean = True

        Try
            With g_작업환경
                '-------------------------------------------------------------------------------------------------------------------------------------------------------------------
                ' 상품분류
                '-------------------------------------------------------------------------------------------------------------------------------------------------------------------

                '** DB분리여부
                Dim boolTemp As Boolean = False
                If .DB분리여부_상품분류 = True Then boolTemp = True
                chkDB분리_상품분류.Checked = boolTemp

                edDB명_상품분류.Text = .DB명_상품분류
                edDB소유자_상품분류.Text = .DB소유자_상품분류
                ed테이블명_상품분류.Text = .테이블명_상품분류
            End With
        Catch ex As Exception
            blnReturn = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        Return blnReturn
    End Function

    ''' <summary>
    ''' Copies only the names for the product-category import source, like set상품마스터_가져오기.
    ''' </summary>
    Private Function set상품분류_가져오기() As Boolean
        Dim blnReturn As Boolean = True

        Try
            With g_작업환경
                '-------------------------------------------------------------------------------------------------------------------------------------------------------------------
                ' 상품분류 가져오기
                '-------------------------------------------------------------------------------------------------------------------------------------------------------------------
                edDB명_상품분류_가져오기.Text = .DB명_상품분류_가져오기
                edDB소유자_상품분류_가져오기.Text = .DB소유자_상품분류_가져오기
                ed테이블명_상품분류_가져오기.Text = .테이블명_상품분류_가져오기
            End With
        Catch ex As Exception
            blnReturn = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        Return blnReturn
    End Function

    '** 사용자 인증
    Private Function set사용자인증() As Boolean
        ' The request link and confirm button are hidden first and are shown again only when
        ' valid인증키 rejects the stored key, in which case the key box is cleared. The function has
        ' no False return path, so it does not stop the setDialogItems chain.
        With g_작업환경
            Me.llb인증키요청.Visible = False
            Me.btn인증키확인.Visible = False

            If .환경설정.valid인증키(g_작업환경) = True Then
                Me.ed인증키.Text = .인증키
            Else
                Me.ed인증키.Text = ""
                Me.llb인증키요청.Visible = True
                Me.btn인증키확인.Visible = True
            End If
        End With
        Return True
    End Function

    '** G마켓 인증
    Private Function setG마켓인증() As Boolean
        With g_작업환경
            ' The plugin key checks from here on follow one pattern: a confirm button is hidden,
            ' and the stored key is validated against the business number and trade name in 회사정보.
            ' On failure the box is cleared and the button shown, and each check returns True
            ' whatever the result.
            Me.btnG마켓인증키확인.Visible = False
            ' The validation reads 회사정보 from g_작업환경, not the company text boxes, so unsaved edits
            ' to the business number or name do not affect the outcome here.
            If .환경설정.valid인증키1(.회사정보.사업자번호, .회사정보.상호, .플러그인_G마켓인증키) = True Then
                Me.edG마켓인증키.Text = .플러그인_G마켓인증키
            Else
                Me.edG마켓인증키.Text = ""
                Me.btnG마켓인증키확인.Visible = True
            End If
        End With
        Return True
    End Function

    '** 다나와 인증
    Private Function set다나와인증() As Boolean
        With g_작업환경
            Me.btn다나와인증키확인.Visible = False
            If .환경설정.valid인증키2(.회사정보.사업자번호, .회사정보.상호, .플러그인_다나와인증키) = True Then
                Me.ed다나와인증키.Text = .플러그인_다나와인증키
            Else
                Me.ed다나와인증키.Text = ""
                Me.btn다나와인증키확인.Visible = True
            End If
        End With
        Return True
    End Function

    '** 에누리 인증
    Private Function set에누리인증() As Boolean
        With g_작업환경
            Me.btn에누리인증키확인.Visible = False
            If .환경설정.valid인증키3(.회사정보.사업자번호, .회사정보.상호, .플러그인_에누리인증키) = True Then
                Me.ed에누리인증키.Text = .플러그인_에누리인증키
            Else
                Me.ed에누리인증키.Text = ""
                Me.btn에누리인증키확인.Visible = True
            End If
        End With
        Return True
    End Function

    Private Function set자체몰연동인증() As Boolean
        With g_작업환경
            Me.btn독립몰인증키확인.Visible = False
            ' Uses valid인증키4 with the 독립몰 key fields, although the function is named set자체몰연동인증.
            If .환경설정.valid인증키4(.회사정보.사업자번호, .회사정보.상호, .플러그인_독립몰인증키) = True Then
                Me.ed독립몰인증키.Text = .플러그인_독립몰인증키
            Else
                Me.ed독립몰인증키.Text = ""
                Me.btn독립몰인증키확인.Visible = True
            End If
        End With
        Return True
    End Function

    Private Function set디어몰인증() As Boolean
        With g_작업환경
            Me.btn디어몰인증키확인.Visible = False
            If .환경설정.valid인증키5(.회사정보.사업자번호, .회사정보.상호, .플러그인_디어몰인증키) = True Then
                Me.ed디어몰인증키.Text = .플러그인_디어몰인증키
            Else
                Me.ed디어몰인증키.Text = ""
                Me.btn디어몰인증키확인.Visible = True
            End If
        End With
        Return True
    End Function
    '** A/S 관리 인증
    Private Function setAS관리인증() As Boolean
        With g_작업환경
            ' Unlike the other plugin checks, there is no confirm button to toggle here; a failed
            ' check only clears the box.
            If .환경설정.valid인증키7(.회사정보.사업자번호, .회사정보.상호, .플러그인_AS관리인증키) = True Then
                Me.edAS관리인증키.Text = .플러그인_AS관리인증키
            Else
                Me.edAS관리인증키.Text = ""
            End If
        End With
        Return True
    End Function

    '** 각각의 환경 설정을 화면에 보여준다.
    Private Function setDialogItems() As Boolean
        ' Runs every per-user step in a fixed order and ends at the first False, so controls for
        ' the remaining steps are not refreshed. Only the steps that read data can return False;
        ' the key checks always return True.
        Dim blnReturn As Boolean = True

        '** 회사정보
        blnReturn = set회사정보()
        If blnReturn = False Then Return False

        '** 개인회사환경
        blnReturn = set개인회사환경()
        ' set개인회사환경 can return False without any message when a grid loader reports failure, and
        ' that ends the chain here.
        If blnReturn = False Then Return False

        '** 상품분류
        blnReturn = set상품분류()
        If blnReturn = False Then Return False

        '** 상품마스터
        blnReturn = set상품마스터()
        If blnReturn = False Then Return False

        '** 상품분류 가져오기
        blnReturn = set상품분류_가져오기()
        If blnReturn = False Then Return False

        '** 상품마스터 가져오기
        blnReturn = set상품마스터_가져오기()
        If blnReturn = False Then Return False

        '** 거래처마스터
        blnReturn = set거래처마스터()
        If blnReturn = False Then Return False

        '** 사용자인증
        blnReturn = set사용자인증()
        If blnReturn = False Then Return False

        '** G마켓인증
        blnReturn = setG마켓인증()
        If blnReturn = False Then Return False

        '** 다나와인증
        blnReturn = set다나와인증()
        If blnReturn = False Then Return False

        '** 에누리인증
        blnReturn = set에누리인증()
        If blnReturn = False Then Return False

        '** 자체몰연동
        blnReturn = set자체몰연동인증()
        If blnReturn = False Then Return False

        ' The last two key checks run only in this per-user chain, not in setDialogItems_공용환경.
        blnReturn = set디어몰인증()
        If blnReturn = False Then Return False

        blnReturn = setAS관리인증()
        If blnReturn = False Then Return False

        '-------------------------------------------------------------------------------------------------------------------------------------------------------------------
        Return True
    End Function

    '** 각각의 환경 설정을 화면에 보여준다.
    Private Function setDialogItems_공용환경() As Boolean
        ' Shared-environment variant: it runs the same chain, but the company grid is reloaded
        ' from the server through set회사환경 and the personal grid and DB login boxes are left
        ' untouched. The 디어몰 and AS관리 key checks are not run.
        Dim blnReturn As Boolean = True

        '** 회사정보
        blnReturn = set회사정보()
        If blnReturn = False Then Return False

        '** 회사환경
        blnReturn = set회사환경()
        ' set회사환경 shows no message on failure, so a False here ends the chain with no notice on
        ' screen.
        If blnReturn = False Then Return False

        '** 상품분류
        blnReturn = set상품분류()
        If blnReturn = False Then Return False

        '** 상품마스터
        blnReturn = set상품마스터()
        If blnReturn = False Then Return False

        '** 상품분류 가져오기
        blnReturn = set상품분류_가져오기()
        If blnReturn = False Then Return False

        '** 상품마스터 가져오기
        blnReturn = set상품마스터_가져오기()
        If blnReturn = False Then Return False

        '** 거래처마스터
        blnReturn = set거래처마스터()
        If blnReturn = False Then Return False

        '** 사용자인증
        blnReturn = set사용자인증()
        If blnReturn = False Then Return False

        '** G마켓인증
        blnReturn = setG마켓인증()
        If blnReturn = False Then Return False

        '** 다나와인증
        blnReturn = set다나와인증()
        If blnReturn = False Then Return False

        '** 에누리인증
        blnReturn = set에누리인증()
        If blnReturn = False Then Return False

        '** 자체몰연동
        blnReturn = set자체몰연동인증()
        If blnReturn = False Then Return False
        '-------------------------------------------------------------------------------------------------------------------------------------------------------------------
        Return True
    End Function

End Class
