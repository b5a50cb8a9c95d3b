' Declares the print-kind and grid-column enums for the client master form, mirrors the shop-name
' text between two edit boxes, and maps function keys on two checkboxes. Mirroring happens only
' when the field-info object holds equal values for both settings. The m_bDoEvents flag is cleared
' while one box writes into the other, so the second box's TextChanged returns at once instead of
' echoing back.
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports Microsoft.Win32

Partial Public Class ClientMasterForm
    Inherits System.Windows.Forms.Form

#Region "Member Variables"
#End Region

#Region "Member Constants"
    Public Enum enum인쇄종류
        거래처정보 = 1
        사업자정보 = 2
    End Enum

    ''' <summary>
    ''' Members are numbered from 0, so each value is the column position in the spread.
    ''' </summary>
    Public Enum COL_LIST                    '//Spread Column 번호...
        사용자아이디
        거래처코드
        거래처명
        사업자번호
        상호
        대표자명
        대표자긴급전화
        담당자명
        담당자긴급전화
        전화
        긴급전화
        팩스
        전자우편
        전자우편2
        상가명_동
        외상잔액
        미수금잔액
        주소
        사업장우편번호
        사업장주소
        업태
        종목
        ID
        ''' <summary>
        ''' COUNT equals 23, the number of columns above it, so it stays the column total as long as
        ''' new columns go before it.
        ''' </summary>
        COUNT
    End Enum
#End Region

    Private Sub ed상가명_동_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed상가명_동.TextChanged
        If Not m_bDoEvents Then Exit Sub
        Try
            ' Cleared before writing to ed사업장상가명_동, whose handler then exits at its guard.
            m_bDoEvents = False

            With Common.g_작업환경.m_cls거래처마스터_필드정보
                If .상가명_동 = .사업장상가명_동 Then
                    ed사업장상가명_동.Text = ed상가명_동.Text
                End If
            End With
        Catch ex As Exception

        End Try
        ' Set after the Try block, so the guard is restored even if the copy throws.
        m_bDoEvents = True
    End Sub

    Private Sub ed사업장상가명_동_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed사업장상가명_동.TextChanged
        If Not m_bDoEvents Then Exit Sub
        Try
            m_bDoEvents = False

            With Common.g_작업환경.m_cls거래처마스터_필드정보
                ' The equality test is on the settings object, not on the two texts.
                If .상가명_동 = .사업장상가명_동 Then
                    ed상가명_동.Text = ed사업장상가명_동.Text
                End If
            End With
        Catch ex As Exception

        End Try
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Same key map as chk계산서발행여부; change both together.
    ''' </summary>
    Private Sub chk메일수신여부_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chk메일수신여부.KeyDown
        Select Case e.KeyValue
            Case Keys.F4
                process폐기()

            Case Keys.F9
                process거래처정보인쇄()

            Case Keys.F12
                process기록()

            Case Keys.Escape
                process종료()
        End Select
    End Sub

    Private Sub chk계산서발행여부_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chk계산서발행여부.KeyDown
        Select Case e.KeyValue
            Case Keys.F4
                process폐기()

            Case Keys.F9
                process거래처정보인쇄()

            Case Keys.F12
                process기록()

            Case Keys.Escape
                process종료()
        End Select
    End Sub
End Class
