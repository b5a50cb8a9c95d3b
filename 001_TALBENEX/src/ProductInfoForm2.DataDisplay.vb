' Loads one product record by code into the form's fields and sales-price grid, and sets which
' controls can be edited for the job kind: add, edit or view. initForms runs initFirst,
' initDialogItems and load상품분류 in that order, then branches on m_str작업종류: edit and view call
' displayData with m_str상품코드, and add calls get신규상품코드. Previous and next navigation move the
' active row of m_frm6100's product sheet and reload from that row's column 1. The row-writing
' helpers act only when m_strCallerID is "6100", and processF12 saves through whichever of
' btnAppend or btnWrite is enabled.
Partial Public Class ProductInfoForm2
	Inherits System.Windows.Forms.Form

#Region "폼변수"
	Public m_str작업종류 As String = ""
	Public m_strCallerID As String = ""                 ' 호출자 화면 ID (6110, 6120, 6130, 6140)
	Public m_str상품분류코드 As String = ""			' 상품분류코드
	Public m_str상품분류명 As String = ""			    ' 상품분류명
	Public m_str상품코드 As String = ""				' 수정대상 상품코드

	''' <summary>
	''' Copied into m_상품.창고번호 before each record lookup in displayData.
	''' </summary>
	Public m_n창고번호 As Short = 1

	Public m_bDoEvents As Boolean = False	    ' QueryUnload 이벤트 발생시, Spread Key Down 이벤트로 부터 들어온 것인지 판단하는 변수

	''' <summary>
	''' Shared product object: displayData fills it from the lookup, and get신규상품코드 asks it for the
	''' next product code.
	''' </summary>
	Public m_상품 As New cls상품마스터
	''' <summary>
	''' ScreenId is read when the form is constructed, before initFirst rewrites it.
	''' </summary>
	Public m_cls상품매출가격 As New cls상품매출가격(ScreenId)
	Public m_사용권한 As New cls사용권한
    Public m_dlg0092 As New ProgressForm
    ''' <summary>
    ''' Set True in add mode, and in edit mode when the displayed purchase price is blank.
    ''' </summary>
    Public m_b매입단가자동대입 As Boolean = False
    Public m_bFirstTime As Boolean = True   ' 입력 필드에 포커스가 처음으로 설정되는 시간인지 확인
#End Region

	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	''' <summary>
	''' Returns False in three cases: the code is Nothing or whitespace (fields are cleared and a
	''' notice is shown), the record lookup fails, or an exception occurs.
	''' </summary>
	Private Function displayData(ByVal str상품코드 As String) As Boolean

		displayData = True
		If (str상품코드 Is Nothing) Or (Trim(str상품코드) = "") Then
			initDialogItems()
			MsgBox("6140-displayData(): 상품코드가 지정되지 않았습니다.", 64)
			displayData = False
			Exit Function
		End If

		Try

			m_상품.상품코드 = str상품코드
			m_상품.창고번호 = m_n창고번호
			' On a failed lookup it returns without a message, and the fields keep their previous
			' contents.
			If m_상품.get레코드(False) = False Then
				displayData = False
				Exit Function
			End If

			' Stored back into the form fields so that later code works from the loaded product's
			' category.
			m_str상품분류코드 = m_상품.상품분류코드
			m_str상품분류명 = m_상품.상품분류명

			Dim strVal As String = ""

			' The sales-price grid is filtered by the current business site code and this product
			' code.
			With m_cls상품매출가격
				.조건_사업장코드 = g_작업환경.사업장코드
				.조건_품번 = m_상품.상품코드
				.loadSpread(spread매출단가)
			End With

			' Uses the same "name=code" text that initForms builds for the combo in add mode.
			strVal = m_상품.상품분류명 & "=" & m_상품.상품분류코드
			cb상품분류.Text = strVal
			ed상품코드.Text = m_상품.상품코드
			ed상품제조사.Text = m_상품.상품제조사
			ed상품모델명.Text = m_상품.상품모델명
			ed상품명.Text = m_상품.상품명
			ed상품규격.Text = m_상품.상품규격
			ed상품단위.Text = m_상품.상품단위
			ed상품설명.Text = m_상품.상품설명
			ed상품검색키워드.Text = m_상품.상품검색키워드
			ed상품매출계정.Text = m_상품.상품매출계정코드
			ed상품카드부가율.Text = cls작업환경.format_internal(m_상품.상품카드부가율, 1)

			If m_상품.상품단종여부 = "Y" Then
				chk상품단종여부.Checked = True
				ed상품단종일자.Text = m_상품.상품단종일자.ToShortDateString
			Else
				chk상품단종여부.Checked = False
				ed상품단종일자.Text = ""
			End If

			ed상품최대주문허용수량.Text = cls작업환경.format_internal_qty(m_상품.상품최대주문허용수량)

			' The base purchase price is shown including tax when the flag is "Y". For example,
			' with 1000 and a 10 percent rate, it shows round_internal(1000 * 110 / 100), which is
			' 1100.
			Dim dVal As Double = m_상품.기초매입가격
			If m_상품.매입가격세액포함여부 = "Y" Then
				dVal = cls작업환경.round_internal(dVal * ((g_작업환경.d부가세율 + 100) / 100))
			End If
			ed기초매입가격.Text = cls작업환경.format_internal_price(dVal)
			ed상품기초재고.Text = cls작업환경.format_internal_qty(m_상품.상품기초재고)
            edAS입고기초재고.Text = cls작업환경.format_internal_qty(m_상품.AS상품기초재고)
            ed데모입고기초재고.Text = cls작업환경.format_internal_qty(m_상품.데모상품기초재고)
            ed수탁입고기초재고.Text = cls작업환경.format_internal_qty(m_상품.수탁상품기초재고)
            ed데모출고기초수량.Text = cls작업환경.format_internal_qty(m_상품.데모상품출고기초수량)
            ed위탁출고기초수량.Text = cls작업환경.format_internal_qty(m_상품.위탁상품출고기초수량)
			' The box starts checked and is cleared only on an exact "N", so any other flag value
			' shows as checked.
			chk매입가격세액포함.Checked = True
			If m_상품.매입가격세액포함여부 = "N" Then
				chk매입가격세액포함.Checked = False
			End If
			ed상품매입가격.Text = cls작업환경.format_internal_price(m_상품.매입가격)
			ed상품도매출가격.Text = cls작업환경.format_internal_price(m_상품.상품도매출가격)
			ed상품소매출가격.Text = cls작업환경.format_internal_price(m_상품.상품소매출가격)
			' Upper-casing makes a lower-case "y" count as discarded.
			If m_상품.상품폐기여부.ToUpper() = "Y" Then
				chk상품폐기여부.Checked = True
			Else
				chk상품폐기여부.Checked = False
			End If

		Catch ex As Exception
			displayData = False
			MsgBox(ex.ToString, 16)
		End Try
	End Function

	''' <summary>
	''' Toggles every product input and the price grid together. The category combo and the buttons
	''' are left out; initForms sets those separately.
	''' </summary>
	Private Sub enableDialogItems(ByVal bVal As Boolean)
		ed상품코드.Enabled = bVal
		ed상품제조사.Enabled = bVal
		ed상품모델명.Enabled = bVal
		ed상품명.Enabled = bVal
		ed상품규격.Enabled = bVal
		ed상품단위.Enabled = bVal
		ed상품설명.Enabled = bVal
		ed상품검색키워드.Enabled = bVal
		ed상품매출계정.Enabled = bVal
		ed상품카드부가율.Enabled = bVal
		chk상품단종여부.Enabled = bVal
		ed상품최대주문허용수량.Enabled = bVal
		ed상품기초재고.Enabled = bVal
        edAS입고기초재고.Enabled = bVal
        ed데모입고기초재고.Enabled = bVal
        ed수탁입고기초재고.Enabled = bVal
        ed데모출고기초수량.Enabled = bVal
        ed위탁출고기초수량.Enabled = bVal
		chk매입가격세액포함.Enabled = bVal
		ed상품매입가격.Enabled = bVal
		ed상품도매출가격.Enabled = bVal
		ed상품소매출가격.Enabled = bVal
		chk상품폐기여부.Enabled = bVal
		spread매출단가.Enabled = bVal
	End Sub

	' 상품분류 레코드 로드. 
	' 입력 인수:
	'	b종료 - 레코드가 하나도 없으면 b종료=True이면 종료 처리.
	Private Function load상품분류(Optional ByVal b종료 As Boolean = False) As Boolean
		load상품분류 = True
		Try
			cb상품분류.Items.Clear()

			load상품분류 = cls상품분류.makeComboItems상품분류(cb상품분류, False)
			If load상품분류 = False Then
				load상품분류 = False
				MsgBox("load상품분류(): 상품분류를 로드하는 중 오류가 발생되어 더이상 작업을 진행할 수 없습니다.", 16)
				Exit Function
			End If

			If cb상품분류.Items.Count <= 0 Then
				enableDialogItems(False)
				load상품분류 = False
				If b종료 Then
					Me.Visible = False
				End If
				MsgBox("등록된 상품분류가 없으면 신규 상품를 추가할 수 없습니다." & vbCrLf & "먼저 상품분류를 추가한 후 작업을 진행하여 주십시오.", 48)
				Exit Function
			End If

			cb상품분류.SelectedIndex = 0

		Catch ex As Exception
			MsgBox(ex.ToString, 16)
			load상품분류 = False
		End Try
	End Function

	''' <summary>
	''' Returns True only after a code is written to ed상품코드. It prefers the stored category code; if
	''' that is blank, it selects the first combo item and takes part 1 of the combo text instead.
	''' </summary>
	Private Function get신규상품코드() As Boolean
		Dim str분류코드 As String
		str분류코드 = Trim(m_str상품분류코드)
		If str분류코드 = "" Then
			cb상품분류.SelectedIndex = 0
			str분류코드 = Trim(cls공통.getSplitValue(cb상품분류.Text, 1))
		End If

		If str분류코드 = "" Then
			MsgBox("상품분류코드 [" & str분류코드 & "]는 잘못된 분류코드입니다.", 48)
			Exit Function
		End If

		ed상품코드.Text = m_상품.신규상품코드구함(str분류코드)
		get신규상품코드 = True
	End Function

	''' <summary>
	''' Raises an exception instead of returning False when the user lacks permission for the job
	''' kind, so the caller must handle it.
	''' </summary>
	Private Sub initFirst()
		ScreenId = cls공통.getScrId(ScreenId) & "-상품정보 " & m_str작업종류
		cls공통.set윈도우제목(Me, ScreenId)
		If m_dlg0092 IsNot Nothing Then
			m_dlg0092.setTime(1)
		End If

		' Must come before the checks below, because they read the Enabled state that this call
		' sets on btnAppend and btnWrite.
		setAuthority()	' Control 에 대한 사용권한 설정
		If m_str작업종류 = DatabaseManager.cls작업종류.추가 And (btnAppend.Enabled = False) Then
			Throw New Exception("상품 추가 권한이 없습니다. 관리자에게 문의하십시오.")
		ElseIf m_str작업종류 = DatabaseManager.cls작업종류.수정 And (btnWrite.Enabled = False) Then
			Throw New Exception("상품 수정 권한이 없습니다. 관리자에게 문의하십시오.")
		End If
		m_bModified = False
		Me.BackColor = g_작업환경.윈도우_배경색상
		initSpread()
	End Sub

	''' <summary>
	''' Returns False when categories, the job kind or the record cannot be loaded. Controls are
	''' first locked, then each job kind unlocks its own set.
	''' </summary>
	Private Function initForms() As Boolean
		initFirst()
		initDialogItems()

		If load상품분류(True) = False Then
			Return False
		End If

		ToolbarsManager.Tools("이전자료").SharedProps.Enabled = True
		ToolbarsManager.Tools("다음자료").SharedProps.Enabled = True

		cb상품분류.Enabled = False
		ed상품코드.ReadOnly = True
		btn상품분류등록.Enabled = False
		btn코드생성.Enabled = False
		spread매출단가.Enabled = False

		Select Case m_str작업종류
			' Add mode starts from the caller's category if one was passed, generates a code, and
			' turns off navigation because no existing row is shown. The code generator's result
			' is not checked.
			Case DatabaseManager.cls작업종류.추가
				btnWrite.Enabled = False
				btn상품분류등록.Enabled = True
				btn코드생성.Enabled = True
				cb상품분류.Enabled = True
				ed상품코드.ReadOnly = False
				If m_str상품분류코드 <> "" Then
					cb상품분류.Text = m_str상품분류명 & "=" & m_str상품분류코드
				Else
					cb상품분류.SelectedIndex = 0
				End If
				Call get신규상품코드()
				ToolbarsManager.Tools("이전자료").SharedProps.Enabled = False
				ToolbarsManager.Tools("다음자료").SharedProps.Enabled = False
				spread매출단가.Enabled = True
                m_b매입단가자동대입 = True
            Case DatabaseManager.cls작업종류.수정
                btnAppend.Enabled = False
				cb상품분류.Enabled = True
				' A failed load aborts setup, and the caller receives False.
				If displayData(m_str상품코드) = False Then
					Return False
				End If
				btn상품분류등록.Enabled = True
				spread매출단가.Enabled = True
				If Trim(ed상품매입가격.Text) = "" Then
					m_b매입단가자동대입 = True
				Else
					m_b매입단가자동대입 = False
				End If
			' View mode keeps the combo, code field and grid locked from the defaults above.
			Case DatabaseManager.cls작업종류.조회
                btnAppend.Enabled = False
				btnWrite.Enabled = False
				If displayData(m_str상품코드) = False Then
					Return False
				End If
			Case Else
                btnAppend.Enabled = False
				btnWrite.Enabled = False
				MsgBox("작업종류가 지정되지 않았습니다.", 64)
				Return False
		End Select

		Return True
	End Function

	''' <summary>
	''' Copies product values into fixed columns 0 to 20 of the given row. Columns 10, 13 to 16 and
	''' 18 fall to Case Else and are left untouched.
	''' </summary>
	Private Sub updateRowSpread상품마스터(ByVal row As Integer, ByVal 상품 As cls상품마스터)
		Try
			If m_strCallerID <> "6100" Then Exit Sub
			' Rejects rows past the end. For example, with RowCount 5, row 5 fails because 5 < 6.
			If m_frm6100.spread상품마스터.ActiveSheet.RowCount < (row + 1) Then
				MsgBox("updateRowSpread상품마스터: 잘못된 행 번호입니다.", 64)
				Exit Sub
			End If

			Dim strVal As String
			Dim b As Boolean
			Dim i As Integer
			For i = 0 To 20
				b = True
				Select Case i
					Case 0
                        strVal = 상품.상품분류명
                    Case 1
                        strVal = 상품.상품코드
                    Case 2
                        strVal = 상품.상품제조사
                    Case 3
                        strVal = 상품.상품모델명
                    Case 4
                        strVal = 상품.상품명
                    Case 7
                        strVal = 상품.상품설명
                    Case 5
                        strVal = 상품.상품규격
                    Case 6
                        strVal = 상품.상품단위
                    ' Column 8 gets "True" or "False" as its formula, and because b stays True it
                    ' is then also written as text.
                    Case 8
                        strVal = "True"
                        If 상품.매입가격세액포함여부 = "N" Then
                            strVal = "False"
                        End If
                        m_frm6100.spread상품마스터.ActiveSheet.Cells(row, i).Formula = strVal

                    Case 9
                        strVal = cls작업환경.format_internal_price(상품.매입가격)
                    Case 11
                        strVal = cls작업환경.format_internal_price(상품.상품도매출가격)
                    Case 12
                        strVal = cls작업환경.format_internal_price(상품.상품소매출가격)
                    Case 17
                        strVal = cls작업환경.format_internal_qty(상품.상품기초재고)
                    Case 19
                        strVal = 상품.상품분류코드
                    Case 20
                        strVal = CStr(상품.ID)
                    Case Else
                        b = False
                        strVal = ""
                End Select

                If b Then
                    m_frm6100.spread상품마스터.ActiveSheet.Cells(row, i).Text = strVal
                End If
            Next
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
	End Sub

	Private Sub updateCurrentRowSpread상품마스터(ByVal cls상품 As cls상품마스터)
		Try
			If m_strCallerID <> "6100" Then Exit Sub
			Dim row As Integer 
			' Targets whichever row is active on the caller's sheet, which is the row navigation
			' last selected.
			row = m_frm6100.spread상품마스터.ActiveSheet.ActiveRowIndex
			updateRowSpread상품마스터(row, cls상품)

		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
	End Sub

	Private Sub appendRowSpread상품마스터(ByVal cls상품 As cls상품마스터)
		Try
			If m_strCallerID <> "6100" Then Exit Sub
			Dim row As Integer
			With m_frm6100.spread상품마스터.ActiveSheet
				' Inserts just below the active row, or at 0 when the sheet is empty. For example,
				' with 3 rows and row 1 active, the new row is row 2 and becomes active.
				If .RowCount > 0 Then
					row = .ActiveRowIndex + 1
				Else
					row = 0
				End If
				.AddRows(row, 1)

				.ActiveRowIndex = row
			End With

			updateRowSpread상품마스터(row, cls상품)
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
	End Sub

	''' <summary>
	''' No caller check here; it stops at row 0 and reloads using the product code in column 1,
	''' which updateRowSpread상품마스터 writes.
	''' </summary>
	Private Sub process이전자료()
		Try
			With m_frm6100
				Dim n As Integer
				n = .spread상품마스터.ActiveSheet.ActiveRowIndex
				If n <= 0 Then Exit Sub
				n = n - 1
				.spread상품마스터.ActiveSheet.ActiveRowIndex = n
				displayData(.spread상품마스터.ActiveSheet.Cells(n, 1).Text)
			End With
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
	End Sub

	Private Sub process다음자료()
		Try
			With m_frm6100
				Dim n As Integer
				n = .spread상품마스터.ActiveSheet.ActiveRowIndex
				' Stops on the last row. For example, with RowCount 10 and row 9 active, nothing
				' happens.
				If n >= (.spread상품마스터.ActiveSheet.RowCount - 1) Then Exit Sub
				n = n + 1
				.spread상품마스터.ActiveSheet.ActiveRowIndex = n
				displayData(.spread상품마스터.ActiveSheet.Cells(n, 1).Text)
			End With
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
	End Sub

	Private Sub process닫기()
		Call Me.Close()
	End Sub

	''' <summary>
	''' When both buttons are enabled, adding wins. initForms disables btnWrite in add mode and
	''' btnAppend in edit mode, so normally only one path is live.
	''' </summary>
	Private Sub processF12()
		Try
			If btnAppend.Enabled Then
				Call do추가()
			ElseIf btnWrite.Enabled Then
				Call do기록()
			End If

		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
	End Sub
End Class
