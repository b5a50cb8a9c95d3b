' Shows and edits the card lines of one voucher in a spreadsheet grid, then writes them as
' temporary card records inside a single database transaction. The caller sets the public m_
' fields (voucher date, number, kind, card trade kind, amount, 작업종류) and then shows the form. The
' Load event runs initForms, which checks those fields, prepares m_카드내역, builds the grid and loads
' the saved rows. Editing events fill in card details and fees and move the cursor. process기록
' copies each row into m_카드내역, saves it and adds up the totals and first-row card fields for the
' caller. The m_bDoEvents flag blocks the event handlers while the code itself is changing cells
' or writing.
Option Explicit On 

Imports System
Imports System.ComponentModel
Imports System.Resources
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType


''' <summary>
''' A modal editor whose results come back through public fields, not through a return value.
''' </summary>
Public Class CardAmountForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed to cls공통.set윈도우제목 for the window title and to get신용카드리스트 when the card combo list is
    ''' built.
    ''' </summary>
    Public Const SCR_ID As String = "2112-신용카드 거래내역"

    '-- CardAmountForm 에서 사용하는 column constants
    Public Const COL_카드번호 As Integer = 0      '-- dialog용
    Public Const COL_카드명 As Integer = 1       '-- non-db
    Public Const COL_거래은행명 As Integer = 2      '-- non-db
    Public Const COL_카드수수료율 As Integer = 3     '-- non-db
    Public Const COL_적요 As Integer = 4     '-- 수입자료로서 detail list 기본값
    Public Const COL_거래금액 As Integer = 5      '-- 반제를 위해서 main list에 계산식으로 표시
    Public Const COL_입출금액 As Integer = 6          '-- dialog용
    Public Const COL_카드수수료 As Integer = 7     '-- dialog용
    Public Const COL_입출금여부 As Integer = 8     '-- dialog용
    Public Const COL_관련일자 As Integer = 9      '-- instance변수로 보관
    Public Const COL_관련전표번호 As Integer = 10     '-- instance변수로 보관
    Public Const COL_관련전표종류 As Integer = 11     '-- non-db, instance변수로 보관
    Public Const COL_ID As Integer = 12     '-- instance변수로 보관
    Public Const COL_COUNT As Integer = 13

    '-- spread의 각 필드명을 순서대로 정의
    Public strFieldArray() As String = {"카드번호", "카드명", "거래은행명", "카드수수료율", "적요", "거래금액", "입출금액", "카드수수료", "입출금여부", "관련일자", "관련전표번호", "관련전표종류", "ID"}

    '-- 작업종류 ( caller가 설정 )
    Public m_str작업종류 As String = ""
    '-- 기준이 되는 data ( caller가 설정 )
    Public m_거래일자 As Date
    ''' <summary>
    ''' Together with m_거래일자, this is the key used both to load and to delete the temporary card
    ''' records.
    ''' </summary>
    Public m_전표번호 As Integer
    Public m_전표종류 As String
    Public m_전표종류명 As String
    Public m_전표보조종류 As String
    Public m_거래처코드 As String
    Public m_거래처명 As String
    Public m_카드거래종류 As String
    Public m_적요 As String
    ''' <summary>
    ''' The amount put into a new row by process추가 and written over row 0 by updateRowValue when the
    ''' form opens in 추가 or 수정 mode.
    ''' </summary>
    Public m_d카드금액 As Double               '-- caller가 지정함 
    '-- return 정보
    Public m_bFinished As Boolean = True '-- 종료가 확실하면 true, 보다 확실하게 하기위해서 default true로
    ''' <summary>
    ''' Set by adding, deleting, editing or recording rows. process수정자료검사 asks before closing only
    ''' while this is True.
    ''' </summary>
    Public m_bModified As Boolean = False          '-- detail data에 변경이 있을때 설정됨
    ''' <summary>
    ''' Filled by process기록 as the sum of the row amounts. It uses 거래금액 when m_카드거래종류 is 거래 and 입출금액
    ''' otherwise.
    ''' </summary>
    Public m_d합계금액 As Double
    ''' <summary>
    ''' This field and the four after it are copied from row 0 only, during process기록. With no rows
    ''' they keep whatever they held before.
    ''' </summary>
    Public m_str첫번째카드구분 As String
    Public m_str첫번째카드번호 As String
    Public m_str첫번째카드명 As String
    Public m_str첫번째카드은행명 As String
    Public m_d카드수수료율 As Double
    ''' <summary>
    ''' The fee total: each row's amount times its own 카드수수료율 / 100, summed over all rows.
    ''' </summary>
    Public m_d카드수수료 As Double
    '-- 
    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' Becomes True only after a commit succeeds. process수정자료검사 checks it so that the Close called
    ''' after a write does not ask to save again.
    ''' </summary>
    Private m_b기록완료 As Boolean = False
    '-- 영향을 미치는 table에 대한 Business Object
    Private m_cls신용카드 As New cls신용카드("")
    ''' <summary>
    ''' One shared object that getValuespread카드내역 refills for each row in turn. Its key and kind
    ''' fields are set once by initClass카드내역.
    ''' </summary>
    Private m_카드내역 As New cls카드내역("")


    '-- spread 초기화
    '
    Private Sub initSpread카드내역()
        ' First sets every column, 0 through COL_ID (13 in all, matching COL_COUNT and
        ' strFieldArray), to a text cell. It then replaces that with number cells for the amount
        ' columns, a 4-decimal number cell for the fee rate, a combo for the card number and a
        ' hidden 0-decimal number cell for ID.
        Dim i As Integer
        Dim ct As New TextCellType

        For i = 0 To COL_ID
            spread카드내역.ActiveSheet.Columns(i).CellType = ct
            spread카드내역.ActiveSheet.Columns(i).AllowAutoSort = True
            spread카드내역.ActiveSheet.Columns(i).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None
            spread카드내역.ActiveSheet.Columns(i).VerticalAlignment = CellVerticalAlignment.Center
        Next

        Dim nct As New NumberCellType
        cls공통.setNumCellValue(nct, TriState.False)

        Dim nc As New NumberCellType
        nc.DecimalPlaces = 0

        spread카드내역.ActiveSheet.RowHeader.DefaultStyle.CellType = ct

        spread카드내역.ActiveSheet.Columns(COL_거래금액).CellType = nct
        spread카드내역.ActiveSheet.Columns(COL_입출금액).CellType = nct
        spread카드내역.ActiveSheet.Columns(COL_카드수수료).CellType = nct

        Dim nc2 As New NumberCellType
        nc2.DecimalPlaces = 4
        nc2.DecimalSeparator = "."
        spread카드내역.ActiveSheet.Columns(COL_카드수수료율).CellType = nc2

        ' 카드번호
        Dim cboxtype As New FarPoint.Win.Spread.CellType.ComboBoxCellType
        spread카드내역.ActiveSheet.Columns(COL_카드번호).CellType = cboxtype
        Dim strCardNameList() As String
        ' strCardNameList is passed in unset. Whatever get신용카드리스트 leaves in it becomes the combo's
        ' item list, so the card column offers only those entries.
        cls신용카드.get신용카드리스트(SCR_ID, strCardNameList)
        cboxtype.Items = strCardNameList

        spread카드내역.ActiveSheet.Columns(COL_ID).CellType = nc
        spread카드내역.ActiveSheet.Columns(COL_ID).Visible = False

        cls공통.spread키재정의(spread카드내역, True)
    End Sub

    '-- Business Object 초기화
    '
    Private Sub initClass카드내역()
        ' Copies the caller's voucher key and kinds into the shared business object once, before
        ' any row is read. 입출금여부 starts as "N" here, and getValuespread카드내역 sets it again for each
        ' row.
        Try
            m_카드내역.거래일자 = m_거래일자
            m_카드내역.전표번호 = m_전표번호

            m_카드내역.전표종류 = m_전표종류
            m_카드내역.전표종류명 = m_전표종류명
            m_카드내역.카드거래종류 = m_카드거래종류
            m_카드내역.입출금여부 = "N"
            m_카드내역.폐기여부 = "N"

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    '-- dialog item의 초기화
    '
    Private Sub initDialogItems()
        ' Fills the read-only header from the caller's fields. ed카드거래종류 is set only for the four
        ' pairs listed below; any other pair of card trade kind and voucher kind leaves it as it
        ' was.
        Try
            dt거래일자.Value = m_거래일자
            ed전표번호.Text = m_전표번호
            ed전표종류.Text = m_전표종류명 + "=" + m_전표종류
            Select Case m_카드거래종류
                Case cls카드거래종류.거래
                    Select Case m_전표종류
                        Case cls전표종류.입금, cls전표종류.매출
                            ed카드거래종류.Text = "카드매출"
                        Case cls전표종류.출금, cls전표종류.매입
                            ed카드거래종류.Text = "카드구매"
                    End Select

                Case cls카드거래종류.입출금
                    Select Case m_전표종류
                        Case cls전표종류.입금
                            ed카드거래종류.Text = "대금입금"
                        Case cls전표종류.출금
                            ed카드거래종류.Text = "대금결제"
                    End Select
            End Select

            ' 카드내역은 dt거래일자사용안함
            dt거래일자.Enabled = False
            ed전표번호.ReadOnly = True
            ed전표종류.ReadOnly = True

            ' The grid is emptied here so that displaySpread카드내역 starts from zero rows.
            spread카드내역.ActiveSheet.RowCount = 0

            Select Case m_str작업종류
                ' In 조회 mode the add, delete and write buttons are disabled, and RowMode lets
                ' whole rows be selected but not edited.
                Case DatabaseManager.cls작업종류.조회
                    btn추가.Enabled = False
                    btn삭제.Enabled = False
                    btnWrite.Enabled = False
                    spread카드내역.ActiveSheet.OperationMode = OperationMode.RowMode

                Case Else
                    btn추가.Enabled = True
                    btn삭제.Enabled = True
                    btnWrite.Enabled = True
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    '-- spread에 데이터를 display한다
    '
    Private Function displaySpread카드내역() As Boolean
        ' Loads the temporary records for m_거래일자 and m_전표번호 into the grid in strFieldArray order.
        ' It returns False if the load or an exception fails. When rows exist, row 0 is made
        ' active and read into m_카드내역.
        Try
            displaySpread카드내역 = True

            If Not m_카드내역.loadSpread카드내역임시(spread카드내역, strFieldArray, COL_COUNT, m_거래일자, m_전표번호, False) Then
                displaySpread카드내역 = False
            End If
            If displaySpread카드내역 Then
                If spread카드내역.ActiveSheet.RowCount > 0 Then
                    spread카드내역.ActiveSheet.ActiveRowIndex = 0
                    Call getValuespread카드내역(0)
                End If
            End If
        Catch ex As Exception
            displaySpread카드내역 = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Function

    '-- spread에서 지정된 row의 정보를 Class로 전달한다
    '
    Private Function getValuespread카드내역(ByVal row As Integer) As Boolean
        ' Copies one grid row into m_카드내역 and returns True. It returns False for a card cell whose
        ' 카드구분 or 카드번호 part is empty, or on any exception, because the function's default value is
        ' then returned. process기록 treats False as a reason to roll back the whole write.
        Try
            Dim str카드번호 As String
            ' The card cell holds fields joined by "=" (see the EditChange handler). The cls카드번호
            ' helpers pull each part out of that one string.
            str카드번호 = Trim(cls공통.checknull(spread카드내역.ActiveSheet.Cells(row, COL_카드번호).Text, "S"))
            m_카드내역.카드구분 = cls카드번호.get카드구분(str카드번호)
            m_카드내역.카드번호 = cls카드번호.get카드번호(str카드번호)
            m_카드내역.카드명 = cls카드번호.get카드명(str카드번호)
            m_카드내역.거래은행명 = cls카드번호.get거래은행명(str카드번호)

            With m_카드내역
                If .카드구분 = "" Or .카드번호 = "" Then
                    MsgBox("잘못된 카드번호입니다." + _
                    "카드구분[" + .카드구분 + "], 카드번호[" + .카드번호 + "]", MsgBoxStyle.ApplicationModal + MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                    getValuespread카드내역 = False
                    Exit Function
                End If
            End With

            m_카드내역.카드거래종류 = m_카드거래종류
            '-- 거래처 코드는 변경이 가능하므로
            m_카드내역.거래처코드 = m_거래처코드
            m_카드내역.적요 = spread카드내역.ActiveSheet.Cells(row, COL_적요).Text
            '-- 이하는 수정가능 칼럼
            m_카드내역.거래금액 = cls공통.checknull(spread카드내역.ActiveSheet.Cells(row, COL_거래금액).Text, "D")
            m_카드내역.입출금액 = cls공통.checknull(spread카드내역.ActiveSheet.Cells(row, COL_입출금액).Text, "D")
            m_카드내역.카드수수료율 = cls공통.checknull(spread카드내역.ActiveSheet.Cells(row, COL_카드수수료율).Text, "D")
            m_카드내역.카드수수료 = cls공통.checknull(spread카드내역.ActiveSheet.Cells(row, COL_카드수수료).Text, "D")
            '-- 관련전표정보 : 중복해서 사용할수 있으므로 특별히 취급
            m_카드내역.관련전표번호 = cls공통.checknull(spread카드내역.ActiveSheet.Cells(row, COL_관련전표번호).Text, "N")
            ' 관련일자 and 관련전표종류 are read only when the row has a related voucher number other than
            ' 0. A blank date cell leaves 관련일자 at its default.
            m_카드내역.관련일자 = Nothing
            m_카드내역.관련전표종류 = Nothing
            If m_카드내역.관련전표번호 <> 0 Then
                Dim str관련일자 As String
                '
                str관련일자 = Trim(spread카드내역.ActiveSheet.Cells(row, COL_관련일자).Text)
                If str관련일자 <> "" Then
                    m_카드내역.관련일자 = Date.Parse(str관련일자)
                End If
                '
                m_카드내역.관련전표종류 = Trim(spread카드내역.ActiveSheet.Cells(row, COL_관련전표종류).Text)
            End If

            ' Each saved row is stamped "N" for 거래 and "Y" for every other card trade kind,
            ' whatever its own 입출금여부 cell says.
            If m_카드거래종류 = cls카드거래종류.거래 Then
                m_카드내역.입출금여부 = "N"
            Else
                m_카드내역.입출금여부 = "Y"
            End If

            getValuespread카드내역 = True
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            Exit Function
        End Try
    End Function

    '-- 기준 data로 return될 수 있는 값이 있는지 검사
    '
    Public Function valid기준데이터() As Boolean
        ' Returns True only when the date, voucher number and voucher kind all pass their checks.
        ' If any check fails, the function exits early and returns its default, False.
        Try
            If Not DatabaseManager.valid거래일자(m_거래일자) Then
                Exit Function
            End If
            '
            If Not cls전표.valid전표번호(m_전표번호) Then
                Exit Function
            End If
            '
            If Not cls전표.valid전표종류(m_전표종류) Then
                Exit Function
            End If
            valid기준데이터 = True
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Function

    ' 전체를 refresh하기 위한 function
    '
    Public Function initForms() As Boolean
        ' Does a full setup in this order: validate, prepare the business object, build the grid,
        ' set the header, load rows. In 추가 or 수정 mode it then makes sure row 0 carries the
        ' caller's amount. It does this by adding a row when none were loaded, or by writing
        ' m_d카드금액 over row 0's amount. This step runs even when the load returned False.
        initForms = True
        Try
            Call cls공통.set윈도우제목(Me, SCR_ID)

            '-- 기준 data 검사
            If Not valid기준데이터() Then
                Return False
            End If

            '-- initialize business object
            Call initClass카드내역()

            '-- initialize spread
            Call initSpread카드내역()

            '-- initialize dialog items
            Call initDialogItems()

            '-- display spread data
            initForms = displaySpread카드내역()

            Select Case m_str작업종류
                Case DatabaseManager.cls작업종류.추가, DatabaseManager.cls작업종류.수정
                    If spread카드내역.ActiveSheet.RowCount <= 0 Then
                        Call process추가()
                    Else
                        Call updateRowValue(0, m_d카드금액)
                    End If
            End Select
        Catch ex As Exception
            initForms = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Function

    '-- row삭제 : display상의 삭제
    '
    Private Sub deleteRowspread카드내역()
        ' Removes the active row from the grid only. Unlike process삭제, it does not set
        ' m_bModified.
        Try
            '
            If spread카드내역.ActiveSheet.RowCount <= 0 Then
                Exit Sub
            End If
            '
            Dim selRowIndex As Integer
            selRowIndex = spread카드내역.ActiveSheet.ActiveRowIndex

            Call spread카드내역.ActiveSheet.Rows.Remove(selRowIndex, 1)
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    '-- 기록
    Private Sub process기록()
        ' Writes the grid as a full replacement. Inside one transaction it deletes every temporary
        ' record for the voucher key and then adds one record per row, in row order. Example: rows
        ' of 100000 at rate 2.0 and 50000 at rate 3.0 give m_d합계금액 = 150000 and m_d카드수수료 = 2000 +
        ' 1500 = 3500. m_d카드수수료율 takes row 0's 2.0. An empty grid commits with both totals at 0.
        Dim bGoodDidFlag As Boolean
        Dim d카드금액 As Double

        Dim row As Integer
        Try
            ' Event handlers are turned off so that nothing can react while rows are read and
            ' written.
            m_bDoEvents = False 'No Event!!
            m_b기록완료 = False
            '-- begin transaction
            Call DatabaseManager.beginTrans()
            ' Marks the transaction as open, so that a later failure knows it has to roll back.
            bGoodDidFlag = True

            If Not m_카드내역.delete카드내역임시레코드(m_거래일자, m_전표번호) Then
                GoTo ErrorExit
            End If
            m_d합계금액 = 0                       '-- 합계금액
            m_d카드수수료 = 0                     '-- 수수료
            For row = 0 To spread카드내역.ActiveSheet.RowCount - 1
                If getValuespread카드내역(row) Then
                    If Not m_카드내역.write카드내역임시레코드(m_카드내역, DatabaseManager.cls기록종류.추가) Then
                        GoTo ErrorExit
                    End If
                    If m_카드거래종류 = cls카드거래종류.거래 Then
                        d카드금액 = m_카드내역.거래금액
                    Else
                        d카드금액 = m_카드내역.입출금액
                    End If
                    m_d합계금액 += d카드금액
                    m_d카드수수료 += d카드금액 * m_카드내역.카드수수료율 / 100
                    If row = 0 Then     '-- 첫번째 행의 정보 전달
                        m_str첫번째카드구분 = m_카드내역.카드구분
                        m_str첫번째카드번호 = m_카드내역.카드번호
                        m_str첫번째카드명 = m_카드내역.카드명
                        m_str첫번째카드은행명 = m_카드내역.거래은행명
                        m_d카드수수료율 = m_카드내역.카드수수료율
                    End If
                Else
                    GoTo ErrorExit
                End If
            Next

            '-- commit    
            If Not DatabaseManager.commitTrans() Then
                GoTo ErrorExit
            End If
            ' These flags are set before Me.Close so that the Closing handler sees the write as
            ' done and closes without asking.
            m_bModified = True
            m_bDoEvents = True 'Event정상화
            m_b기록완료 = True
            Me.Close()
            Exit Sub
        Catch ex As Exception
            If bGoodDidFlag Then Call DatabaseManager.rollbackTrans()
            bGoodDidFlag = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
' Reached by GoTo when the delete, a row read or write or the commit fails, and after the Catch
' block. The Catch already rolls back and clears bGoodDidFlag, so this label does not roll back a
' second time. Every failure path turns m_bDoEvents back on.
ErrorExit:
        If bGoodDidFlag Then Call DatabaseManager.rollbackTrans()
        m_bDoEvents = True
    End Sub

    '-- spread row추가
    '
    Private Sub process추가()
        ' Appends one row at the end. The caller's full m_d카드금액 goes in 거래금액 (for 거래) or 입출금액 (for
        ' any other kind), and 입출금여부 is set to match.
        Try
            Dim row As Integer
            '
            row = spread카드내역.ActiveSheet.RowCount
            Call spread카드내역.ActiveSheet.Rows.Add(row, 1)
            '
            Select Case m_카드거래종류
                Case cls카드거래종류.거래
                    spread카드내역.ActiveSheet.Cells(row, COL_거래금액).Text = cls작업환경.format_internal(m_d카드금액)
                    spread카드내역.ActiveSheet.Cells(row, COL_입출금여부).Text = "N"

                Case Else
                    spread카드내역.ActiveSheet.Cells(row, COL_입출금액).Text = cls작업환경.format_internal(m_d카드금액)
                    spread카드내역.ActiveSheet.Cells(row, COL_입출금여부).Text = "Y"
            End Select

            m_bModified = True
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    '-- row 수정
    '
    Private Sub updateRowValue(ByVal row As Integer, ByVal d카드금액 As Double)
        ' Writes d카드금액 over the amount column that belongs to the current card trade kind, and
        ' marks the data as modified.
        Try
            Select Case m_카드거래종류
                Case cls카드거래종류.거래
                    spread카드내역.ActiveSheet.Cells(row, COL_거래금액).Text = cls작업환경.format_internal(d카드금액)
                Case Else
                    spread카드내역.ActiveSheet.Cells(row, COL_입출금액).Text = cls작업환경.format_internal(d카드금액)
            End Select

            m_bModified = True
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    '-- spread row삭제
    '
    Private Sub process삭제()
        ' Removes the active row from the grid and marks the data as modified. Records in the
        ' database change only at the next process기록.
        Try
            '
            If spread카드내역.ActiveSheet.RowCount <= 0 Then
                Exit Sub
            End If
            '
            Dim selRowIndex As Integer
            selRowIndex = spread카드내역.ActiveSheet.ActiveRowIndex
            Call spread카드내역.ActiveSheet.Rows.Remove(selRowIndex, 1)

            m_bModified = True
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    '-- 수정자료검사
    '
    Private Function process수정자료검사() As Boolean
        ' Returns True when the form may close. It asks Yes/No/Cancel only if a row has a card
        ' number, something was modified and no write has completed. Yes writes and allows the
        ' close only if the write committed. No drops the changes. Cancel, or a failed write,
        ' keeps the form open.
        Try
            Dim i As Integer
            Dim b내용있음 As Boolean = False

            For i = 0 To spread카드내역.ActiveSheet.RowCount - 1
                If Trim(spread카드내역.ActiveSheet.Cells(i, COL_카드번호).Text) <> "" Then
                    b내용있음 = True
                    Exit For
                End If
            Next

            If b내용있음 And m_bModified And Not m_b기록완료 Then
                Select Case MsgBox("수정된 내용이 있습니다. 기록하겠습니까?", _
                    MsgBoxStyle.ApplicationModal Or MsgBoxStyle.YesNoCancel)
                    Case MsgBoxResult.Yes
                        Call process기록()
                        If Not m_b기록완료 Then Return False
                        m_bModified = False
                        Return True

                    Case MsgBoxResult.No
                        m_bModified = False
                        Return True

                    Case MsgBoxResult.Cancel
                        Return False
                End Select
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        Return True
    End Function

    '-- 닫기
    Private Sub process닫기()
        ' Closing always goes through the Closing handler, so any unsaved changes are checked
        ' there.
        Me.Close()
    End Sub

    '---------------------------------------------------------------------------------------
    '    Windows 기본구조  
    '---------------------------------------------------------------------------------------  
    Public Sub New()

        ' The designer's InitializeComponent must run before Load, because initForms uses the grid
        ' and the dialog controls.
        MyBase.New()

        '이 호출은 Windows Form 디자이너에 필요합니다.
        '
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Cancels the close whenever process수정자료검사 returns False.
    ''' </summary>
    Private Sub CardAmountForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            e.Cancel = Not process수정자료검사()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    '-- control 위에서 mouse가 움직임
    '
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' Any mouse movement over the form resets the shared screen saver start time to now.
        Common.g_작업환경.화면보호기_시작시간 = Date.Now
    End Sub

    ''' <summary>
    ''' Also resets the screen saver start time. When the grid has no rows, focus goes to ed전표번호,
    ''' whose KeyDown handler accepts F3 to add a row.
    ''' </summary>
    Private Sub CardAmountForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Common.g_작업환경.화면보호기_시작시간 = Date.Now
        If spread카드내역.ActiveSheet.RowCount <= 0 Then
            ed전표번호.Focus()
        End If
    End Sub

    Private m_bFirstTime As Boolean = True

    ''' <summary>
    ''' Events stay off while initForms fills the grid. They are turned on only after it succeeds. A
    ''' failed setup closes the form right away.
    ''' </summary>
    Private Sub CardAmountForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            m_bDoEvents = False
            '-- 초기화
            If Not initForms() Then
                Me.Close()
                Exit Sub
            End If
            '
            m_bDoEvents = True
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The button is ignored while events are off, for example during loading or while a write is
    ''' in progress.
    ''' </summary>
    Private Sub btn기록_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        If Not m_bDoEvents Then Exit Sub
        '
        Call process기록()
    End Sub

    Private Sub btn취소_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If Not m_bDoEvents Then Exit Sub
        '
        Call process닫기()
    End Sub

    '-- spread toolbar click
    '
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Chooses the action by the clicked button's Tag string. Tags other than the three listed
        ' do nothing.
        Try
            If Not m_bDoEvents Then Exit Sub
            '
            Select Case e.Button.Tag
                Case "추가"
                    Call process추가()
                Case "삭제"
                    Call process삭제()
                Case "닫기"
                    Call process닫기()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' row is ByRef, so the caller's variable moves to the next row as well. Moving past the last
    ''' row appends a new row whose 입출금여부 is preset to "Y" for 입출금 and "N" for any other kind. The
    ''' cursor then goes to that row's card column.
    ''' </summary>
    Private Sub move다음행(ByRef row As Integer)
        Try
            row += 1
            If row >= spread카드내역.ActiveSheet.RowCount Then
                spread카드내역.ActiveSheet.AddRows(row, 1)
                Dim str입출금여부 As String = "N"
                If m_카드거래종류 = cls카드거래종류.입출금 Then
                    str입출금여부 = "Y"
                End If
                spread카드내역.ActiveSheet.Cells(row, COL_입출금여부).Text = str입출금여부
            End If
            spread카드내역.ActiveSheet.ActiveRowIndex = row
            spread카드내역.ActiveSheet.ActiveColumnIndex = 0
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when a cell edit ends and moves the cursor in this order: card rate, then 적요, then the
    ''' amount column for the trade kind, then the next row. A zero amount keeps the cursor where it
    ''' is. Leaving the 입출금액 cell also recomputes the fee.
    ''' </summary>
    Private Sub spread카드내역_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread카드내역.EditModeOff
        Dim row As Integer
        Dim col As Integer
        Try
            If Not m_bDoEvents Then Exit Sub

            row = spread카드내역.ActiveSheet.ActiveRowIndex
            col = spread카드내역.ActiveSheet.ActiveColumnIndex
            m_bModified = True

            Select Case col
                Case COL_카드수수료율
                    Call calc수수료(row)
                    spread카드내역.ActiveSheet.ActiveColumnIndex = COL_적요
                Case COL_적요
                    If m_카드거래종류 = cls카드거래종류.거래 Then
                        spread카드내역.ActiveSheet.ActiveColumnIndex = COL_거래금액
                    Else
                        spread카드내역.ActiveSheet.ActiveColumnIndex = COL_입출금액
                    End If
                Case COL_거래금액
                    If m_카드거래종류 <> cls카드거래종류.거래 Then
                        spread카드내역.ActiveSheet.ActiveColumnIndex = COL_입출금액
                    ElseIf cls공통.checknull(spread카드내역.ActiveSheet.Cells(row, col).Text, "D") = 0 Then
                    Else
                        Call move다음행(row)
                    End If
                Case COL_입출금액
                    If m_카드거래종류 <> cls카드거래종류.입출금 Then
                    ElseIf cls공통.checknull(spread카드내역.ActiveSheet.Cells(row, col).Text, "D") = 0 Then
                    Else
                        Call calc수수료(row)
                        Call move다음행(row)
                    End If
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Only for 입출금 rows. It sets fee = 입출금액 × rate / 100; for example, 50000 at 3.5 gives 1750,
    ''' shown with format_internal. For other kinds the fee cell is left as it is.
    ''' </summary>
    Private Sub calc수수료(ByVal row As Integer)
        Dim d수수료율 As Double
        Dim d입출금액 As Double
        Dim d수수료 As Double

        Select Case m_카드거래종류
            Case cls카드거래종류.입출금
                d수수료율 = cls공통.checknull(Trim(spread카드내역.ActiveSheet.Cells(row, COL_카드수수료율).Text), "D")
                d입출금액 = cls공통.checknull(Trim(spread카드내역.ActiveSheet.Cells(row, COL_입출금액).Text), "D")
                d수수료 = d입출금액 * (d수수료율 / 100)
                spread카드내역.ActiveSheet.Cells(row, COL_카드수수료).Text = cls작업환경.format_internal(d수수료)
        End Select
    End Sub

    ''' <summary>
    ''' Runs only for edits to the card column. Using the parsed card type and number, it looks up
    ''' the card and rewrites the cell as 구분=번호=카드명=은행명. It fills in name, bank and rate, and it
    ''' overwrites 적요 with the caller's m_적요. If the lookup fails, name and bank are blank and the
    ''' rate is 0.
    ''' </summary>
    Private Sub spread카드내역_EditChangeEvent(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread카드내역.EditChange
        Try
            '
            If Not m_bDoEvents Then Exit Sub
            '
            If e.Column <> COL_카드번호 Then Exit Sub
            '
            Dim class신용카드 As New cls신용카드("")
            Dim str카드번호 As String
            str카드번호 = Trim(cls공통.checknull(spread카드내역.ActiveSheet.Cells(e.Row, COL_카드번호).Text, "S"))  '-- display용
            Dim str_card As String : str_card = cls카드번호.get카드구분(str카드번호)
            Dim str_num As String : str_num = cls카드번호.get카드번호(str카드번호)
            Dim str_name As String : str_name = cls카드번호.get카드명(str카드번호)
            Dim str_bank As String : str_bank = cls카드번호.get거래은행명(str카드번호)
            '-- spread 카드번호셀 update
            If Not m_cls신용카드.get신용카드레코드(str_card, str_num, class신용카드) Then
                class신용카드.카드명 = ""
                class신용카드.거래은행명 = ""
                class신용카드.카드수수료율 = 0
            End If
            ' This rebuilt string is the same "="-joined form that getValuespread카드내역 later splits
            ' apart.
            spread카드내역.ActiveSheet.Cells(e.Row, COL_카드번호).Text = str_card + "=" + str_num + "=" + class신용카드.카드명 + "=" + class신용카드.거래은행명
            '-- spread 카드명셀 update
            spread카드내역.ActiveSheet.Cells(e.Row, COL_카드명).Text = class신용카드.카드명
            '-- spread 은행명셀 update
            spread카드내역.ActiveSheet.Cells(e.Row, COL_거래은행명).Text = class신용카드.거래은행명
            '-- spread 수수료율셀 update
            spread카드내역.ActiveSheet.Cells(e.Row, COL_카드수수료율).Text = class신용카드.카드수수료율
            '-- spread 적요셀 update
            spread카드내역.ActiveSheet.Cells(e.Row, COL_적요).Text = m_적요
            '-- spread 입출금여부
            Dim str입출금여부 As String
            str입출금여부 = "N"
            If m_카드거래종류 = cls카드거래종류.입출금 Then
                str입출금여부 = "Y"
            End If
            spread카드내역.ActiveSheet.Cells(e.Row, COL_입출금여부).Text = str입출금여부
            spread카드내역.ActiveSheet.ActiveColumnIndex = COL_카드수수료율
            Call calc수수료(e.Row)
            '
            class신용카드 = Nothing
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Form-level shortcut keys: F3 adds a row, F12 writes and Escape closes. Keys are ignored
    ''' while events are off.
    ''' </summary>
    Private Sub CardAmountForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If Not m_bDoEvents Then Exit Sub
        '
        Try
            Select Case e.KeyValue
                Case Keys.F3                                '-- 추가
                    Call process추가()
                Case Keys.F12                               '-- 기록
                    Call process기록()
                Case Keys.Escape                            '-- 닫기
                    Call process닫기()
            End Select
        Catch ex As Exception
            MsgBox(ex.GetBaseException, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Enter moves the cursor the same way the EditModeOff handler does, based on the active cell's
    ''' trimmed text. An empty card, rate or 적요 cell keeps the cursor in place. The 카드명 and 은행명
    ''' columns jump straight to the rate. A zero amount in the column for the current kind stays
    ''' put, and any other column moves to the next row. F4 deletes the active row.
    ''' </summary>
    Private Sub spread카드내역_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread카드내역.KeyDown
        If Not m_bDoEvents Then Exit Sub
        '
        Dim nCOL_카드번호_시작 As Integer
        Dim nROW As Integer
        Dim str_timestamp As String
        Try
            Select Case e.KeyValue
                Case Keys.Enter
                    '
                    If spread카드내역.ActiveSheet.RowCount <= 0 Then
                        Exit Sub
                    End If
                    '
                    nROW = spread카드내역.ActiveSheet.ActiveRowIndex
                    nCOL_카드번호_시작 = spread카드내역.ActiveSheet.ActiveColumnIndex
                    ' str_timestamp holds the trimmed text of the active cell, whichever column
                    ' that is.
                    str_timestamp = Trim(spread카드내역.ActiveSheet.Cells(nROW, nCOL_카드번호_시작).Text)
                    '
                    Select Case spread카드내역.ActiveSheet.ActiveColumnIndex
                        Case COL_카드번호 ' 카드구분
                            If str_timestamp = "" Then
                                Exit Sub
                            End If
                            spread카드내역.ActiveSheet.ActiveColumnIndex = COL_카드수수료율 '-- 카드번호의 마지막 단계로 이동
                        Case COL_카드명
                            spread카드내역.ActiveSheet.ActiveColumnIndex = COL_카드수수료율 '-- 카드번호의 마지막 단계로 이동
                        Case COL_거래은행명
                            spread카드내역.ActiveSheet.ActiveColumnIndex = COL_카드수수료율 '-- 카드번호의 마지막 단계로 이동
                        Case COL_카드수수료율
                            If str_timestamp = "" Then
                                Exit Sub
                            Else
                                spread카드내역.ActiveSheet.ActiveColumnIndex = COL_적요 '-- 다음 column
                            End If
                        Case COL_적요 '-- new row
                            If str_timestamp = "" Then
                                Exit Sub
                            Else
                                If m_카드거래종류 = cls카드거래종류.거래 Then
                                    spread카드내역.ActiveSheet.ActiveColumnIndex = COL_거래금액 '-- 다음 column
                                Else
                                    spread카드내역.ActiveSheet.ActiveColumnIndex = COL_입출금액 '-- 다음 column
                                End If
                            End If
                        Case COL_거래금액 '-- new row
                            Select Case m_카드거래종류
                                Case cls카드거래종류.거래
                                    If cls공통.checknull(str_timestamp, "D") = 0 Then
                                    Else
                                        Call move다음행(nROW)
                                    End If
                                Case Else
                                    spread카드내역.ActiveSheet.ActiveColumnIndex = COL_입출금액 '-- 다음 column
                            End Select
                        Case COL_입출금액 '-- new row
                            Select Case m_카드거래종류
                                Case cls카드거래종류.입출금
                                    If cls공통.checknull(str_timestamp, "D") = 0 Then
                                    Else
                                        Call move다음행(nROW)
                                    End If
                                Case Else
                                    Call move다음행(nROW)
                            End Select
                        Case Else
                            Call move다음행(nROW)
                    End Select
                Case Keys.F3                                '-- 추가
                    Call process추가()
                Case Keys.F4
                    Call process삭제()
                Case Keys.F12                               '-- 기록
                    Call process기록()
                Case Keys.Escape                            '-- 닫기
                    Call process닫기()
            End Select
        Catch ex As Exception
            MsgBox(ex.GetBaseException, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Gives the voucher number box the same F3, F4, F12 and Escape shortcuts as the grid, so a row
    ''' can be added while the grid is empty.
    ''' </summary>
    Private Sub ed전표번호_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed전표번호.KeyDown
        If Not m_bDoEvents Then Exit Sub
        Try
            Select Case e.KeyValue
                Case Keys.F3                                '-- 추가
                    Call process추가()
                Case Keys.F4
                    Call process삭제()
                Case Keys.F12                               '-- 기록
                    Call process기록()
                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            MsgBox(ex.GetBaseException, MsgBoxStyle.Critical)
        End Try
    End Sub


End Class
