Imports System.Data.OleDb

Imports TALBENEX.cls상품마스터

Partial Public Class ProductMasterForm
    Inherits System.Windows.Forms.Form

    'Spread 출력용 변수

#Region " Windows Form 디자이너에서 생성한 코드 "


#End Region


#Region "상품정보 폐기 /복원"
    ''' <summary>
    ''' Discards the selected product, or restores it when the toolbar caption says restore, by
    ''' setting its discard flag inside a transaction and then removing its row from the list. Stock
    ''' checks and confirmations all come before the transaction opens, so an early exit leaves
    ''' nothing to roll back.
    ''' </summary>
    Private Sub process폐기()
        Dim 작업자료현황 As String
        Dim 작업구분 As String

        If ToolbarsManager.Tools("폐기").SharedProps.Enabled = False Then Exit Sub

        Dim rtn As Boolean = False
        Dim 트랜잭션중 As Boolean = False
        Dim b명칭있음 As Boolean = False
        Dim b폐기 As Boolean = False

        With Common.g_작업환경.m_cls상품마스터_필드정보
            ' Refused when the product master field settings point at a different database name
            ' (compared case-insensitively), or at a table whose name matches neither the default
            ' table name nor its lower-cased English form.
            If (cls공통.checknull(.DB명, "S").ToLower = cls공통.checknull(Common.g_작업환경.DB명, "S").ToLower) = False _
            Or (.테이블명 = cls상품마스터.TBLNAME_상품마스터_기본 = False And cls공통.checknull(.테이블명, "S").ToLower = cls공통.checknull(cls상품마스터.TBLNAME_상품마스터_기본_ENG, "S").ToLower = False) Then
                MsgBox("상품정보를 다른 시스템과 연동하여 사용할 경우에는 폐기 기능이 제공되지 않습니다.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End With

        ' Any caption other than "폐기(F4)" makes this call a restore.
        If ToolbarsManager.Tools("폐기").SharedProps.Caption = "폐기(F4)" Then b폐기 = True

        Dim 작업종류명 As String
        If b폐기 = True Then
            작업종류명 = "폐기"
        Else
            작업종류명 = "복원"
        End If
        Try
            With spread상품마스터.ActiveSheet
                If .RowCount <= 0 Then
                    MsgBox(작업종류명 & "할 상품을 선택하지 않았습니다.", MsgBoxStyle.Information)
                    Exit Sub
                End If
                ' Kept before any dialog, so the row removed later is the row that was active when
                ' the command started.
                Dim s행 As String = .ActiveRowIndex

                If b폐기 = True Then

                    ' Discarding needs both the current stock and the opening stock to be exactly
                    ' zero; restoring has no stock check.
                    If cls상품마스터.상품현재고.상품현재고 <> 0 Then
                        MsgBox("폐기할 품목의 현재고[" & cls작업환경.format_internal_qty(cls상품마스터.상품현재고.상품현재고) & m_cls상품.상품단위 & "]가 남아 있습니다." & vbNewLine & vbNewLine & _
                                        "그러므로 이 품목은 폐기할 수 없습니다.", MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If

                    If m_cls상품.상품기초재고 <> 0 Then
                        MsgBox("폐기할 품목의 기초재고[" & cls작업환경.format_internal_qty(m_cls상품.상품기초재고) & m_cls상품.상품단위 & "]가 남아 있습니다." & vbNewLine & vbNewLine & _
                               "그러므로 이 품목은 폐기할 수 없습니다.", MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If

                    If MsgBox("폐기작업은 사용하지 않는 상품을 폐기하여 상품목록에 표시되지 않도록" & vbNewLine & _
                              "하는 작업이며, 폐기된 상품은 언제든지 복원할 수 있습니다." & vbNewLine & _
                              "거래내역이 포함된 상품을 폐기해도 거래내역은 조회가 가능합니다." & vbNewLine & vbNewLine & _
                              "폐기할 상품명은 [" & m_cls상품.상품명 & "] 입니다." & vbNewLine & vbNewLine & "정말로 폐기하시겠습니까?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub

                    ' The start, success and failure entries share 작업자료현황 and 작업구분, which are set
                    ' only when discard logging is on.
                    If Common.g_작업환경.b로그기록여부_폐기 = True Then
                        작업구분 = "자료 폐기"
                        작업자료현황 = "품목 폐기[" & m_cls상품.상품명 & "," & m_cls상품.상품코드 & "]"
                        cls작업이벤트.write레코드(ScreenId, Common.g_작업환경.작업자아이디, 작업자료현황 & " 시작", 작업구분, "1", "", 0)
                    End If

                    ' 트랜잭션중 is set right after the transaction opens, so the Catch and Finally
                    ' blocks know whether a rollback is needed.
                    DatabaseManager.beginTrans()
                    트랜잭션중 = True

                    rtn = m_cls상품.update폐기여부(ScreenId, "Y")

                    ' rtn is still False here, so the Finally block rolls back the open
                    ' transaction.
                    If rtn = False Then Exit Sub

                    DatabaseManager.commitTrans()

                    트랜잭션중 = False

                    ' The product now belongs to the other list state, so its row leaves the list
                    ' shown here.
                    .RemoveRows(s행, 1)

                    If Common.g_작업환경.b로그기록여부_폐기 = True Then
                        cls작업이벤트.write레코드(ScreenId, Common.g_작업환경.작업자아이디, 작업자료현황 & " 성공", 작업구분, "1", "", 0)
                    End If
                Else

                    If MsgBox("복원할 상품은 [" & m_cls상품.상품명 & "] 입니다." & vbNewLine & vbNewLine & _
                              "이 상품을 복원하시겠습니까?", MsgBoxStyle.Information + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub

                    If Common.g_작업환경.b로그기록여부_폐기 = True Then
                        작업구분 = "자료 복원"
                        작업자료현황 = "품목 복원[" & m_cls상품.상품명 & "," & m_cls상품.상품코드 & "]"
                        cls작업이벤트.write레코드(ScreenId, Common.g_작업환경.작업자아이디, 작업자료현황 & " 시작", 작업구분, "1", "", 0)
                    End If

                    DatabaseManager.beginTrans()
                    트랜잭션중 = True

                    ' Restore uses the same path as discard, but sets the flag to "N".
                    rtn = m_cls상품.update폐기여부(ScreenId, "N")

                    If rtn = False Then Exit Sub

                    DatabaseManager.commitTrans()

                    트랜잭션중 = False

                    .RemoveRows(s행, 1)

                    If Common.g_작업환경.b로그기록여부_폐기 = True Then
                        cls작업이벤트.write레코드(ScreenId, Common.g_작업환경.작업자아이디, 작업자료현황 & " 성공", 작업구분, "1", "", 0)
                    End If

                End If

            End With

            ' Setting rtn only after the With block marks success, so the Finally block does not
            ' roll back.
            rtn = True

        Catch ex As System.Exception
            rtn = False
            ' Rolls back before the failure entry is written, so the log records the state after
            ' the rollback.
            If 트랜잭션중 = True Then DatabaseManager.rollbackTrans()
            트랜잭션중 = False

            If Common.g_작업환경.b로그기록여부_폐기 = True Then
                cls작업이벤트.write레코드(ScreenId, Common.g_작업환경.작업자아이디, 작업자료현황 & " 실패", 작업구분, "1", "", 0)
            End If

            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        Finally
            If rtn = False Then
                If 트랜잭션중 = True Then DatabaseManager.rollbackTrans()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Marks the current product as discontinued in its own transaction.
    ''' </summary>
    Private Sub process단종()
        If ToolbarsManager.Tools("폐기").SharedProps.Enabled = False Then Exit Sub

        Dim 트랜잭션중 As Boolean = False

        Try
            DatabaseManager.beginTrans()
            트랜잭션중 = True

            ' Exit Try skips the commit while 트랜잭션중 is still True, so the Finally block rolls
            ' back.
            If m_cls상품.update단종여부(ScreenId, "Y") = False Then Exit Try

            If 트랜잭션중 = True Then DatabaseManager.commitTrans()

            트랜잭션중 = False

        Catch ex As System.Exception
            If 트랜잭션중 = True Then DatabaseManager.rollbackTrans()
            트랜잭션중 = False

            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex.ToString, 0)
        Finally
            ' After a commit or a Catch the flag is already False, so this rolls back only the
            ' Exit Try case.
            If 트랜잭션중 = True Then DatabaseManager.rollbackTrans()
            트랜잭션중 = False
        End Try

    End Sub


#End Region


#Region "상품정보 영구 삭제"

    ''' <summary>
    ''' Permanently deletes the product in the active row. It checks the linked-system setting, the
    ''' administrator login, a freshly computed stock total and transaction history, and asks for
    ''' two or three confirmations before deleting inside a transaction.
    ''' </summary>
    Private Sub process영구삭제()
        Dim 작업자료현황 As String
        Dim 작업구분 As String

        If ToolbarsManager.Tools("폐기").SharedProps.Enabled = False Then Exit Sub

        '폐기상품목록 스프레드에서 선택한 행의 상품을 DB에서 영구삭제한다.

        '관리 권한이 있는 사용자가 로그온하였는가?
        With Common.g_작업환경.m_cls상품마스터_필드정보
            If (cls공통.checknull(.DB명, "S").ToLower = cls공통.checknull(Common.g_작업환경.DB명, "S").ToLower) = False _
            Or (.테이블명 = cls상품마스터.TBLNAME_상품마스터_기본 = False And cls공통.checknull(.테이블명, "S").ToLower = cls공통.checknull(cls상품마스터.TBLNAME_상품마스터_기본_ENG, "S").ToLower = False) Then
                MsgBox("상품정보를 다른 시스템과 연동하여 사용할 경우에는 삭제 기능이 제공되지 않습니다.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End With

        ' Only the administrator ID may delete, even when the toolbar button is enabled.
        If Common.g_작업환경.작업자아이디 <> Common.관리자ID() Then
            MsgBox("상품을 삭제하려면 관리자 ID로 로그인하여 주십시오.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim rtn As Boolean = False
        Dim b거래내역있음 As Boolean = False
        Dim 트랜잭션중 As Boolean = False
        Dim s As String = "삭제"
        Try
            With spread상품마스터.ActiveSheet
                If .RowCount <= 0 Then
                    MsgBox(s & "할 상품을 선택하지 않았습니다.", MsgBoxStyle.Information)
                    Exit Sub
                End If
                Dim s행 As String = .ActiveRowIndex

                ' Column 1 of the list holds the product code, which is read back from the row
                ' instead of relying on the last product shown.
                m_cls상품.상품코드 = cls공통.checknull(.Cells(s행, 1).Text, "S")
                m_cls상품.창고번호 = cls공통.getSplitValue(cb창고.Text, 1)

                '다른 사용자가 해당 상품을 삭제해버린 경우를 위해 다시 조회한다.
                '이 과정을 해주면 비로서 몇몇 필드의 값이 구해진다
                If m_cls상품.read레코드(False) = False Then Exit Sub

                ' The total stock is recomputed across warehouses here, instead of being read from
                ' the stored stock value.
                Dim cls현재고 As New cls상품현재고("")
                If cls현재고.get전체현재고(m_cls상품.상품코드) = False Then
                    Exit Sub
                End If

                '혹시 상품마스터에 상품현재고가 0으로 되어 있더라도, 다시 계산해본 값을 체크한다.
                If cls현재고.상품현재고 <> 0 Then
                    MsgBox("삭제할 품목의 현재고[" & cls작업환경.format_internal_qty(cls현재고.상품현재고) & m_cls상품.상품단위 & "]가 남아 있습니다." & vbNewLine & vbNewLine &
                           "그러므로 이 품목은 삭제할 수 없습니다.", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If

                '각 인수를 모두 추가한다.
                s = ""
                ' Builds a bracketed label in which the name is always included and each other
                ' part only when it is non-empty, for example [분류][제조사][상품명] when the model and
                ' spec are blank.
                If m_cls상품.상품분류명 <> "" Then s = s & "[" & m_cls상품.상품분류명 & "]"
                If m_cls상품.상품제조사 <> "" Then s = s & "[" & m_cls상품.상품제조사 & "]"
                If m_cls상품.상품모델명 <> "" Then s = s & "[" & m_cls상품.상품모델명 & "]"
                s = s & "[" & m_cls상품.상품명 & "]"
                If m_cls상품.상품규격 <> "" Then s = s & "[" & m_cls상품.상품규격 & "]"

                If MsgBox("삭제할 품목은 " & s & "입니다." & vbNewLine & _
                          "품목을 삭제하면 복원할 수 없습니다." & vbNewLine & vbNewLine & _
                          "선택한 품목을 삭제하시겠습니까?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub

                '상품의 거래내역이 있는가?

                rtn = m_cls상품.exist상품거래내역(ScreenId, m_cls상품.상품코드, b거래내역있음)
                ' A failed history lookup stops the delete before any confirmation about history
                ' is shown.
                If rtn = False Then Exit Sub

                ' With history present, the user sees three confirmations in total; without
                ' history, only two.
                If b거래내역있음 = True Then
                    If MsgBox("삭제할 상품의 거래내역이 존재합니다." & vbNewLine & _
                              "이 상품을 삭제하면 거래내역을 조회 및 출력할 경우 상품정보가 표시되지 않습니다." & vbNewLine & vbNewLine & _
                              "정말로 삭제하시겠습니까?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
                End If

                If MsgBox("최종 확인!" & vbNewLine & "상품 " & s & "을(를) 삭제합니다." & vbNewLine _
                          & "삭제된 상품은 복원할 수 없습니다." & vbNewLine & vbNewLine & "정말로 삭제하시겠습니까?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub

                If Common.g_작업환경.b로그기록여부_폐기 = True Then
                    작업구분 = "자료 삭제"
                    작업자료현황 = "품목 영구삭제[" & m_cls상품.상품명 & "," & m_cls상품.상품코드 & "]"
                    cls작업이벤트.write레코드(ScreenId, Common.g_작업환경.작업자아이디, 작업자료현황 & " 시작", 작업구분, "1", "", 0)
                End If

                DatabaseManager.beginTrans()
                트랜잭션중 = True

                rtn = m_cls상품.delete레코드(ScreenId)

                ' rtn is False and 트랜잭션중 is True, so the Finally block rolls back the delete.
                If rtn = False Then Exit Sub

                DatabaseManager.commitTrans()

                트랜잭션중 = False

                .RemoveRows(s행, 1)

                If Common.g_작업환경.b로그기록여부_폐기 = True Then
                    cls작업이벤트.write레코드(ScreenId, Common.g_작업환경.작업자아이디, 작업자료현황 & " 성공", 작업구분, "1", "", 0)
                End If

            End With

            rtn = True

        Catch ex As System.Exception
            rtn = False
            If 트랜잭션중 = True Then DatabaseManager.rollbackTrans()
            트랜잭션중 = False

            If Common.g_작업환경.b로그기록여부_폐기 = True Then
                cls작업이벤트.write레코드(ScreenId, Common.g_작업환경.작업자아이디, 작업자료현황 & " 실패", 작업구분, "1", "", 0)
            End If

            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        Finally
            If rtn = False Then
                If 트랜잭션중 = True Then DatabaseManager.rollbackTrans()
            End If
        End Try
    End Sub
#End Region

    Private Sub process찾기()

    End Sub

    ''' <summary>
    ''' Opens the Excel import screen as a modal dialog and passes it this screen's caller ID.
    ''' </summary>
    Private Sub process엑셀가져오기()
        Try

            Dim frm As New TALBENEX.ExcelImportForm
            frm.m_strCallerID = cls공통.getScrId(ScreenId)
            frm.ShowDialog()
        Catch ex As System.Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex.ToString, 0)
        End Try
    End Sub

    Private Sub process엑셀파일로저장()
        Dim 작업자료현황 As String
        Dim 작업구분 As String
        Dim s파일 As String
        Try
            If ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = False Then Exit Sub

            ' Export needs a valid registration key. The message depends on whether a key was
            ' entered at all, and the thrown exception reaches the Catch block like any other
            ' failure.
            If Common.g_작업환경.환경설정.valid인증키(Common.g_작업환경) = False Then
                Dim s As String
                If Common.g_작업환경.인증키 = "" Then
                    s = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." & vbNewLine & "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
                Else
                    s = "잘못된 인증키입니다." & vbNewLine & "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."
                End If
                Throw New Exception(s)
            End If

            ' The file name combines the screen ID with today's short date, so saves on the same
            ' day use the same name.
            s파일 = cls작업환경.출력문서폴더 & "\" & ScreenId & "_" & Date.Now.ToShortDateString & ".xls"

            If Common.g_작업환경.b로그기록여부_출력 = True Then
                작업구분 = "자료 엑셀저장"
                작업자료현황 = "품목 엑셀저장[" & s파일 & "]"

                cls작업이벤트.write레코드(ScreenId, Common.g_작업환경.작업자아이디, 작업자료현황 & " 시작", 작업구분, "1", "", 0)
            End If

            With spread상품마스터
                Dim i As Integer
                ' Protection is switched off on every sheet before the export and is not switched
                ' back on here.
                For i = 0 To .Sheets.Count - 1
                    .Sheets(i).Protect = False
                Next
            End With
            ' Writes all sheets of the product list, with only the custom column headers included.
            spread상품마스터.SaveExcel(s파일, FarPoint.Win.Spread.Model.IncludeHeaders.ColumnHeadersCustomOnly)

            If Common.g_작업환경.b로그기록여부_출력 = True Then
                cls작업이벤트.write레코드(ScreenId, Common.g_작업환경.작업자아이디, 작업자료현황 & " 성공", 작업구분, "1", "", 0)
            End If


        Catch ex As Exception
            If Common.g_작업환경.b로그기록여부_출력 = True Then
                ' The failure entry adds the full exception text after the file name.
                cls작업이벤트.write레코드(ScreenId, Common.g_작업환경.작업자아이디, 작업자료현황 & " 실패" & vbNewLine & ex.ToString, 작업구분, "1", "", 0)
            End If

            Common.disErrMsg(ScreenId, "엑셀파일로 저장중 오류가 발생하였습니다.", ex, 0)
        End Try
    End Sub

#Region "spread 출력 관련"
    Private Function mm2unit(ByVal mm As Double) As Integer
        Return cls작업환경.mm2punit(mm)
    End Function

    Private Function unit2mm(ByVal unit As Double) As Integer
        Return cls작업환경.punit2mm(unit)
    End Function

    ''' <summary>
    ''' Starts each print job from the first list row on page 1 and clears carried-over wrapped text
    ''' for indexes 0 to 19, which cover every print column.
    ''' </summary>
    Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        With Common.g_작업환경
            base_x = mm2unit(.일반보고서_여백_왼쪽)
            base_y = mm2unit(.일반보고서_여백_위쪽)
        End With
        Dim i As Integer
        For i = 0 To 19
            str행자료(i) = ""
        Next

        FSIZE_자료 = Common.g_작업환경.일반보고서_자료글꼴_크기
        ' Built in millimetres from the report settings for each job, and released in EndPrint.
        font자료 = New Font(Common.g_작업환경.일반보고서_자료글꼴_이름, FSIZE_자료, FontStyle.Regular, GraphicsUnit.Millimeter)

        page_no = 1
        current_row = 0
    End Sub
    Private Sub pd1_EndPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        ' The Nothing check lets EndPrint run safely even if BeginPrint failed before the font was
        ' created.
        If font자료 IsNot Nothing Then
            font자료.Dispose()
            font자료 = Nothing
        End If
    End Sub

    Private Sub pd1_QueryPageSettings(ByVal Sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)
    End Sub


#End Region

End Class
