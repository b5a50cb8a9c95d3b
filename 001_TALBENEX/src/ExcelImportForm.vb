Option Strict Off
Option Explicit On

Imports System.Reflection

''' <summary>
''' 8080/8081: imports products (상품정보 엑셀파일 가져오기) or clients (거래처정보 엑셀파일 가져오기) from an
''' Excel file, as the program's other Excel imports read one: the sheet named like the file, its
''' first row naming the columns. A column named like a field of cls상품마스터/cls거래처마스터 fills
''' that field; each row is added, or with "기존자료 갱신" also updates the product or client of its
''' code (the fields of the sheet only), through write상품마스터레코드/write거래처마스터레코드.
''' The caller's screen number picks the kind: 6100 and 8080 products, 5100 and 8081 clients.
''' </summary>
Public Class ExcelImportForm
    Inherits System.Windows.Forms.Form

    Public SCR_ID As String = "8080-상품정보 엑셀파일 가져오기"
    Public m_strCallerID As String = ""

    Private m_b거래처 As Boolean = False
    Private m_dt자료 As DataTable
    Private m_bDoEvents As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub initForms()
        m_b거래처 = (m_strCallerID = "5100" Or m_strCallerID = "8081")
        SCR_ID = IIf(m_b거래처, "8081-거래처정보 엑셀파일 가져오기", "8080-상품정보 엑셀파일 가져오기")
        cls공통.set윈도우제목(Me, SCR_ID)
        Me.BackColor = g_작업환경.윈도우_배경색상
        lb설명.Text = "첫 행에 항목명(" & IIf(m_b거래처, "거래처코드, 거래처명, 상호, 사업자번호, 대표자명, 전화, 주소 ...", "상품코드, 상품명, 상품규격, 상품단위, 상품제조사 ...") & ")을 적은 엑셀파일을 선택하십시오."
        With spread미리보기.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
        End With
    End Sub

    ''' <summary>Reads the sheet named like the file and shows it.</summary>
    Private Sub process파일선택()
        With OpenFileDialog1
            .Filter = "엑셀파일 (*.xls)|*.xls"
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
            ed파일.Text = .FileName
        End With
        process읽기()
    End Sub

    Private Sub process읽기()
        Dim oleConn As OleDb.OleDbConnection = Nothing
        m_dt자료 = New DataTable
        If Not DatabaseManager.openExcel(oleConn, Trim(ed파일.Text)) Then Exit Sub
        Try
            Dim cmd As OleDb.OleDbCommand = oleConn.CreateCommand()
            cmd.CommandText = "SELECT * FROM [" & IO.Path.GetFileNameWithoutExtension(Trim(ed파일.Text)) & "]"
            Dim da As New OleDb.OleDbDataAdapter
            da.SelectCommand = cmd
            da.Fill(m_dt자료)
        Finally
            oleConn.Close()
        End Try
        With spread미리보기.ActiveSheet
            .ColumnCount = m_dt자료.Columns.Count
            .RowCount = m_dt자료.Rows.Count
            For c As Integer = 0 To m_dt자료.Columns.Count - 1
                .ColumnHeader.Cells(0, c).Text = m_dt자료.Columns(c).ColumnName
                For r As Integer = 0 To m_dt자료.Rows.Count - 1
                    .Cells(r, c).Text = cls공통.checknull(m_dt자료.Rows(r)(c), "S")
                Next
            Next
        End With
        lb결과.Text = Format(m_dt자료.Rows.Count, "#,##0") & "건"
    End Sub

    ''' <summary>Sets the field named like a sheet column, converted to the field's type.</summary>
    Private Shared Sub set필드값(ByVal obj As Object, ByVal str필드 As String, ByVal value As Object)
        Dim fi As FieldInfo = obj.GetType().GetField(str필드, BindingFlags.Public Or BindingFlags.Instance)
        If fi Is Nothing OrElse IsDBNull(value) Then Exit Sub
        Select Case Type.GetTypeCode(fi.FieldType)
            Case TypeCode.String : fi.SetValue(obj, Trim(CStr(value)))
            Case TypeCode.Double : fi.SetValue(obj, CDbl(cls공통.checknull(value, "D")))
            Case TypeCode.Int32 : fi.SetValue(obj, CInt(cls공통.checknull(value, "N")))
            Case TypeCode.DateTime : fi.SetValue(obj, CDate(value))
        End Select
    End Sub

    ''' <summary>Adds, or with 기존자료 갱신 also updates, a product or client per row of the sheet.</summary>
    Private Sub process가져오기()
        If m_dt자료 Is Nothing OrElse m_dt자료.Rows.Count = 0 Then
            MsgBox("가져올 엑셀파일을 선택하십시오.", MsgBoxStyle.Information)
            Exit Sub
        End If
        Dim b갱신 As Boolean = chk기존자료갱신.Checked
        Dim n건수 As Integer = 0
        Me.Cursor = Cursors.WaitCursor
        For Each dr As DataRow In m_dt자료.Rows
            If m_b거래처 Then
                Dim 거래처 As New cls거래처마스터(SCR_ID)
                If m_dt자료.Columns.Contains("거래처코드") Then 거래처.거래처코드 = Trim(cls공통.checknull(dr("거래처코드"), "S"))
                If b갱신 And 거래처.거래처코드 <> "" Then 거래처.get거래처마스터레코드(거래처)
                For Each col As DataColumn In m_dt자료.Columns
                    set필드값(거래처, col.ColumnName, dr(col))
                Next
                If 거래처.거래처명 = "" Then Continue For
                If 거래처.write거래처마스터레코드(거래처, IIf(b갱신, DatabaseManager.cls기록종류.갱신, DatabaseManager.cls기록종류.추가), False) Then n건수 += 1
            Else
                Dim 상품 As New cls상품마스터(SCR_ID)
                상품.창고번호 = 1
                If m_dt자료.Columns.Contains("상품코드") Then 상품.상품코드 = Trim(cls공통.checknull(dr("상품코드"), "S"))
                If b갱신 And 상품.상품코드 <> "" Then 상품.get레코드(True)
                For Each col As DataColumn In m_dt자료.Columns
                    set필드값(상품, col.ColumnName, dr(col))
                Next
                If 상품.상품코드 = "" Or 상품.상품명 = "" Then Continue For
                If 상품.write상품마스터레코드(상품, IIf(b갱신, DatabaseManager.cls기록종류.갱신, DatabaseManager.cls기록종류.추가), True, False, False) Then n건수 += 1
            End If
        Next
        Me.Cursor = Cursors.Default
        lb결과.Text = Format(n건수, "#,##0") & "건을 가져왔습니다."
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    Private Sub ExcelImportForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            initForms()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        m_bDoEvents = True
    End Sub

    Private Sub btn파일선택_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn파일선택.Click
        If Not m_bDoEvents Then Exit Sub
        Try
            process파일선택()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub btn가져오기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn가져오기.Click
        If Not m_bDoEvents Then Exit Sub
        Try
            process가져오기()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub btn닫기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn닫기.Click
        process닫기()
    End Sub
End Class
