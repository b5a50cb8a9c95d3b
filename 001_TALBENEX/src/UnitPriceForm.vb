' Builds a price-picking popup for an item on a sales or purchase voucher and sends the chosen
' price back to the voucher that opened it. The caller sets the customer, item, voucher kind and
' tax flag fields, then calls setData. setData fills two grids: one with this customer's recent
' prices plus the item's standard prices, and one with recent prices from other customers. Moving
' to a cell in either grid writes that price into the caller's active voucher row and recalculates
' it. The m_bDoEvents flag blocks those writes while the grids are being filled.
Imports DatabaseManager, TALBENEX.cls전표, TALBENEX.cls공통, TALBENEX.cls작업환경

Public Class UnitPriceForm

	Public Const SCR_ID As String = "2122-매출단가"
	
	Public Enum COL_LIST
		단가
	End Enum
	
	Public m_strCallerID As String = ""
	''' <summary>
	''' Set when initForms throws during Load. The form is then closed, which only hides it.
	''' </summary>
	Public m_b오류발생 As Boolean = False
	
	'헤더정보
	Public m_str거래처코드 As String = "", m_str품번 As String = "", m_str전표종류 As String = "", m_b부가세계산 As Boolean = False
	
	'품목의 매출가를 구하기 위해 사용
	Public m_d단가 As Double = 0.0
	
	Public m_품목 As New cls상품마스터(SCR_ID)
	Public m_품목매출가격 As New cls상품매출가격(SCR_ID)
	Public m_매입매출장 As New cls매입매출장(SCR_ID)
	
	''' <summary>
	''' Selects which caller form receives the picked price. Only 2120 is handled by the LeaveCell
	''' handlers, so any other value makes leaving a cell do nothing.
	''' </summary>
	Public m_frmKind As Integer = 2120
	Public m_frm2120 As PurchaseSalesVoucherForm2
	Public m_frm2210 As AfterSalesVoucherForm
	Public m_frm1102 As PurchaseSalesVoucherForm
	
	''' <summary>
	''' While False, both LeaveCell handlers return at once, so filling or resetting a grid cannot
	''' push prices into the caller.
	''' </summary>
	Private m_bDoEvents As Boolean = False
	
	''' <summary>
	''' Both grids share one numeric cell type on their single price column.
	''' </summary>
	Private Sub initSpread()
		Dim sheet As FarPoint.Win.Spread.SheetView
		Dim txt As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
		Dim num As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
		
		setNumCellValue_price(num, 0)
		
		sheet = Me.spread단가.ActiveSheet
		sheet.Columns(COL_LIST.단가).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
		sheet.Columns(COL_LIST.단가).CellType = num
		sheet = Nothing
		spread키재정의(Me.spread단가, False)
		
		sheet = Me.spread타업체단가.ActiveSheet
		sheet.Columns(COL_LIST.단가).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
		sheet.Columns(COL_LIST.단가).CellType = num
		sheet = Nothing
		spread키재정의(Me.spread타업체단가, False)
	End Sub
	
	Public Sub initForms()
		' Saves the event gate and restores it afterwards, so calling this while events are
		' enabled leaves them enabled.
		Dim bDoEvents As Boolean = m_bDoEvents
		m_bDoEvents = False
		
		initSpread()
		
		m_품목.상품코드 = m_str품번
		
		Me.Text = get전표종류명(Me.m_str전표종류) & "단가 선택"
		set윈도우제목((Me), Me.Text)
		
		m_bDoEvents = bDoEvents
	End Sub
	
	'최근임의 거래단가(
	Private Sub get최근단가(ByRef d최근단가 As Double)
		Dim b부가세포함단가 As Boolean = False
		Dim d임의거래단가 As Double = 0.0
		
		' Converts the looked-up recent price between tax-included and tax-excluded only when the
		' environment works in tax-included prices and the stored price disagrees with m_b부가세계산.
		' With a rate of 10, 1000 becomes round(1000*110/100)=1100, and 1100 becomes
		' round(1100/1.1)=1000.
		If m_매입매출장.get최근거래단가(SCR_ID, m_str거래처코드, m_str품번, m_str전표종류, d최근단가, b부가세포함단가) Then
			If d최근단가 <> 0 Then
				d임의거래단가 = d최근단가
				If g_작업환경.b부가세포함단가 Then
					If m_b부가세계산 And Not b부가세포함단가 Then
						'원단가에 부가세 더함
						If g_작업환경.d부가세율 <> 0.0 Then d임의거래단가 = round_internal(d임의거래단가 * (g_작업환경.d부가세율 + 100) / 100)
					ElseIf Not m_b부가세계산 And b부가세포함단가 Then
						'부가세포함단가에서 부가세 뺌
						If g_작업환경.d부가세율 <> 0.0 Then d임의거래단가 = round_internal(d임의거래단가 / ((100 + g_작업환경.d부가세율) / 100))
					End If
				End If
			End If
		End If
		
		d최근단가 = d임의거래단가
	End Sub
	
	''' <summary>
	''' Array overload. b지정거래처 True asks for this customer's recent prices, and False asks for other
	''' customers' recent prices. Tax handling is passed to the lookup as m_b부가세계산.
	''' </summary>
	Private Sub get최근단가(ByRef d최근단가() As Double, Optional ByVal b지정거래처 As Boolean = True)
		Dim b부가세포함단가 As Boolean = False
		Dim d임의거래단가 As Double = 0.0
		
		' If the lookup fails, get최근거래단가 has already emptied the array, so no recent rows
		' are shown and the other prices are still listed.
		If Not m_매입매출장.get최근거래단가(SCR_ID, b지정거래처, m_str거래처코드, m_str품번, m_str전표종류, m_b부가세계산, d최근단가) Then
		End If
	End Sub
	
	''' <summary>
	''' Rebuilds the main grid from scratch in this order: recent prices, optional grade price,
	''' wholesale, retail, then the item's extra sales prices. Any exception ends the fill, and the
	''' rows already added stay.
	''' </summary>
	Private Sub set최근단가()
		Dim r, ri As Integer
		Dim c As Integer = 0
		Dim d최근단가() As Double
		
		Try
			With Me.spread단가.ActiveSheet
				.RowCount = 0
				Me.sb1.Text = ""
				If m_str품번 = "" Then Exit Sub
				
				m_품목.상품코드 = m_str품번
				If Not m_품목.read레코드(True) Then Exit Sub
				
				Me.sb1.Text = m_품목.상품명
				
				c = 0
				
				get최근단가(d최근단가, True)
				
				r = 0
				
				'초기 최근거래단가
				For ri = 0 To UBound(d최근단가)
					' The first zero ends the recent rows, so later nonzero entries would not be
					' shown.
					If d최근단가(ri) = 0.0 Then Exit For
					
					.AddRows(r, 1)
					.Rows(r).Label = "최근" & CStr(ri + 1)
					.SetValue(r, c, d최근단가(ri))
					.Rows(r).Locked = True
					r = r + 1
				Next ri
				
				'거래처와 연결된 가격
				If g_작업환경.패치_거래처여신한도_가격등급코드 Then
					' If no grade price is found, the method returns here. The wholesale, retail
					' and extra rows, the row preselection and the resize are then all skipped.
					If Not m_품목.get등급가격(m_str품번, m_str거래처코드) Then Exit Sub
					.AddRows(r, 1)
					.Rows(r).Label = "등급가격"
					.SetValue(r, c, m_품목.등급매출가격)
					r = r + 1
				End If
				
				'기본단가
				.AddRows(r, 1)
				.Rows(r).Label = "도매"
				.SetValue(r, c, m_품목.상품도매출가격)
				r = r + 1
				
				.AddRows(r, 1)
				.Rows(r).Label = "소매"
				.SetValue(r, c, m_품목.상품소매출가격)
				r = r + 1
				
				Dim list As New ArrayList
				With m_품목매출가격
					.조건_사업장코드 = g_작업환경.사업장코드
					.조건_품번 = m_품목.상품코드
				End With
				
				' The extra prices are filtered by the current business site and item, and each
				' one gets a numbered row label.
				m_품목매출가격.load매출가격(list)
				
				For ri = 0 To list.Count - 1
					.AddRows(r, 1)
					.Rows(r).Label = CStr(ri + 1)
					.SetValue(r, c, list.Item(ri))
					r = r + 1
				Next ri
				
				.ActiveRowIndex = 0
				' Preselects the first row whose price equals m_d단가, otherwise row 0. This lets
				' the caller's current price show as selected.
				For r = 0 To .RowCount - 1
					If CDbl(checknull(.GetValue(r, 0), "D")) = m_d단가 Then
						.ActiveRowIndex = r
						Exit For
					End If
				Next r
				
				' Fits the window to the rows. For example, 5 rows give 56+6*20+32=208.
				Me.Height = 56 + ((.RowCount + 1) * 20) + 32
			End With
		Catch ex As Exception
		End Try
	End Sub
	
	''' <summary>
	''' Fills the second grid with other customers' recent prices only. It does not resize the
	''' window. It also rewrites the status text with the same item name.
	''' </summary>
	Private Sub set타업체단가()
		Dim r As Integer
		Dim c As Integer = 0
		Dim d최근단가() As Double
		
		Try
			With Me.spread타업체단가.ActiveSheet
				.RowCount = 0
				Me.sb1.Text = ""
				If m_str품번 = "" Then Exit Sub
				
				m_품목.상품코드 = m_str품번
				If Not m_품목.read레코드(True) Then Exit Sub
				
				Me.sb1.Text = m_품목.상품명
				
				c = 0
				
				get최근단가(d최근단가, False)
				
				r = 0
				
				'초기 최근거래단가
				For ri As Int32 = 0 To UBound(d최근단가)
					If d최근단가(ri) = 0.0 Then Exit For
					
					.AddRows(r, 1)
					.Rows(r).Label = "최근" & CStr(ri + 1)
					.SetValue(r, c, d최근단가(ri))
					.Rows(r).Locked = True
					r = r + 1
				Next ri
			End With
		Catch ex As Exception
		End Try
	End Sub
	
	''' <summary>
	''' Events stay off across both fills, so the rows that the grids select while being filled are
	''' not sent to the caller.
	''' </summary>
	Private Sub process검색()
		m_bDoEvents = False
		set최근단가()
		set타업체단가()
		m_bDoEvents = True
	End Sub
	
	Public Sub setData()
		process검색()
	End Sub
	
	Public Sub New(Optional ByVal strCallerID As String = "")
		MyBase.New()
		
		'This call is required by the Windows Form Designer.
		m_bDoEvents = False
		InitializeComponent()
		m_strCallerID = strCallerID
		'Add any initialization after the InitializeComponent() call
		m_bDoEvents = False
	End Sub
	
	''' <summary>
	''' Cancelling the close keeps the instance alive, so the caller can reuse it and refresh it
	''' through setData.
	''' </summary>
	Private Sub frm2122_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		e.Cancel = True
		Me.Visible = False
	End Sub
	
	Private Sub frm2122_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		m_bDoEvents = False
		
		Try
			initForms()
		Catch ex As Exception
			m_b오류발생 = True
			Me.Close()
			Exit Sub
		End Try
		
		m_bDoEvents = True
	End Sub
	
	''' <summary>
	''' Uses the price in the newly entered row, with null read as 0.
	''' </summary>
	Private Sub spread단가_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread단가.LeaveCell
		If Not m_bDoEvents Then Exit Sub
		If m_frmKind = 2120 And m_frm2120 Is Nothing Then Exit Sub
		
		Dim d As Double = 0.0
		
		With Me.spread단가.ActiveSheet
			d = CDbl(checknull(.GetValue(e.NewRow, COL_LIST.단가), "D"))
		End With
		
		Dim r As Integer = 0
		Dim c As Integer = 0
		
		With Me
			Select Case m_frmKind
				Case 2120
					With m_frm2120
						.Focus()
						' Column 11 of the caller's voucher grid receives the price. It is written
						' only when the caller is not in 조회 mode. The amount for that row and the
						' grid totals are then recomputed, and focus goes back to the caller's
						' grid.
						c = 11
						With .spread매입매출장
							If m_frm2120.m_str작업종류 <> cls작업종류.조회 Then
								With .ActiveSheet
									r = .ActiveRowIndex
									.SetValue(r, c, d)
									m_frm2120.calc금액(r)
									m_frm2120.calcSpread()
								End With
							End If
							.Focus()
						End With
					End With
			End Select
		End With
	End Sub
	
	Private Sub spread단가_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles spread단가.Click
		
	End Sub
	
	''' <summary>
	''' Works the same way as spread단가_LeaveCell, but for prices picked from the other-customer
	''' grid.
	''' </summary>
	Private Sub spread타업체단가_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread타업체단가.LeaveCell
		If Not m_bDoEvents Then Exit Sub
		If m_frmKind = 2120 And m_frm2120 Is Nothing Then Exit Sub
		
		Dim d As Double = 0.0
		
		With Me.spread타업체단가.ActiveSheet
			d = CDbl(checknull(.GetValue(e.NewRow, COL_LIST.단가), "D"))
		End With
		
		Dim r As Integer = 0
		Dim c As Integer = 0
		
		With Me
			Select Case m_frmKind
				Case 2120
					With m_frm2120
						.Focus()
						c = 11
						With .spread매입매출장
							If m_frm2120.m_str작업종류 <> cls작업종류.조회 Then
								With .ActiveSheet
									r = .ActiveRowIndex
									.SetValue(r, c, d)
									m_frm2120.calc금액(r)
									m_frm2120.calcSpread()
								End With
							End If
							.Focus()
						End With
					End With
			End Select
		End With
	End Sub
End Class
