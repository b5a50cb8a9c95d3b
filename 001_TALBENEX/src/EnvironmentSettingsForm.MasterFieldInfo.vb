' Keeps the per-table database settings (product master, customer master, product category, and
' the product master and product category import variants) in step across three places: a settings
' grid, a set of text boxes, and the shared Common.g_작업환경 object. When a user edits column 0 of a
' grid row, that row's column 1 key decides where the value goes, and the 적용 button is enabled so
' it can be saved. When the user switches to one of those tabs, pending changes are saved first
' and the grid is then rebuilt from the shared values. The m_bDoEvents flag is cleared during
' these rebuilds so the edit handlers do not react to the form's own writes. License key checking
' and reading the stored key are handled here as well.
Option Explicit On

Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread
Imports FarPoint.Win
Imports Infragistics.Win.UltraWinDataSource
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinEditors

Partial Public Class EnvironmentSettingsForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when a cell edit ends in the product master grid. Each row keeps its value in column 0
    ''' and its key in column 1. The key is trimmed and upper-cased before matching, so a key typed
    ''' as "db명" still matches "DB명". For DB명, DB소유자 and 테이블명, the value is copied to the matching
    ''' text box, to the spread회사환경 row named "&lt;key&gt;_상품마스터", and to the Common.g_작업환경 field.
    ''' Every key except 사용여부 then reaches m_상품필드.
    ''' </summary>
    Private Sub spread상품마스터_EditModeOff(sender As Object, e As System.EventArgs) Handles spread상품마스터.EditModeOff
        ' m_bDoEvents is False while set…필드정보 methods fill the grid, so those writes are not
        ' treated as user edits and do not enable 적용.
        If m_bDoEvents = False Then Exit Sub

        Dim wsh As SheetView = spread상품마스터.ActiveSheet
        Dim strHead As String
        Dim strVal As String
        Dim iRow As Integer = wsh.ActiveRowIndex
        ' Only commits to the value column are handled; an edit to the key column or any other
        ' column changes nothing here.
        If wsh.ActiveColumnIndex <> 0 Then Exit Sub

        strHead = Trim(wsh.Cells(iRow, 1).Text)
        strVal = Trim(wsh.Cells(iRow, 0).Text)

        ' Rows with a blank key are skipped, so a value typed into an empty row is not stored
        ' anywhere.
        If strHead = "" Then Exit Sub
        Select Case strHead.ToUpper()
            Case "DB명"
                Me.edDB명_상품마스터.Text = cls공통.checknull(strVal, "S")
                updateSpreadValue(Me.spread회사환경, "DB명_상품마스터", strVal)
                Common.g_작업환경.DB명_상품마스터 = strVal
            Case "DB소유자"
                ' With a MYSQL database type, any nonblank owner is rejected. The variable and the
                ' grid cell are both blanked, so an empty string is what reaches the text box, the
                ' company grid and the global setting.
                If Common.g_작업환경.DB종류 = "MYSQL" And cls공통.checknull(strVal, "S") <> "" Then
                    MsgBox("MySQL사용 시 DB소유자는 지정하지 않습니다.", 64)
                    strVal = ""
                    wsh.SetValue(iRow, 0, strVal)
                End If
                Me.edDB소유자_상품마스터.Text = cls공통.checknull(strVal, "S")
                updateSpreadValue(Me.spread회사환경, "DB소유자_상품마스터", strVal)
                Common.g_작업환경.DB소유자_상품마스터 = strVal
            Case "테이블명"
                Me.ed테이블명_상품마스터.Text = cls공통.checknull(strVal, "S")
                updateSpreadValue(Me.spread회사환경, "테이블명_상품마스터", strVal)
                Common.g_작업환경.테이블명_상품마스터 = strVal
            ' A 사용여부 edit leaves before update필드값 and before 적용 is enabled, so this handler never
            ' stores that row. The other grid handlers have no such case.
            Case "사용여부"
                Exit Sub
        End Select

        ' Keys that match no Case above still pass through here, so extra field rows are kept only
        ' in the field object and not in the text boxes or globals.
        Me.m_상품필드.update필드값(ScreenId, strHead, strVal)
        Me.btn적용.Enabled = True

        wsh = Nothing
    End Sub

    ''' <summary>
    ''' Works the same way as the product master handler, but for the product master import grid. It
    ''' does not write to spread회사환경, and it has no 사용여부 exception, so every nonblank key reaches
    ''' m_상품필드_가져오기.
    ''' </summary>
    Private Sub spread상품마스터_가져오기_EditModeOff(sender As Object, e As System.EventArgs) Handles spread상품마스터_가져오기.EditModeOff
        If m_bDoEvents = False Then Exit Sub

        Dim wsh As SheetView = spread상품마스터_가져오기.ActiveSheet
        Dim strHead As String
        Dim strVal As String
        Dim iRow As Integer = wsh.ActiveRowIndex
        If wsh.ActiveColumnIndex <> 0 Then Exit Sub

        strHead = Trim(wsh.Cells(iRow, 1).Text)
        strVal = Trim(wsh.Cells(iRow, 0).Text)

        If strHead = "" Then Exit Sub
        Select Case strHead.ToUpper()
            Case "DB명"
                Me.edDB명_상품마스터_가져오기.Text = cls공통.checknull(strVal, "S")
                Common.g_작업환경.DB명_상품마스터_가져오기 = strVal
            Case "DB소유자"
                ' Same MYSQL rule as the other grids: the owner is blanked both in the cell and in
                ' what gets stored.
                If Common.g_작업환경.DB종류 = "MYSQL" And cls공통.checknull(strVal, "S") <> "" Then
                    MsgBox("MySQL사용 시 DB소유자는 지정하지 않습니다.", 64)
                    strVal = ""
                    wsh.SetValue(iRow, 0, strVal)
                End If
                Me.edDB소유자_상품마스터_가져오기.Text = cls공통.checknull(strVal, "S")
                Common.g_작업환경.DB소유자_상품마스터_가져오기 = strVal
            Case "테이블명"
                Me.ed테이블명_상품마스터_가져오기.Text = cls공통.checknull(strVal, "S")
                Common.g_작업환경.테이블명_상품마스터_가져오기 = strVal
        End Select

        Me.m_상품필드_가져오기.update필드값(ScreenId, strHead, strVal)
        Me.btn적용.Enabled = True

        wsh = Nothing
    End Sub

    ''' <summary>
    ''' Follows the product master handler for the customer master grid, including the mirror rows
    ''' "&lt;key&gt;_거래처마스터" in spread회사환경. It has no 사용여부 early exit.
    ''' </summary>
    Private Sub spread거래처마스터_EditModeOff(sender As Object, e As System.EventArgs) Handles spread거래처마스터.EditModeOff
        If m_bDoEvents = False Then Exit Sub

        Dim wsh As SheetView = spread거래처마스터.ActiveSheet
        Dim strHead As String
        Dim strVal As String
        Dim iRow As Integer = wsh.ActiveRowIndex
        If wsh.ActiveColumnIndex <> 0 Then Exit Sub

        strHead = Trim(wsh.Cells(iRow, 1).Text)
        strVal = Trim(wsh.Cells(iRow, 0).Text)

        If strHead = "" Then Exit Sub
        Select Case strHead.ToUpper()
            Case "DB명"
                Me.edDB명_거래처마스터.Text = cls공통.checknull(strVal, "S")
                updateSpreadValue(Me.spread회사환경, "DB명_거래처마스터", strVal)
                Common.g_작업환경.DB명_거래처마스터 = strVal
            Case "DB소유자"
                If Common.g_작업환경.DB종류 = "MYSQL" And cls공통.checknull(strVal, "S") <> "" Then
                    MsgBox("MySQL사용 시 DB소유자는 지정하지 않습니다.", 64)
                    strVal = ""
                    wsh.SetValue(iRow, 0, strVal)
                End If
                Me.edDB소유자_거래처마스터.Text = cls공통.checknull(strVal, "S")
                updateSpreadValue(Me.spread회사환경, "DB소유자_거래처마스터", strVal)
                Common.g_작업환경.DB소유자_거래처마스터 = strVal
            Case "테이블명"
                Me.ed테이블명_거래처마스터.Text = cls공통.checknull(strVal, "S")
                updateSpreadValue(Me.spread회사환경, "테이블명_거래처마스터", strVal)
                Common.g_작업환경.테이블명_거래처마스터 = strVal
        End Select

        Me.m_거래처필드.update필드값(ScreenId, strHead, strVal)
        Me.btn적용.Enabled = True

        wsh = Nothing

    End Sub

    ''' <summary>
    ''' Handles the product category import grid. Values go only to the text boxes, the global
    ''' settings and m_상품분류필드_가져오기; spread회사환경 is not touched.
    ''' </summary>
    Private Sub spread상품분류_가져오기_EditModeOff(sender As Object, e As System.EventArgs) Handles spread상품분류_가져오기.EditModeOff
        If m_bDoEvents = False Then Exit Sub

        Dim wsh As SheetView = spread상품분류_가져오기.ActiveSheet
        Dim strHead As String
        Dim strVal As String
        Dim iRow As Integer = wsh.ActiveRowIndex
        If wsh.ActiveColumnIndex <> 0 Then Exit Sub

        strHead = Trim(wsh.Cells(iRow, 1).Text)
        strVal = Trim(wsh.Cells(iRow, 0).Text)

        If strHead = "" Then Exit Sub
        Select Case strHead.ToUpper()
            Case "DB명"
                Me.edDB명_상품분류_가져오기.Text = cls공통.checknull(strVal, "S")
                Common.g_작업환경.DB명_상품분류_가져오기 = strVal
            Case "DB소유자"
                If Common.g_작업환경.DB종류 = "MYSQL" And cls공통.checknull(strVal, "S") <> "" Then
                    MsgBox("MySQL사용 시 DB소유자는 지정하지 않습니다.", 64)
                    strVal = ""
                    wsh.SetValue(iRow, 0, strVal)
                End If
                Me.edDB소유자_상품분류_가져오기.Text = cls공통.checknull(strVal, "S")
                Common.g_작업환경.DB소유자_상품분류_가져오기 = strVal
            Case "테이블명"
                Me.ed테이블명_상품분류_가져오기.Text = cls공통.checknull(strVal, "S")
                Common.g_작업환경.테이블명_상품분류_가져오기 = strVal
        End Select

        Me.m_상품분류필드_가져오기.update필드값(ScreenId, strHead, strVal)
        Me.btn적용.Enabled = True

        wsh = Nothing

    End Sub


    ''' <summary>
    ''' Product category grid handler. Unlike the product and customer master handlers, it does not
    ''' write anything into spread회사환경.
    ''' </summary>
    Private Sub spread상품분류_EditModeOff(sender As Object, e As System.EventArgs) Handles spread상품분류.EditModeOff
        If m_bDoEvents = False Then Exit Sub

        Dim wsh As SheetView = spread상품분류.ActiveSheet
        Dim strHead As String
        Dim strVal As String
        Dim iRow As Integer = wsh.ActiveRowIndex
        If wsh.ActiveColumnIndex <> 0 Then Exit Sub

        strHead = Trim(wsh.Cells(iRow, 1).Text)
        strVal = Trim(wsh.Cells(iRow, 0).Text)

        If strHead = "" Then Exit Sub
        Select Case strHead.ToUpper()
            Case "DB명"
                Me.edDB명_상품분류.Text = cls공통.checknull(strVal, "S")
                Common.g_작업환경.DB명_상품분류 = strVal
            Case "DB소유자"
                If Common.g_작업환경.DB종류 = "MYSQL" And cls공통.checknull(strVal, "S") <> "" Then
                    MsgBox("MySQL사용 시 DB소유자는 지정하지 않습니다.", 64)
                    strVal = ""
                    wsh.SetValue(iRow, 0, strVal)
                End If
                Me.edDB소유자_상품분류.Text = cls공통.checknull(strVal, "S")
                Common.g_작업환경.DB소유자_상품분류 = strVal
            Case "테이블명"
                Me.ed테이블명_상품분류.Text = cls공통.checknull(strVal, "S")
                Common.g_작업환경.테이블명_상품분류 = strVal
        End Select

        Me.m_상품분류필드.update필드값(ScreenId, strHead, strVal)
        Me.btn적용.Enabled = True

        wsh = Nothing

    End Sub



    ''' <summary>
    ''' This and the following text box and checkbox handlers only mark the form as changed. When a
    ''' grid handler sets a text box while events are live, these handlers also fire, which is
    ''' harmless because the grid handler enables 적용 anyway.
    ''' </summary>
    Private Sub edDB명_상품마스터_TextChanged(sender As Object, e As System.EventArgs) Handles edDB명_상품마스터.TextChanged
        If m_bDoEvents = False Then Exit Sub
        Me.btn적용.Enabled = True
    End Sub

    Private Sub edDB소유자_상품마스터_TextChanged(sender As Object, e As System.EventArgs) Handles edDB소유자_상품마스터.TextChanged
        If m_bDoEvents = False Then Exit Sub
        Me.btn적용.Enabled = True

    End Sub

    Private Sub ed테이블명_상품마스터_TextChanged(sender As Object, e As System.EventArgs) Handles ed테이블명_상품마스터.TextChanged
        If m_bDoEvents = False Then Exit Sub
        Me.btn적용.Enabled = True

    End Sub

    Private Sub edDB명_상품마스터_가져오기_TextChanged(sender As Object, e As System.EventArgs) Handles edDB명_상품마스터_가져오기.TextChanged
        If m_bDoEvents = False Then Exit Sub
        Me.btn적용.Enabled = True
    End Sub

    Private Sub edDB소유자_상품마스터_가져오기_TextChanged(sender As Object, e As System.EventArgs) Handles edDB소유자_상품마스터_가져오기.TextChanged
        If m_bDoEvents = False Then Exit Sub
        Me.btn적용.Enabled = True

    End Sub

    Private Sub ed테이블명_상품마스터_가져오기_TextChanged(sender As Object, e As System.EventArgs) Handles ed테이블명_상품마스터_가져오기.TextChanged
        If m_bDoEvents = False Then Exit Sub
        Me.btn적용.Enabled = True

    End Sub

    ''' <summary>
    ''' The DB분리 checkboxes only enable 적용 here; their state is not copied to the grids or the
    ''' globals.
    ''' </summary>
    Private Sub chkDB분리_상품마스터_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkDB분리_상품마스터.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        Me.btn적용.Enabled = True

    End Sub

    Private Sub chkDB분리_거래처마스터_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkDB분리_거래처마스터.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        Me.btn적용.Enabled = True

    End Sub

    Private Sub chkDB분리_상품분류_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkDB분리_상품분류.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        Me.btn적용.Enabled = True

    End Sub

    Private Sub edDB명_거래처마스터_TextChanged(sender As Object, e As System.EventArgs) Handles edDB명_거래처마스터.TextChanged
        If m_bDoEvents = False Then Exit Sub
        Me.btn적용.Enabled = True
    End Sub

    Private Sub edDB소유자_거래처마스터_TextChanged(sender As Object, e As System.EventArgs) Handles edDB소유자_거래처마스터.TextChanged
        If m_bDoEvents = False Then Exit Sub
        Me.btn적용.Enabled = True

    End Sub

    Private Sub ed테이블명_거래처마스터_TextChanged(sender As Object, e As System.EventArgs) Handles ed테이블명_거래처마스터.TextChanged
        If m_bDoEvents = False Then Exit Sub
        Me.btn적용.Enabled = True

    End Sub


    Private Sub edDB명_상품분류_TextChanged(sender As Object, e As System.EventArgs) Handles edDB명_상품분류.TextChanged
        If m_bDoEvents = False Then Exit Sub
        Me.btn적용.Enabled = True
    End Sub

    Private Sub edDB소유자_상품분류_TextChanged(sender As Object, e As System.EventArgs) Handles edDB소유자_상품분류.TextChanged
        If m_bDoEvents = False Then Exit Sub
        Me.btn적용.Enabled = True

    End Sub

    Private Sub ed테이블명_상품분류_TextChanged(sender As Object, e As System.EventArgs) Handles ed테이블명_상품분류.TextChanged
        If m_bDoEvents = False Then Exit Sub
        Me.btn적용.Enabled = True

    End Sub

    Private Sub edDB명_상품분류_가져오기_TextChanged(sender As Object, e As System.EventArgs) Handles edDB명_상품분류_가져오기.TextChanged
        If m_bDoEvents = False Then Exit Sub
        Me.btn적용.Enabled = True
    End Sub

    Private Sub edDB소유자_상품분류_가져오기_TextChanged(sender As Object, e As System.EventArgs) Handles edDB소유자_상품분류_가져오기.TextChanged
        If m_bDoEvents = False Then Exit Sub
        Me.btn적용.Enabled = True

    End Sub

    Private Sub ed테이블명_상품분류_가져오기_TextChanged(sender As Object, e As System.EventArgs) Handles ed테이블명_상품분류_가져오기.TextChanged
        If m_bDoEvents = False Then Exit Sub
        Me.btn적용.Enabled = True

    End Sub


    ''' <summary>
    ''' Scans column 1 from the top for a row whose trimmed key equals strName, then writes strVal
    ''' into column 0. The scan stops at the first blank key. With keys "DB명", "", "테이블명", a search
    ''' for "테이블명" is never reached and nothing changes. When a key appears twice, only the first
    ''' row is written, and an unknown name leaves the grid unchanged.
    ''' </summary>
    Private Sub updateSpreadValue필드정보(ByRef spread As FpSpread, strName As String, strVal As String)
        Dim i As Integer
        Dim wsh As SheetView

        wsh = spread.ActiveSheet
        For i = 0 To wsh.RowCount - 1
            If Trim(wsh.Cells(i, 1).Text) = "" Then Exit For
            If Trim(wsh.Cells(i, 1).Text) = strName Then
                wsh.Cells(i, 0).Text = strVal
                Exit For
            End If
        Next
        wsh = Nothing
    End Sub

    ''' <summary>
    ''' Pushes the three global product master values into m_상품필드, then has it rebuild spread상품마스터.
    ''' The values are written before loadSpread so the grid shows the current globals. m_bDoEvents
    ''' is saved and restored rather than set back to True, so a caller that had already suppressed
    ''' events stays suppressed.
    ''' </summary>
    Private Sub set상품마스터필드정보()
        Dim bOK As Boolean = True
        Dim bTemp As Boolean

        bTemp = m_bDoEvents
        m_bDoEvents = False
        Try
            ' Nothing is loaded once m_bCanLoadConfig has been cleared, for example by a failed
            ' read in process사용자인증.
            If m_bCanLoadConfig = True Then
                bOK = m_상품필드.update필드값(ScreenId, "DB명", Common.g_작업환경.DB명_상품마스터)
                ' The first call that returns False skips the remaining steps. Exceptions are
                ' swallowed. Either way, control reaches Finish, so the event flag is always
                ' restored.
                If bOK = False Then GoTo Finish
                bOK = m_상품필드.update필드값(ScreenId, "DB소유자", Common.g_작업환경.DB소유자_상품마스터)
                If bOK = False Then GoTo Finish
                bOK = m_상품필드.update필드값(ScreenId, "테이블명", Common.g_작업환경.테이블명_상품마스터)
                If bOK = False Then GoTo Finish
                bOK = m_상품필드.loadSpread(ScreenId, Me.spread상품마스터)
                If bOK = False Then GoTo Finish
            End If
        Catch ex As Exception
            bOK = False
        End Try

Finish:
        m_bDoEvents = bTemp
    End Sub

    ''' <summary>
    ''' Same pattern as set상품마스터필드정보, using the product master import globals, m_상품필드_가져오기 and its
    ''' grid.
    ''' </summary>
    Private Sub set상품마스터필드정보_가져오기()
        Dim bOK As Boolean = True
        Dim bTemp As Boolean

        bTemp = m_bDoEvents
        m_bDoEvents = False
        Try
            If m_bCanLoadConfig = True Then
                bOK = m_상품필드_가져오기.update필드값(ScreenId, "DB명", Common.g_작업환경.DB명_상품마스터_가져오기)
                If bOK = False Then GoTo Finish
                bOK = m_상품필드_가져오기.update필드값(ScreenId, "DB소유자", Common.g_작업환경.DB소유자_상품마스터_가져오기)
                If bOK = False Then GoTo Finish
                bOK = m_상품필드_가져오기.update필드값(ScreenId, "테이블명", Common.g_작업환경.테이블명_상품마스터_가져오기)
                If bOK = False Then GoTo Finish
                bOK = m_상품필드_가져오기.loadSpread(ScreenId, Me.spread상품마스터_가져오기)
                If bOK = False Then GoTo Finish
            End If
        Catch ex As Exception
            bOK = False
        End Try

Finish:
        m_bDoEvents = bTemp
    End Sub

    ''' <summary>
    ''' Same pattern for the customer master: three globals into m_거래처필드, then spread거래처마스터 is
    ''' rebuilt.
    ''' </summary>
    Private Sub set거래처마스터필드정보()
        Dim bOK As Boolean = True
        Dim bTemp As Boolean

        bTemp = m_bDoEvents
        m_bDoEvents = False
        Try
            If m_bCanLoadConfig = True Then
                bOK = m_거래처필드.update필드값(ScreenId, "DB명", Common.g_작업환경.DB명_거래처마스터)
                If bOK = False Then GoTo Finish
                bOK = m_거래처필드.update필드값(ScreenId, "DB소유자", Common.g_작업환경.DB소유자_거래처마스터)
                If bOK = False Then GoTo Finish
                bOK = m_거래처필드.update필드값(ScreenId, "테이블명", Common.g_작업환경.테이블명_거래처마스터)
                If bOK = False Then GoTo Finish
                bOK = m_거래처필드.loadSpread(ScreenId, Me.spread거래처마스터)
                If bOK = False Then GoTo Finish
            End If
        Catch ex As Exception
            bOK = False
        End Try

Finish:
        m_bDoEvents = bTemp
    End Sub


    ''' <summary>
    ''' Same pattern for the product category import settings and spread상품분류_가져오기.
    ''' </summary>
    Private Sub set상품분류필드정보_가져오기()
        Dim bOK As Boolean = True
        Dim bTemp As Boolean

        bTemp = m_bDoEvents
        m_bDoEvents = False
        Try
            If m_bCanLoadConfig = True Then
                bOK = m_상품분류필드_가져오기.update필드값(ScreenId, "DB명", Common.g_작업환경.DB명_상품분류_가져오기)
                If bOK = False Then GoTo Finish
                bOK = m_상품분류필드_가져오기.update필드값(ScreenId, "DB소유자", Common.g_작업환경.DB소유자_상품분류_가져오기)
                If bOK = False Then GoTo Finish
                bOK = m_상품분류필드_가져오기.update필드값(ScreenId, "테이블명", Common.g_작업환경.테이블명_상품분류_가져오기)
                If bOK = False Then GoTo Finish
                bOK = m_상품분류필드_가져오기.loadSpread(ScreenId, Me.spread상품분류_가져오기)
                If bOK = False Then GoTo Finish
            End If
        Catch ex As Exception
            bOK = False
        End Try

Finish:
        m_bDoEvents = bTemp
    End Sub

    ''' <summary>
    ''' Same pattern for the product category settings and spread상품분류.
    ''' </summary>
    Private Sub set상품분류필드정보()
        Dim bOK As Boolean = True
        Dim bTemp As Boolean

        bTemp = m_bDoEvents
        m_bDoEvents = False
        Try
            If m_bCanLoadConfig = True Then
                bOK = m_상품분류필드.update필드값(ScreenId, "DB명", Common.g_작업환경.DB명_상품분류)
                If bOK = False Then GoTo Finish
                bOK = m_상품분류필드.update필드값(ScreenId, "DB소유자", Common.g_작업환경.DB소유자_상품분류)
                If bOK = False Then GoTo Finish
                bOK = m_상품분류필드.update필드값(ScreenId, "테이블명", Common.g_작업환경.테이블명_상품분류)
                If bOK = False Then GoTo Finish
                bOK = m_상품분류필드.loadSpread(ScreenId, Me.spread상품분류)
                If bOK = False Then GoTo Finish
            End If
        Catch ex As Exception
            bOK = False
        End Try

Finish:
        m_bDoEvents = bTemp
    End Sub

    ''' <summary>
    ''' Asks 환경설정.get공용변수값 for the shared value "인증키", passing Common.g_작업환경.인증키 as the target. The
    ''' lookup runs only while the ODBC connection exists, is open, and config loading is still
    ''' allowed. If there is no connection, bOK stays True and nothing changes.
    ''' </summary>
    Private Sub process사용자인증()
        Dim bOK As Boolean = True

        Try
            If Not DatabaseManager.g_odbcConnection Is Nothing Then
                If DatabaseManager.g_odbcConnection.State = ConnectionState.Open Then
                    If m_bCanLoadConfig = True Then
                        bOK = Common.g_작업환경.환경설정.get공용변수값(ScreenId, "인증키", Common.g_작업환경.인증키)
                        If bOK = False Then GoTo Finish
                    End If
                End If
            End If
        Catch ex As Exception
            bOK = False
        End Try
Finish:
        ' A False result or an exception clears m_bCanLoadConfig. This turns off every later
        ' set…필드정보 load and this lookup for the rest of the form's life.
        If bOK = False Then
            m_bCanLoadConfig = False
        End If
    End Sub

    ''' <summary>
    ''' The tab key is matched exactly, with no case folding. For the five table tabs, any unsaved
    ''' change (적용 enabled) is saved by process저장하기 before the tab's grid is rebuilt from the
    ''' globals. The 회사정보, 지역환경 and 공용환경 tabs do nothing here.
    ''' </summary>
    Private Sub utc1_SelectedTabChanged(sender As Object, e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles SettingsTabControl.SelectedTabChanged
        If m_bDoEvents = False Then Exit Sub
        Dim strTager As String

        strTager = e.Tab.Key
        Select Case strTager
            Case "회사정보"
            Case "지역환경"
            Case "공용환경"
            Case "상품마스터"
                If Me.btn적용.Enabled = True Then process저장하기()
                set상품마스터필드정보()
            Case "거래처마스터"
                If Me.btn적용.Enabled = True Then process저장하기()
                set거래처마스터필드정보()
            Case "상품분류"
                If Me.btn적용.Enabled = True Then process저장하기()
                set상품분류필드정보()
            Case "상품마스터_가져오기"
                If Me.btn적용.Enabled = True Then process저장하기()
                set상품마스터필드정보_가져오기()
            Case "상품분류_가져오기"
                If Me.btn적용.Enabled = True Then process저장하기()
                set상품분류필드정보_가져오기()
            ' Entering the 사용자인증 tab reloads the stored key from the database each time.
            Case "사용자인증"
                Call process사용자인증()
        End Select
    End Sub

    ''' <summary>
    ''' Checks the business number first, then the company name. On the first blank one, it shows a
    ''' message, switches to the 회사정보 tab, focuses the empty box and returns False. That tab switch
    ''' fires SelectedTabChanged, whose 회사정보 case does nothing.
    ''' </summary>
    Private Function check사용자필수항목() As Boolean
        If Trim(Me.ed사업자번호.Text) = "" Then
            MsgBox("사업자번호를 입력하여 주십시오.", 64)
            Me.SettingsTabControl.SelectedTab = Me.utp회사정보.Tab
            Me.ed사업자번호.Focus()
            Return False
        End If
        If Trim(Me.ed상호.Text) = "" Then
            MsgBox("상호를 입력하여 주십시오.", 64)
            Me.SettingsTabControl.SelectedTab = Me.utp회사정보.Tab
            Me.ed상호.Focus()
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' Requires both company fields and a nonblank key. Then valid인증키 is given the trimmed business
    ''' number, company name and key. Only when it accepts them is the key stored in the global
    ''' settings and the company grid, and 적용 enabled.
    ''' </summary>
    Private Sub btn인증키확인_Click(sender As Object, e As System.EventArgs) Handles btn인증키확인.Click
        If m_bDoEvents = False Then Exit Sub
        If Me.check사용자필수항목() = False Then Exit Sub

        If Trim(Me.ed인증키.Text) = "" Then
            MsgBox("인증키가 입력되지 않았습니다.", 16)
            Me.ed인증키.Focus()
            Exit Sub
        End If

        If Common.g_작업환경.환경설정.valid인증키(Trim(Me.ed사업자번호.Text), Trim(Me.ed상호.Text), Trim(Me.ed인증키.Text)) = False Then
            MsgBox("인증키가 올바르지 않습니다.", 16)
            Exit Sub
        End If

        Common.g_작업환경.인증키 = Trim(Me.ed인증키.Text)
        updateSpreadValue(Me.spread회사환경, "인증키", Common.g_작업환경.인증키)
        Me.btn적용.Enabled = True
        MsgBox("인증키가 확인되었습니다. 올바른 인증키입니다.", 64)

        ' Looks at the first three characters of the stored business number, not the text box. For
        ' example, "1234567890" gives "123", which turns network use on; "0001234567" leaves it as
        ' it was. This method never turns the flag off.
        If Mid(Common.g_작업환경.회사정보.사업자번호, 1, 3) <> "000" Then
            Common.g_작업환경.m_b네트워크사용가능 = True
        End If

        ' Hides the request link and the confirm button, so a verified key cannot be re-checked in
        ' this form session.
        Me.llb인증키요청.Visible = False
        Me.btn인증키확인.Visible = False
    End Sub

    ''' <summary>
    ''' Opens a fixed web address with the system's default handler for it.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        If m_bDoEvents = False Then Exit Sub

        System.Diagnostics.Process.Start("http://www.vendor.example/Join/Provision.asp")
    End Sub

    ''' <summary>
    ''' Runs process사용자정보출력 only after the business number and company name pass check사용자필수항목.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If m_bDoEvents = False Then Exit Sub
        If Me.check사용자필수항목() = False Then Exit Sub


        Call process사용자정보출력()
    End Sub

    ''' <summary>
    ''' Mirrors the trimmed port text into the spread개인환경 row "DB포트" on every change. Unlike the
    ''' other text boxes, it does not enable 적용.
    ''' </summary>
    Private Sub edDB_포트_TextChanged(sender As Object, e As System.EventArgs) Handles edDB_포트.TextChanged
        If m_bDoEvents = False Then Exit Sub

        updateSpreadValue(Me.spread개인환경, "DB포트", Trim(Me.edDB_포트.Text))
    End Sub

 End Class
