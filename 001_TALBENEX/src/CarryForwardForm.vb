''' <summary>
''' Lets the user choose which balances to carry forward from the current fiscal year into the next,
''' then passes the two dates and seven option checkboxes to a cls차기이월 object. On load, the
''' current-year date is set to December 31 of the work date's year, the next-year date to January 1
''' of the following year, every option is checked and the result labels are cleared. m_bDoEvents
''' stays False until loading finishes, so handlers ignore events raised during setup. If loading
''' fails, m_b오류발생 is set and the form closes.
''' </summary>
Public Class CarryForwardForm
    '프로그램 개요....................................................................
    ' 1. 모   듈 : 만상
    ' 2. modules: 차기이월...
    '------------------------------------------------------------------------------
    Public Const ScreenId As String = "8004-차기"
    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Set to True only when initialization during Load throws, just before the form closes, so
    ''' code holding the form can tell that it never opened properly.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
    ''' <summary>
    ''' Gate read by the button, date and checkbox handlers; while False they return at once, so
    ''' programmatic value changes during setup don't cascade.
    ''' </summary>
    Private m_bDoEvents As Boolean = False

    '------------------------------------------------------------------------------
    Private Sub initProcess(ByVal bVal As Boolean)
        ' Puts all seven carry-forward options into the same state; used for the initial
        ' select-all and by both select and deselect buttons.
        chk상품재고.Checked = bVal
        chk거래처외상잔액.Checked = bVal
        chk계좌잔액.Checked = bVal : chk카드잔액.Checked = bVal
        chk자산계정.Checked = bVal
        chk부채계정.Checked = bVal
        chk자본계정.Checked = bVal
    End Sub
    Private Sub initFirst()
        '화면 초기화
        set윈도우제목(Me, ScreenId)

        '날자설정
        dt당기연도.Value = Date.Parse(Format(g_작업환경.작업일자.Year, "0000") & "-12-31")
        ' The "0000" format pads the year to four digits before parsing, e.g. a work date in 2024
        ' gives 2024-12-31 and 2025-01-01.
        dt차기연도.Value = Date.Parse(Format(g_작업환경.작업일자.Year + 1, "0000") & "-01-01")
    End Sub

    Private Sub initItems()
        lb거래처.Text = ""
        lb계좌.Text = ""
        lb부채.Text = ""
        lb상품.Text = ""
        lb자본.Text = ""
        lb자산.Text = ""
        lb카드.Text = ""
    End Sub

    Private Sub initForms()
        Call initFirst()
        Call initProcess(True)
        Call initItems()
    End Sub

    Private Sub process이월()
        ' Any answer other than Yes leaves before the cursor changes or any work starts.
        If MsgBox("차기이월 작업 확인 !!!" & vbCrLf & vbCrLf & "차기이월 작업을 실행 하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then
            Exit Sub
        End If
        Dim oGijeon As New cls차기이월("", "")
        Try
            Cursor = Cursors.WaitCursor
            oGijeon.당기연도 = CType(Me.dt당기연도.Value, Date)
            oGijeon.차기연도 = CType(Me.dt차기연도.Value, Date)
            ' A True result shows the success message; a False result shows nothing here.
            If oGijeon.차기이월(Me, ScreenId, chk상품재고, chk거래처외상잔액, chk계좌잔액, chk카드잔액, chk자산계정, chk부채계정, chk자본계정, Nothing) = True Then
                MsgBox("차기이월 작업이 정상적으로 수행되었습니다.", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            ' Restored before the error dialog so it appears with a normal cursor; the reset after
            ' the Try covers the non-exception paths.
            Cursor = Cursors.Default
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        Cursor = Cursors.Default
    End Sub


    Private Sub frm8004_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim bSuccess As Boolean = True
        '컨트롤 이벤트 관리
        m_bDoEvents = False
        Try
            Call initForms()
        Catch ex As Exception
            bSuccess = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        If bSuccess = False Then
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End If

        '컨트롤 이벤트 관리
        m_bDoEvents = True
    End Sub

    Private Sub btn이월_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn이월.Click
        If m_bDoEvents = False Then Exit Sub
        Call process이월()
    End Sub

    Private Sub dt당기연도_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dt당기연도.ValueChanged
        '컨트롤 이벤트 관리
        If m_bDoEvents = False Then Exit Sub
        ' Keeps the next-year date at January 1 of the year after the chosen current year, e.g.
        ' any date in 2023 gives 2024-01-01.
        dt차기연도.Value = Date.Parse(Format(dt당기연도.DateTime.Year + 1, "0000") & "-01-01")
    End Sub

    Private Sub btn취소_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn취소.Click
        Me.Close()
    End Sub

    Private Sub btn전체선택_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn전체선택.Click
        If m_bDoEvents = False Then Exit Sub
        Call initProcess(True)
    End Sub

    Private Sub btn전체해제_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn전체해제.Click
        If m_bDoEvents = False Then Exit Sub
        Call initProcess(False)
    End Sub

    Private Sub chk자산계정_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk자산계정.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        ' Asset, liability and equity boxes move together: toggling any one sets the other two to
        ' match, so those account classes are carried forward as a group.
        chk부채계정.Checked = chk자산계정.Checked
        chk자본계정.Checked = chk자산계정.Checked
    End Sub

    Private Sub chk부채계정_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk부채계정.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        chk자산계정.Checked = chk부채계정.Checked
        chk자본계정.Checked = chk부채계정.Checked
    End Sub

    Private Sub chk자본계정_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk자본계정.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        chk자산계정.Checked = chk자본계정.Checked
        chk부채계정.Checked = chk자본계정.Checked
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

End Class
