''' <summary>
''' Shared helpers the program's screens call directly: number-cell setup and rounding, Spread grid
''' key and color setup, status bar and toolbar text, string cleanup, null-tolerant conversions,
''' date-to-text formats for queries, and Korean amount wording. Several helpers read g_작업환경
''' (decimal places, rounding method, grid color, maximizing, company info), so their output follows
''' that global configuration. round is the common core: trunc and get한글금액 go through it, and it
''' falls back to the configured rounding method when none is passed. waitSeconds is the only part
''' with mutable shared state: a delay field, an event and a thread shared by every call.
''' </summary>
Public Class cls공통

    ' 한글로 변환. U컬럼=>K컬럼
    ' strSource goes in only: as a plain LPStr Mono hands it over without copying it back (a VB
    ' Declare's ByVal String is copied back, and Mono reads back as many bytes as it had characters).
    Public Declare Ansi Function ms_convert2hangul Lib "BriteTec" (ByVal nID As Integer, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal strSource As String, ByVal szResult As String, ByVal nMaxLen As Integer) As Boolean
    ' 한글이 포함된문자열인 지 확인.
    Public Declare Ansi Function ms_contain_hangul Lib "BriteTec" (ByVal nID As Integer, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal strSource As String) As Boolean
	' 일련번호 생성
    Public Declare Ansi Function ms_get_sno Lib "britetecEncode" (ByVal nID As Integer, ByVal strPrefix As String, ByVal nSeq As Integer, ByVal szResult As String) As Boolean

    ' ini파일에서 문자열 가져오는 함수
	Public Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    ' ini파일에 문자열 쓰는 함수
    Public Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer

    Public Const clsName As String = "공통"

    Public Const 최대값_실수 As Double = 1.0E+99

    ' 여부 필드(폐기여부 등)에 저장하는 값
    Public Class BoolType
        Public Const Y As String = "Y"
        Public Const N As String = "N"
    End Class

    ''' <summary>
    ''' Forwards to spread키재정의 with the same arguments, so both names give the same key map, header
    ''' wrapping and colors.
    ''' </summary>
    Public Shared Sub setInputMap(ByRef spread As FarPoint.Win.Spread.FpSpread, Optional ByVal b편집가능 As Boolean = False)
        spread키재정의(spread, b편집가능)
    End Sub
    ' =================================================================================================================
    ' * 기능 : Spread에서 특정 키를 누르면 동작 하도록 셋팅
    ' * 개요 : spread.GetInputMap() 메서드에 InputMapMode 에 따른 키값이 설정되어 있음, 자세한 것은 예제 참조.
    ' * 이력 : 최초작성 2011년 10월
    ' =================================================================================================================
    Public Shared Sub spread키재정의(ByRef spread As FarPoint.Win.Spread.FpSpread, Optional ByVal b편집가능 As Boolean = False)

        ' The key map is set first; the header cell type and sheet colors that follow do not
        ' depend on it, so the order only matters for readability.
        int_spread키재정의(spread, b편집가능)


        ' A word-wrapping text cell type lets long header captions break onto several lines
        ' instead of being clipped.
        Dim tx As New FarPoint.Win.Spread.CellType.TextCellType
        tx.WordWrap = True

        ' Only the active sheet's row and column headers get the wrapping type; other sheets in
        ' the same control keep their header cell type, while the loop below still colors every
        ' sheet.
        spread.ActiveSheet.RowHeader.DefaultStyle.CellType = tx
        spread.ActiveSheet.ColumnHeader.DefaultStyle.CellType = tx

        Dim n As Integer = 0
        ' Sheets.Count - 1 is the last index, so every sheet, not just the active one, gets the
        ' configured header colors; a control with no sheets skips the loop.
        For n = 0 To spread.Sheets.Count - 1
            spread색상설정(spread.Sheets(n))
        Next

    End Sub
    ' =================================================================================================================
    ' * 기능 : Spread에서 특정 키를 누르면 동작 하도록 셋팅 ..하부 처리 프로시저
    ' * 개요 : spread.GetInputMap() 메서드에 InputMapMode 에 따른 키값이 설정되어 있음, 자세한 것은 예제 참조.
    ' * 이력 : 최초작성 2011년 10월
    ' =================================================================================================================
    Public Shared Sub int_spread키재정의(ByRef spread As FarPoint.Win.Spread.FpSpread, Optional ByVal b편집가능 As Boolean = False)
        ' Only the WhenFocused map is changed, so keys handled through the control's other input
        ' map modes keep their default actions.
        Dim im As FarPoint.Win.Spread.InputMap = spread.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused)

        im.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Escape, Keys.None), FarPoint.Win.Spread.SpreadActions.CancelEditing)
        ' F2 starts editing only when the caller allows editing; otherwise F2 is bound to
        ' CancelEditing like the other keys, so a read-only grid cannot be opened for edit with
        ' F2.
        If b편집가능 Then
            im.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.F2, Keys.None), FarPoint.Win.Spread.SpreadActions.StartEditing)
        Else
            im.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.F2, Keys.None), FarPoint.Win.Spread.SpreadActions.CancelEditing)
        End If
        ' F3, F4, F5 and Enter are all put on CancelEditing, replacing whatever action the focused
        ' map held for these keystrokes.
        im.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.F3, Keys.None), FarPoint.Win.Spread.SpreadActions.CancelEditing)
        im.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.F4, Keys.None), FarPoint.Win.Spread.SpreadActions.CancelEditing)
        im.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.F5, Keys.None), FarPoint.Win.Spread.SpreadActions.CancelEditing)
        im.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Enter, Keys.None), FarPoint.Win.Spread.SpreadActions.CancelEditing)

    End Sub

    Public Shared Sub spread색상설정(ByRef sp_view As FarPoint.Win.Spread.SheetView)
        With sp_view
            ' Column header, row header and the top-left corner share one configured color so the
            ' header frame looks uniform; the area outside the cells is fixed to white.
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
        End With
    End Sub
	
	''' <summary>
	''' Sets bounds, decimal places and thousands separator on a number cell; the value returned is
	''' always True. The limits come from MIN_NUMBER and MAX_NUMBER, and the decimal places from the
	''' argument or from the general configured setting.
	''' </summary>
	Public Shared Function setNumCellValue(ByRef numcell As FarPoint.Win.Spread.CellType.NumberCellType, Optional n소수점자릿수 As Integer = 0) As Boolean
        numcell.MinimumValue = MIN_NUMBER
        numcell.MaximumValue = MAX_NUMBER
        ' Zero is the "use the default" marker, so a caller cannot force zero decimals through
        ' this argument when g_작업환경.n소수점자릿수 is nonzero; a negative configured value is clamped to
        ' 0.
        If n소수점자릿수 = 0 Then
            n소수점자릿수 = g_작업환경.n소수점자릿수
            If n소수점자릿수 < 0 Then
                n소수점자릿수 = 0
            End If
        End If
        numcell.DecimalPlaces = n소수점자릿수
        ' The decimal separator is only set when decimals are shown; a zero-decimal cell keeps the
        ' cell type's own separator setting.
        If n소수점자릿수 <> 0 Then
            numcell.DecimalSeparator = "."
        End If
        numcell.Separator = ","
        numcell.ShowSeparator = True

        Return True
    End Function
    ''' <summary>
    ''' Same steps as setNumCellValue, but the default decimal places come from the quantity setting
    ''' g_작업환경.n소수점자릿수_수량.
    ''' </summary>
    Public Shared Function setNumCellValue_qty(ByRef numcell As FarPoint.Win.Spread.CellType.NumberCellType, Optional n소수점자릿수 As Integer = 0) As Boolean
        numcell.MinimumValue = MIN_NUMBER
        numcell.MaximumValue = MAX_NUMBER
        If n소수점자릿수 = 0 Then
            n소수점자릿수 = g_작업환경.n소수점자릿수_수량
            If n소수점자릿수 < 0 Then
                n소수점자릿수 = 0
            End If
        End If
        numcell.DecimalPlaces = n소수점자릿수
        If n소수점자릿수 <> 0 Then
            numcell.DecimalSeparator = "."
        End If
        numcell.Separator = ","
        numcell.ShowSeparator = True

        Return True
    End Function
    ''' <summary>
    ''' Same steps as setNumCellValue, but the default decimal places come from the unit price
    ''' setting g_작업환경.n소수점자릿수_단가.
    ''' </summary>
    Public Shared Function setNumCellValue_price(ByRef numcell As FarPoint.Win.Spread.CellType.NumberCellType, Optional n소수점자릿수 As Integer = 0) As Boolean
        numcell.MinimumValue = MIN_NUMBER
        numcell.MaximumValue = MAX_NUMBER
        If n소수점자릿수 = 0 Then
            n소수점자릿수 = g_작업환경.n소수점자릿수_단가
            If n소수점자릿수 < 0 Then
                n소수점자릿수 = 0
            End If
        End If
        numcell.DecimalPlaces = n소수점자릿수
        If n소수점자릿수 <> 0 Then
            numcell.DecimalSeparator = "."
        End If
        numcell.Separator = ","
        numcell.ShowSeparator = True

        Return True
    End Function

    ''' <summary>
    ''' Rounds dVal to nPlaces decimals (negative nPlaces means tens, hundreds and so on) by "반올림",
    ''' "올림" or "버림", working on magnitude and adding one unit away from zero when needed. Any other
    ''' method string leaves the truncated value, like "버림".
    ''' </summary>
    Public Shared Function round(ByVal dVal As Double, Optional ByVal nPlaces As Integer = 0, Optional ByVal str소수점자릿수_처리방법 As String = "") As Double
        Dim dInt As Double
        Dim dMod As Double
        Dim divider As Double
        Dim checklev As Double
        Dim dRtnVal As Double
        Dim dSign As Double = 1

        ' dSign carries the sign so that a step up is added away from zero: -7.5 at 0 places with
        ' 5-included rounding becomes -8, not -7.
        If dVal < 0 Then dSign = -1

        ' An empty method string means the configured rounding method is used, which is how trunc
        ' and get한글금액 differ: trunc always passes "버림" explicitly.
        If str소수점자릿수_처리방법 = "" Then
            str소수점자릿수_처리방법 = g_작업환경.소수점자릿수_처리방법
        End If

        ' Integer-position branch: with nPlaces = -3 the divider is 1000; for 123456.789 the
        ' quotient 123.456789 gives dMod 0.456789 and dInt 123000.
        If nPlaces < 0 Then
            '정수구간 처리
            divider = 10 ^ (nPlaces * -1)
            '-123456.7890 / 1000 = -123.4567890 - -123 = -0.4567890
            dMod = dVal / divider - CLng(Fix(dVal / divider))
            ' dInt keeps only the whole multiples of the divider, so everything below it is
            ' dropped before the method decides whether to add one more divider.
            dInt = CLng(Fix(dVal / divider)) * divider
            ' For 123456.789 at -3: "반올림" with 5 included needs dMod of at least 0.4999, so 0.4568
            ' stays 123000; "올림" needs only 0.0999 and gives 124000; "버림" keeps 123000.
            Select Case str소수점자릿수_처리방법
                Case "반올림"
                    If g_작업환경.소수점자릿수_5포함반올림 Then
                        ' Without the 5-included option the threshold is 0.5999, so a first
                        ' dropped digit of 5 rounds down and only 6 or more rounds up.
                        If Math.Abs(dMod) >= 0.4999 Then dInt = dInt + (divider * dSign)
                    Else
                        If Math.Abs(dMod) >= 0.5999 Then dInt = dInt + (divider * dSign)
                    End If

                Case "올림"
                    ' "올림" rounds up only when the dropped part reaches about one tenth of the
                    ' divider, so a tiny remainder such as 0.0005 of a thousand is still dropped.
                    If Math.Abs(dMod) >= 0.0999 Then dInt = dInt + (divider * dSign)

                Case "버림"
                    'nothing
            End Select
            ' This branch returns here, so the decimal-place logic below only runs for nPlaces of
            ' zero or more.
            Return dInt
        End If

        '소수점자리 확장
        If nPlaces = 0 Then
            ' At zero places the kept part is the whole number and checklev 1 makes the step added
            ' below exactly 1.
            dInt = Fix(dVal)
            checklev = 1
        Else
            ' For nPlaces = 2 the value is scaled by 100, truncated and scaled back: 2.345 gives
            ' 2.34 and checklev 100 so the step below is 0.01.
            divider = 10 ^ nPlaces
            checklev = divider
            dInt = Fix(dVal * divider)
            dInt = dInt / divider
        End If
        '체크레벨자리 확장
        nPlaces = nPlaces + 1
        ' The remainder is scaled one digit further than the kept places, so the first dropped
        ' digit lands in the units position and any later digits become its fraction.
        divider = 10 ^ nPlaces
        '소수점 첫째짜리부터 확인. 소수점 둘째자리 이하 버림
        dMod = dVal - dInt
        ' For 2.345 at two places, dMod is (2.345 - 2.34) × 1000, about 5.0; binary storage can
        ' make this 4.9999…, which the 4.999 threshold below still treats as 5.
        dMod = dMod * divider

        dRtnVal = dInt
        ' With 2.345 at two places, 5-included rounding gives 2.35, the other rounding mode keeps
        ' 2.34 because 5 is below 5.999, and "버림" keeps 2.34.
        Select Case str소수점자릿수_처리방법
            Case "반올림"
                If g_작업환경.소수점자릿수_5포함반올림 Then
                    ' 1 / checklev is the size of one unit in the last kept place, so the
                    ' rounded-up value moves by exactly one such unit in the direction of dSign.
                    If Math.Abs(dMod) >= 4.999 Then dRtnVal = dRtnVal + ((1 / checklev) * dSign)
                Else
                    If Math.Abs(dMod) >= 5.999 Then dRtnVal = dRtnVal + ((1 / checklev) * dSign)
                End If

            Case "올림"
                ' "올림" adds a unit once the scaled remainder reaches 0.999: 2.341 at two places
                ' becomes 2.35, while 2.3405 gives a remainder of 0.5 and stays 2.34.
                If Math.Abs(dMod) >= 0.999 Then dRtnVal = dRtnVal + ((1 / checklev) * dSign)

            Case "버림"
                'nothing
        End Select
        ' The result is built from dInt, which was truncated toward zero, so "버림" of -2.349 at two
        ' places gives -2.34.
        Return dRtnVal
    End Function
    ''' <summary>
    ''' Truncates toward zero by calling round with "버림", so it ignores the configured rounding
    ''' method.
    ''' </summary>
    Public Shared Function trunc(ByVal dVal As Double, Optional ByVal nPlaces As Integer = 0) As Double
        Return round(dVal, nPlaces:=nPlaces, str소수점자릿수_처리방법:="버림")
    End Function
    ' =================================================================================================================
    ' * 기능 : ProgressBar 객체 생성
    ' * 개요 : ProgressBar 객체를 생성한다. StatusBar2파라메터로 상태바를 전달하면, 상태바에 추가한다.
    ' * 이력 : 최초작성 
    ' =================================================================================================================
    Public Shared Function newProgressBar(Optional ByVal StatusBar2 As StatusBar = Nothing) As ProgressBar
        ' Creates an unparented progress bar at 4,4 sized 300 by 16 with range 0 to 100; when a
        ' status bar is passed it becomes the parent and so appears on it, otherwise the caller
        ' must place it.
        Dim ProgressBar1 As New ProgressBar
        With ProgressBar1
            .Left = 4
            .Top = 4
            .Height = 16
            .Width = 300
            .Minimum = 0
            .Maximum = 100
            .Value = 0
            If (Not StatusBar2 Is Nothing) Then
                .Parent = StatusBar2
            End If
        End With

        Return ProgressBar1
    End Function
    ' =================================================================================================================
    ' * 기능 : Statusbar 텍스트 변경
    ' * 개요 : statusbar의 텍스트를 변경한다. 
    '           프로그레스바 처리 후 텍스트로 다시 변경시에도 사용하면 됨.
    ' * 이력 : 최초작성 2010년 7월
    ' =================================================================================================================
    Public Shared Sub setTextSB(ByRef StatusBar2 As StatusBar, ByVal strMsg As String)
        ' A Nothing status bar is ignored, so callers without a status bar can call this freely.
        If StatusBar2 Is Nothing = False Then
            ' With panels shown the message goes to the first panel, which must exist; without
            ' panels the bar's own Text is used.
            If StatusBar2.ShowPanels Then
                StatusBar2.Panels(0).Text = strMsg
            Else
                StatusBar2.Text = strMsg
            End If

            ' DoEvents lets the new text paint while the caller keeps running a long job on the UI
            ' thread; it also lets other queued input run at that moment.
            Application.DoEvents()
        End If
    End Sub
    ' =================================================================================================================
    ' * 기능 : Textbox밸류 설정
    ' * 개요 : object로 전달되는 것을 해결
    ' * 이력 : 최초작성 2010년 7월
    ' =================================================================================================================
    Public Shared Sub setTextBoxTool(ByRef toolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager, ByVal strButtonText As String, ByVal strVal As String)
        ' The tool is looked up by key in the manager's Tools collection and must be a TextBoxTool
        ' for the assignment to succeed.
        Dim tbt As Infragistics.Win.UltraWinToolbars.TextBoxTool = toolbarsManager.Tools(strButtonText)
        tbt.Text = strVal
    End Sub
    ' =================================================================================================================
    ' * 기능 : Textbox밸류 설정
    ' * 개요 : 
    ' * 이력 : 최초작성 2010년 7월
    ' =================================================================================================================
    Public Shared Function getTextBoxTool(ByRef toolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager, ByVal strButtonText As String) As String
        ' Reads the text of the TextBoxTool with that key; the key rules are the same as in
        ' setTextBoxTool.
        Dim tbt As Infragistics.Win.UltraWinToolbars.TextBoxTool = toolbarsManager.Tools(strButtonText)
        Return tbt.Text

    End Function
    ' =================================================================================================================
    ' * 기능 : 한글로 변환. U컬럼=>K컬럼
    ' * 개요 : 
    ' * 이력 : 최초작성 2010년 2월
    ' =================================================================================================================
    Public Shared Function CHangul(ByVal strSource As String) As String
        ' A 1024-character buffer is passed as the result string and its length is given as the
        ' maximum, so the native call has room to write its output there.
        Dim strResult As String = New String(" "c, 1024)

        ' The Boolean result of the native call is not checked; the text is always taken from
        ' whatever the buffer holds.
        ms_convert2hangul(2350, strSource, strResult, 1024)
        ' The result is cut at the first Chr(0); the buffer must contain one, since with none
        ' InStr gives 0 and Left is asked for -1 characters and throws.
        Return Left(strResult, InStr(strResult, Chr(0)) - 1)

    End Function
    ' =====================================================================================
    ' 한글문자포함여부
    ' =====================================================================================
    Public Shared Function 한글문자포함(ByVal strSource As String) As Boolean
        ' Returns the native call's answer directly, using the same numeric ID as CHangul.
        Return ms_contain_hangul(2350, strSource)
    End Function
    ' =================================================================================================================
    ' * 기능 : 기준숫자를 생성
    ' * 개요 : 
    ' * 이력 : 최초작성 2010년 2월
    ' =================================================================================================================
    Public Shared Function getBaseNumber(ByVal nVal As Integer) As Integer
        ' The loop adds 1 a hundred times and the division brings it back to 1; the following
        ' additions bring it to 96 before nVal is mixed in.
        Dim bNumber As Integer = 0, Cond As Integer = 0

        For Cond = 1 To 100
            bNumber += 1
        Next
        bNumber /= 100
        bNumber += 9
        bNumber += 6
        bNumber += 16
        bNumber += 21
        bNumber += 32
        bNumber += 11
        ' nVal is XORed with 237 and added to 96, then the whole value is XORed with 222; for nVal
        ' = 0 this is (96 + 237) Xor 222 = 333 Xor 222 = 403.
        bNumber += (nVal Xor 237)
        bNumber = bNumber Xor 222

        Return bNumber
    End Function
    ' =================================================================================================================
    ' * 기능 : 스트링 인코드
    ' * 개요 : 
    ' * 이력 : 최초작성 2010년 2월
    ' =================================================================================================================
    Public Shared Function decodeString(ByVal strVal As String) As String
        ' XORs each character code with 50 plus twice its index, so index 0 uses 50 and index 1
        ' uses 52; applying it twice returns the input, so it both encodes and decodes.
        Dim nCnt As Integer = 0
        Dim strDecode As String = ""
        Dim strP() As Char = strVal.ToCharArray()

        For nCnt = 0 To UBound(strP, 1)
            ' Asc and Chr work through the current ANSI code page, so characters outside it may
            ' not round-trip.
            strP(nCnt) = Chr(Asc(strP(nCnt)) Xor (50 + (nCnt * 2)))
        Next
        strDecode = New String(strP)
        Return strDecode
    End Function
    ''' <summary>
    ''' Same as decodeString except the XOR value grows by one per index (50, 51, 52, …), so the two
    ''' functions are not interchangeable.
    ''' </summary>
    Public Shared Function decodeString2(ByVal strVal As String) As String
        Dim nCnt As Integer = 0
        Dim strDecode As String = ""
        Dim strP() As Char = strVal.ToCharArray()

        For nCnt = 0 To UBound(strP, 1)
            strP(nCnt) = Chr(Asc(strP(nCnt)) Xor (50 + (nCnt)))
        Next
        strDecode = New String(strP)
        Return strDecode
    End Function
    ' =================================================================================================================
    ' * 기능 : Date형을 String으로 변환
    ' * 개요 : 비교시사용
    ' * 이력 : 최초작성 2010년 2월
    ' =================================================================================================================
    Public Shared Function getStr현재시각() As String
        ' Builds a local timestamp of the form yyyyMMdd_HHmmss; the fixed widths make string order
        ' match time order, which is what comparisons of these strings depend on.
        Dim strREs As String = ""

        strREs = Format(Date.Now.Year, "0000")
        strREs = strREs & Format(Date.Now.Month, "00")
        strREs = strREs & Format(Date.Now.Day, "00")
        strREs = strREs & "_"
        strREs = strREs & Format(Date.Now.Hour, "00")
        strREs = strREs & Format(Date.Now.Minute, "00")
        strREs = strREs & Format(Date.Now.Second, "00")
        Return strREs
    End Function
    ' ====================================================================================
    ' * 기능 : 문자열 분리 _ 기본이 =
    ' * 개요 : property에서 값을 추출
    ' * 이력 : 2010년 2월
    ' ====================================================================================
    Public Shared Function getSplitValue(ByVal strVal As String, ByVal nIndex As Integer) As String
        ' Nothing or blank input returns "", so callers get an empty string rather than an
        ' exception.
        If strVal Is Nothing Then Return ""
        If Trim(strVal) = "" Then Return ""

        ' Splits on "=" and returns the piece at nIndex: "key=value" with 1 gives "value", "a=b=c"
        ' with 2 gives "c", and an index past the last piece gives "".
        Dim strArray() As String = strVal.Split("=")
        If UBound(strArray, 1) >= nIndex Then
            Return strArray(nIndex)
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Same as the "=" version but with the splitter given by the caller.
    ''' </summary>
    Public Shared Function getSplitValue(ByVal strVal As String, ByVal strSplitter As String, ByVal nIndex As Integer) As String
        If strVal Is Nothing Then Return ""
        If Trim(strVal) = "" Then Return ""

        Dim strArray() As String = strVal.Split(strSplitter)
        If UBound(strArray, 1) >= nIndex Then
            Return strArray(nIndex)
        Else
            Return ""
        End If
    End Function
    ' =================================================================================================================
    ' * 기능 : 문자열 분리
    ' * 개요 : 연속되는 문자 1개로 변환
    ' * 이력 : 최초작성 2010년 2월
    ' =================================================================================================================
    Public Shared Function normStr(ByVal strMsg As String) As String
        ' Trims the text and collapses each run of spaces to a single space: "a   b  c" becomes "a
        ' b c". Only the space character counts; tabs are kept.
        Dim nCnt As Integer
        Dim nCnt2 As Integer
        Dim pChar() As Char
        Dim cCha As Char
        Dim strReturn As String = ""

        pChar = Trim(strMsg).ToCharArray
        nCnt = 0
        nCnt2 = 0
        strReturn = ""
        cCha = ""

        For nCnt = 0 To pChar.Length - 1
            ' cCha remembers the previous character, so a space is added only when the character
            ' before it was not a space.
            If pChar(nCnt) <> " " Then
                cCha = pChar(nCnt)
                strReturn = strReturn + cCha
            Else
                If cCha <> " " Then
                    strReturn = strReturn + pChar(nCnt)
                End If
                cCha = pChar(nCnt)
            End If
        Next
        normStr = strReturn
    End Function
	
	''' <summary>
	''' Compares strings by sort order rather than checking each character, so a single digit
	''' character such as "5" returns True and a letter returns False.
	''' </summary>
	Public Shared Function isNumeric(ByVal strVal As String) As Boolean
        If strVal >= "0" And strVal <= "9" Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Removes commas that sit between two ASCII digits, so "1,234,567" becomes "1234567" while "a,
    ''' b" keeps its comma. The input is trimmed first.
    ''' </summary>
    Public Shared Function removeComma(ByVal strMsg As String) As String
        Dim nCnt As Integer
        Dim nCnt2 As Integer
        Dim pChar() As Char
        Dim cCha As Char
        Dim strReturn As String = ""

        pChar = Trim(strMsg).ToCharArray
        nCnt = 0
        nCnt2 = 0
        strReturn = ""
        cCha = ""

        For nCnt = 0 To pChar.Length - 1
            ' A comma at the last index fails the bounds test and goes to the else branch, so a
            ' trailing comma is kept.
            If pChar(nCnt) = "," And nCnt + 1 <= UBound(pChar, 1) Then
                ' 48 to 57 are the character codes of "0" to "9"; the comma is dropped only when
                ' both the previous character and the next one are digits.
                If Not (Asc(cCha) >= 48 And Asc(cCha) <= 57 And Asc(pChar(nCnt + 1)) >= 48 And Asc(pChar(nCnt + 1)) <= 57) Then
                    strReturn = strReturn + pChar(nCnt)
                End If
                cCha = pChar(nCnt)
            Else
                strReturn = strReturn + pChar(nCnt)
                cCha = pChar(nCnt)
            End If
        Next
        removeComma = strReturn
    End Function
    ''' <summary>
    ''' Removes a trailing price note such as "(1,000원)" by cutting the trimmed text before the "("
    ''' that opens it: "사과 (1,000원)" becomes "사과 ", with the space kept.
    ''' </summary>
    Public Shared Function removePrice(ByVal strMsg As String) As String
        Dim nCnt As Integer
        Dim nCnt2 As Integer
        Dim pChar() As Char
        Dim cCha As Char
        Dim strReturn As String = ""
        Dim blnReturn As Boolean = False

        pChar = Trim(strMsg).ToCharArray
        nCnt = 0
        nCnt2 = 0
        strReturn = ""
        cCha = ""
        blnReturn = False

        ' The scan runs from the end so the first "원)" met is the one nearest the end of the text.
        For nCnt = pChar.Length - 1 To 0 Step -1

            ' cCha holds the character to the right of the current one, so this spots "원" directly
            ' followed by ")".
            If (cCha = ")" And pChar(nCnt) = "원") Then
                blnReturn = True
                cCha = pChar(nCnt)
            Else
                ' Once a price is spotted the scan skips characters until it reaches "(" and exits
                ' there, leaving nCnt on that index.
                If blnReturn = True Then
                    If pChar(nCnt) = "(" Then Exit For
                    Continue For
                Else
                    cCha = pChar(nCnt)
                End If
            End If
        Next
        If blnReturn = True AndAlso nCnt >= 0 Then
            ' nCnt is the index of "(" in the trimmed text here, so Mid keeps exactly the characters before it.
            strReturn = Mid(Trim(strMsg), 1, nCnt)
        Else
            ' When no "원)" is found, or the scan runs out before a "(", the loop ends with nCnt at
            ' -1 and the original, untrimmed string is returned.
            strReturn = strMsg
        End If

        Return strReturn
    End Function
    ' =================================================================================================================
    ' * 기능 : 문자열에서 Comma를 점으로 변환 추가부분
    ' * 개요 : 추가부분에서 Comma가 있으면 . 으로 변환.
    ' * 이력 : 최초작성 2010년 10월
    ' =================================================================================================================
    Public Shared Function replaceCommaOn추가(ByVal strMsg As String) As String
        ' Turns the separator before an added-purchase note into a comma: "A 추가구매" becomes
        ' "A,추가구매", and "/추가" or "/ 추가" becomes ",추가".
        Dim strREs As String = strMsg
        Dim n위치 As Integer = -1
        Dim nLen As Integer = 0

        Do
            ' Each search starts one past the previous hit; the replacement below keeps the length
            ' unchanged, so positions found earlier stay valid.
            n위치 = strREs.IndexOf("추가구매", n위치 + 1)
            If n위치 = -1 Then Exit Do
            ' The space just before "추가구매" is replaced by a comma only when the character before
            ' that space is not already a comma, so "A, 추가구매" is left as it is.
            If n위치 > 1 AndAlso strREs.Substring(n위치 - 2, 1) <> "," And strREs.Substring(n위치 - 1, 1) = " " Then
                strREs = strREs.Substring(0, n위치 - 1) & "," & strREs.Substring(n위치)
            End If
        Loop

        ' These replacements run after the loop and apply to every "/추가" in the text, not only to
        ' "추가구매".
        strREs = strREs.Replace("/추가", ",추가")
        strREs = strREs.Replace("/ 추가", ",추가")

        Return strREs
    End Function
	    ' =================================================================================================================
    ' * 기능 : SCR_ID에서 -이후 문자열은 제거 메인화면에서 사용. -이후엔 표준코드에 관한 정보가 있음.
    ' * 개요 : 
    ' * 이력 : 최초작성 2010년 2월
    ' =================================================================================================================
    Public Shared Function getScrId(ByVal SCR_ID As String) As String
        ' Returns the part before the first "-": "ABC-123" gives "ABC", and text without "-" comes
        ' back whole.
        Dim strReturn As String = SCR_ID
        Dim strArray() As String = strReturn.Split("-")
        ' Split always yields at least one element, so the first piece is what this returns.
        If UBound(strArray, 1) >= 0 Then
            Return strArray(0)
        Else
            Return ""
        End If
    End Function
    ' =================================================================================================================
    ' * 기능 : 
    ' * 개요 : 
    ' * 이력 : 최초작성 2010년 2월
    ' =================================================================================================================
    Public Shared Function checknull(ByVal obj As Object, Optional ByVal strType As String = "S") As String
        ' With the default "S", a non-Nothing value picks its own code from its runtime type:
        ' String S, Double D, Decimal E, Integer N, Long L. Other types stay S. Passing a
        ' lowercase "s" skips this detection and forces a string conversion.
        If strType = "S" And obj IsNot Nothing Then
            If obj.GetType Is GetType(String) Then
                strType = "S"
            ElseIf obj.GetType Is GetType(Double) Then
                strType = "D"
            ElseIf obj.GetType Is GetType(Decimal) Then
                strType = "E"
            ElseIf obj.GetType Is GetType(Integer) Then
                strType = "N"
            ElseIf obj.GetType Is GetType(Long) Then
                strType = "L"
            End If
        End If

        Dim strREs As String
        Dim dVal As Double
        Dim decVal As Decimal
        Dim lVal As Long
        Dim nVal As Integer

        ' Each branch converts with CType and falls back to "" or 0 when the conversion throws, so
        ' a failed number conversion yields "0" instead of an exception.
        If strType = "S" Or strType = "s" Then
            Try
                strREs = CType(obj, String)
            Catch ex As Exception
                strREs = ""
            End Try
        ElseIf strType = "F" Or strType = "f" Or strType = "D" Or strType = "d" Then
            Try
                dVal = CType(obj, Double)
            Catch ex As Exception
                dVal = 0
            End Try
            ' Number-to-string conversion follows the current culture, so the decimal mark in the
            ' result depends on the machine's settings.
            strREs = CType(dVal, String)
        ElseIf strType = "E" Or strType = "e" Then
            Try
                decVal = CType(obj, Decimal)
            Catch ex As Exception
                decVal = 0
            End Try
            strREs = CType(decVal, String)
        ElseIf strType = "N" Or strType = "n" Then
            Try
                nVal = CType(obj, Integer)
            Catch ex As Exception
                nVal = 0
            End Try
            strREs = CType(nVal, String)
        ElseIf strType = "L" Or strType = "l" Then
            Try
                lVal = CType(obj, Long)
            Catch ex As Exception
                lVal = 0
            End Try
            strREs = CType(lVal, String)
        End If
        ' Trim turns a Nothing result, from a Nothing object or from a type code matching no
        ' branch, into "", and strips surrounding spaces from strings.
        Return Trim(strREs)
    End Function
    ' =================================================================================================================
    ' * 기능 : 
    ' * 개요 : 
    ' * 이력 : 최초작성 2010년 2월
    ' =================================================================================================================
    Public Shared Function checknull2(ByVal obj As Object, Optional ByVal strType As String = "S") As String
        ' Same conversions as checknull but without type detection and without the final Trim.
        Dim strREs As String
        Dim dVal As Double
        Dim decVal As Decimal
        Dim lVal As Long
        Dim nVal As Integer

        If strType = "S" Or strType = "s" Then
            Try
                strREs = CType(obj, String)
            Catch ex As Exception
                strREs = ""
            End Try
        ElseIf strType = "F" Or strType = "f" Or strType = "D" Or strType = "d" Then
            Try
                dVal = CType(obj, Double)
            Catch ex As Exception
                dVal = 0
            End Try
            strREs = CType(dVal, String)
        ElseIf strType = "E" Or strType = "e" Then
            Try
                decVal = CType(obj, Decimal)
            Catch ex As Exception
                decVal = 0
            End Try
            strREs = CType(decVal, String)
        ElseIf strType = "N" Or strType = "n" Then
            Try
                nVal = CType(obj, Integer)
            Catch ex As Exception
                nVal = 0
            End Try
            strREs = CType(nVal, String)
        ElseIf strType = "L" Or strType = "l" Then
            Try
                lVal = CType(obj, Long)
            Catch ex As Exception
                lVal = 0
            End Try
            strREs = CType(lVal, String)
        End If
        ' Unlike checknull, a Nothing object in "S" mode or an unknown type code returns Nothing
        ' here, and string values keep their surrounding spaces.
        Return strREs
    End Function
    ' =================================================================================================================
    ' * 기능 : 문자열을 Y 또는 N값으로 변환
    ' * 개요 : 문자열이 "true"이면 "Y"값을 리턴. 그외는 "N"값을 리턴
    ' * 이력 : 최초작성 2010년 2월
    ' =================================================================================================================
    Public Shared Function strToYN(ByVal strVal As String) As String
        Dim strReturn As String = ""
        ' The value is trimmed and compared without case, so " TRUE " gives "Y"; anything else,
        ' including Nothing, gives "N".
        If Trim(strVal).ToLower = "true" Then
            strReturn = "Y"
        Else
            strReturn = "N"
        End If

        Return strReturn
    End Function
    ' =================================================================================================================
    ' * 기능 : "y/Y/1/True/true"를 True로 변환
    ' * 개요 : 
    ' * 이력 : 2014년 6월
    ' =================================================================================================================
    Public Shared Sub setTrueFalse(ByRef chk As CheckBox, ByVal strTrueFalse As String)
        ' The box is cleared first, so blank or Nothing input leaves it unchecked.
        Dim strBuff As String = Trim(strTrueFalse)

        chk.Checked = False
        If strBuff <> "" Then
            ' "true" and "y" match in any case and "1" exactly; every other value unchecks the
            ' box.
            If strBuff.ToLower = "true" Or strBuff = "1" Or strBuff.ToLower = "y" Then
                chk.Checked = True
            Else
                chk.Checked = False
            End If
        End If
    End Sub
    ' =================================================================================================================
    ' * 기능 : 메서드 호출 지정시간 대기
    ' * 개요 : threadCheckUpdate()메서드에서 호출
    ' * 이력 : 최초작성 2010년 2월
    ' =================================================================================================================
    Private Shared m_nMilliSecondsForWait As Integer = 0 ' 대기시간
    ''' <summary>
    ''' Starts unsignaled; waitSeconds resets it before each wait so an earlier Set cannot release
    ''' the next caller at once.
    ''' </summary>
    Private Shared m_Wait As New System.Threading.ManualResetEvent(False)
    Private Shared m_threadForWait As System.Threading.Thread
    ''' <summary>
    ''' Runs on the background thread: sleeps for the shared delay and then signals the event that
    ''' waitSeconds is blocked on.
    ''' </summary>
    Shared Sub threadCheckUpdate_Method()
        System.Threading.Thread.Sleep(m_nMilliSecondsForWait)
        m_Wait.Set()
    End Sub
    ' =================================================================================================================
    ' * 기능 : 지정시간 대기
    ' * 개요 : 처리 후 지정된 시간만큼 대기. 메인화면으로 나갈때 지정된 시간만큼 대기 후 프로그램을 종료하는데 사용
    ' * 이력 : 최초작성 2010년 2월
    ' =================================================================================================================
    Public Shared Sub waitSeconds(ByVal dSeconds As Double)
        ' Seconds become milliseconds in the shared field, which the thread reads after it starts:
        ' 1.5 gives 1500.
        m_nMilliSecondsForWait = dSeconds * 1000
        m_Wait.Reset()
        m_threadForWait = New Threading.Thread(AddressOf threadCheckUpdate_Method)
        With m_threadForWait
            ' As a background thread it does not keep the process alive if the application exits
            ' during the wait.
            .IsBackground = True
            .Start()
        End With
        ' The calling thread blocks here until the sleeper signals, so a call from the UI thread
        ' freezes the window for the whole delay.
        m_Wait.WaitOne()
    End Sub

    ' =================================================================================================================
    ' * 기능 : 해당날짜가 속한 년도의 첫째날를 전달
    ' * 개요 : 
    ' * 이력 : 최초작성 2010년 2월
    ' =================================================================================================================
    Public Shared Function setFirstDayInYear(ByVal sDate As Date) As Date
        ' Builds "yyyy-01-01" for the date's year and parses it back, so the time of day is
        ' dropped.
        Dim eDate As Date
        eDate = Date.Parse(Format(sDate.Year, "0000") & "-01-01")

        Return eDate
    End Function
    ' =================================================================================================================
    ' * 기능 : 해당날짜가 속한 달의 첫째날를 전달
    ' * 개요 : 
    ' * 이력 : 최초작성 2010년 2월
    ' =================================================================================================================
    Public Shared Function setFirstDayInMonth(ByVal sDate As Date) As Date
        ' Same approach as setFirstDayInYear, with the month kept and the day set to 01.
        Dim eDate As Date
        eDate = Date.Parse(Format(sDate.Year, "0000") & "-" & Format(sDate.Month, "00") & "-" & "01")

        Return eDate
    End Function
    ' =================================================================================================================
    ' * 기능 : 해당날짜가 속한 달의 말일을 전달
    ' * 개요 : 
    ' * 이력 : 최초작성 2010년 2월
    ' =================================================================================================================
    Public Shared Function setLastDayInMonth(ByVal sDate As Date) As Date
        Dim eDate As Date
        ' Date.DaysInMonth gives the last day, so February of a leap year ends on 29.
        eDate = Date.Parse(Format(sDate.Year, "0000") & "-" & Format(sDate.Month, "00") & "-" & Format(Date.DaysInMonth(sDate.Year, sDate.Month), "00"))

        Return eDate
    End Function
    ' =================================================================================================================
    ' * 기능 : 문자열의 바이트수를 계산
    ' * 개요 : 한글2바이트
    ' * 이력 : 최초작성 2010년 2월
    ' =================================================================================================================
    Public Shared Function LenByte(ByVal strVal As String) As Integer
        ' Counts a character as 2 bytes when its Asc code has a magnitude above 255 and as 1
        ' otherwise; under a Korean code page "가a" gives 3.
        Dim nCharCode As Integer
        Dim nByteLen As Integer = 0
        Dim i As Integer = 0

        ' Nothing equals "" in this comparison, so both return 0.
        If strVal = "" Then Return 0
        For i = 1 To strVal.Length
            nCharCode = Asc(Mid(strVal, i, 1))
            If (Math.Abs(nCharCode) > 255) Then
                nByteLen = nByteLen + 2
            Else
                nByteLen = nByteLen + 1
            End If
        Next

        Return nByteLen
    End Function
    ' =================================================================================================================
    ' * 기능 : DB쿼리를 위해서 날짜를 스트링으로 변환
    ' * 개요 : 
    ' * 이력 : 최초작성 2010년 2월
    ' =================================================================================================================
    Public Shared Function getStrDateFull(ByVal dt날짜 As Date, Optional ByVal bUseQT As Boolean = True) As String
        ' DatabaseManager.DATE_QT is put around the value unless bUseQT is False.
        Dim strQT As String = DatabaseManager.DATE_QT

        If bUseQT = False Then
            strQT = ""
        End If

        ' The "u" format gives "yyyy-MM-dd HH:mm:ssZ" without converting to UTC; removing the Z
        ' leaves a plain local date and time.
        Return strQT & dt날짜.ToString("u").Replace("Z", "") & strQT
    End Function
    ' =================================================================================================================
    ' * 기능 : DB쿼리를 위해서 날짜를 스트링으로 변환. 
    ' * 개요 : 
    ' * 이력 : 최초작성 2010년 2월
    ' =================================================================================================================
    Public Shared Function getStrDate(ByVal dt날짜 As Date, Optional ByVal bUseQT As Boolean = True) As String
        ' ToShortDateString follows the current culture, so the layout of the result depends on
        ' the machine's settings, unlike getStrDate2.
        Dim strREs As String = dt날짜.ToShortDateString
        If bUseQT Then strREs = DatabaseManager.DATE_QT & strREs & DatabaseManager.DATE_QT
        Return strREs
    End Function
    ' =================================================================================================================
    ' * 기능 : DB쿼리를 위해서 시간을 스트링으로 변환. 
    ' * 개요 : 
    ' * 이력 : 최초작성 2010년 9월
    ' =================================================================================================================
    Public Shared Function getStrTime(ByVal dt날짜 As Date) As String
        ' Always quoted with DATE_QT; the time layout follows the current culture.
        Return DatabaseManager.DATE_QT & dt날짜.ToShortTimeString & DatabaseManager.DATE_QT
    End Function
    ' =================================================================================================================
    ' * 기능 : DB쿼리를 위해서 날짜를 스트링으로 변환. -없음.
    ' * 개요 : 
    ' * 이력 : 최초작성 2010년 2월
    ' =================================================================================================================
    Public Shared Function getStrDate2(ByVal dt날짜 As Date, Optional ByVal bUseQT As Boolean = False) As String
        ' yyyyMMdd with no separators, unquoted by default.
        Dim strREs As String = Format(dt날짜.Year, "0000") & Format(dt날짜.Month, "00") & Format(dt날짜.Day, "00")
        If bUseQT Then strREs = DatabaseManager.DATE_QT & strREs & DatabaseManager.DATE_QT
        Return strREs
    End Function
    ' =================================================================================================================
    ' * 기능 : DB쿼리를 위해서 날짜를 스트링으로 변환. -없음.
    ' * 개요 : 
    ' * 이력 : 최초작성 2010년 4월
    ' =================================================================================================================
    Public Shared Function getStrDateTime2(ByVal dt날짜 As Date, Optional ByVal bUseQT As Boolean = False) As String
        ' yyyyMMddHHmmss, 14 digits, the long form getStr2DateTime reads back.
        Dim strREs As String = Format(dt날짜.Year, "0000") & Format(dt날짜.Month, "00") & Format(dt날짜.Day, "00") & Format(dt날짜.Hour, "00") & Format(dt날짜.Minute, "00") & Format(dt날짜.Second, "00")
        If bUseQT Then strREs = DatabaseManager.DATE_QT & strREs & DatabaseManager.DATE_QT
        Return strREs
    End Function
    Public Shared Function getStrDateTime3(ByVal dt날짜 As Date, Optional ByVal bUseQT As Boolean = False) As String
        ' yyyyMMddHHmm, 12 digits, without seconds.
        Dim strREs As String = Format(dt날짜.Year, "0000") & Format(dt날짜.Month, "00") & Format(dt날짜.Day, "00") & Format(dt날짜.Hour, "00") & Format(dt날짜.Minute, "00")
        If bUseQT Then strREs = DatabaseManager.DATE_QT & strREs & DatabaseManager.DATE_QT
        Return strREs
    End Function
    ' =================================================================================================================
    ' * 기능 : 8자 또는 14자의 date문자열을 datetime 형으로 변환
    ' * 개요 : 
    ' * 이력 : 최초작성 2010년 4월
    ' =================================================================================================================
    Public Shared Function getStr2DateTime(ByVal strDatetime As String) As Date
        ' Reads an 8-digit yyyyMMdd or a 14-digit yyyyMMddHHmmss string by inserting separators
        ' and parsing.
        Dim strBuff As String
        strDatetime = Trim(strDatetime)
        If strDatetime = "" Then
            ' Blank or Nothing input gives the minimum Date instead of throwing.
            Return Date.Parse("0001-01-01 00:00:00")
        End If

        ' Any length above 8 is cut as 14 digits; parsing fails when the time part is shorter than
        ' that.
        If strDatetime.Length > 8 Then
            strBuff = Mid(strDatetime, 1, 4) & "-" & Mid(strDatetime, 5, 2) & "-" & Mid(strDatetime, 7, 2) & " " & Mid(strDatetime, 9, 2) & ":" & Mid(strDatetime, 11, 2) & ":" & Mid(strDatetime, 13, 2)
            Return Date.Parse(strBuff)
        Else
            ' Eight digits give midnight on that day.
            strBuff = Mid(strDatetime, 1, 4) & "-" & Mid(strDatetime, 5, 2) & "-" & Mid(strDatetime, 7, 2)
            Return Date.Parse(strBuff)
        End If

    End Function
    ' =================================================================================================================
    ' * 기능 : DB쿼리를 위해서 날짜를 스트링으로 변환. ...년...월...일
    ' * 개요 : 
    ' * 이력 : 최초작성 2010년 2월
    ' =================================================================================================================
    Public Shared Function getStrDate년월일(ByVal dt날짜 As Date, Optional ByVal bUseQT As Boolean = False) As String
        ' Month and day are written without leading zeros; the year keeps four digits.
        Dim strREs As String = Format(dt날짜.Year, "0000") & "년 " & Format(dt날짜.Month, "0") & "월 " & Format(dt날짜.Day, "0") & "일"
        ' The quote here is a plain apostrophe, not DatabaseManager.DATE_QT as in the other date
        ' helpers.
        If bUseQT Then strREs = "'" & strREs & "'"
        Return strREs
    End Function
    ' =================================================================================================================
    ' * 기능 : 해당년도의 첫째날. ex) 2010-01-01
    ' * 개요 : 
    ' * 이력 : 최초작성 2010년 2월
    ' =================================================================================================================
    Public Shared Function getStr기초일자(ByVal dt날짜 As Date) As String
        ' Always quoted with DATE_QT, unlike getStr월초 which returns the bare text.
        Dim strREs As String = Format(dt날짜.Year, "0000") & "-01-01"

        strREs = DatabaseManager.DATE_QT & strREs & DatabaseManager.DATE_QT
        Return strREs
    End Function
    ' =================================================================================================================
    ' * 기능 : 해당년도의 마지막날. ex) 2010-12-31
    ' * 개요 : 
    ' * 이력 : 최초작성 2010년 2월
    ' =================================================================================================================
    Public Shared Function getStr기말일자(ByVal dt날짜 As Date) As String
        ' Always quoted with DATE_QT; December 31 is fixed, so only the year comes from the date.
        Dim strREs As String = Format(dt날짜.Year, "0000") & "-12-31"

        strREs = DatabaseManager.DATE_QT & strREs & DatabaseManager.DATE_QT
        Return strREs
    End Function
    ' =================================================================================================================
    ' * 기능 : 해당년월의 첫째날. ex) 2010-01-01
    ' * 개요 : 
    ' * 이력 : 최초작성 2010년 2월
    ' =================================================================================================================
    Public Shared Function getStr월초(ByVal dt날짜 As Date) As String
        ' Never quoted; month padded to two digits.
        Return Format(dt날짜.Year, "0000") & "-" & Format(dt날짜.Month, "00") & "-01"
    End Function
    ' =================================================================================================================
    ' * 기능 : 해당년월의 마지막날. ex) 2010-12-31
    ' * 개요 : 
    ' * 이력 : 최초작성 2010년 2월
    ' =================================================================================================================
    Public Shared Function getStr월말(ByVal dt날짜 As Date) As String
        ' Never quoted; the last day comes from Date.DaysInMonth, so leap years are handled.
        Return Format(dt날짜.Year, "0000") & "-" & Format(dt날짜.Month, "00") & "-" & Format(Date.DaysInMonth(dt날짜.Year, dt날짜.Month), "00")
    End Function
    ' =================================================================================================================
    ' * 기능 : String변수 초기화
    ' * 개요 : 
    ' * 이력 : 최초작성 2010년 2월
    ' =================================================================================================================
    Public Shared Sub initDim(ByRef strDim() As String)
        Dim nCnt As Integer = 0

        ' An empty array has UBound -1, so the loop does nothing.
        For nCnt = 0 To UBound(strDim, 1)
            strDim(nCnt) = ""
        Next
    End Sub
    ' =================================================================================================================
    ' * 기능 : Integer변수 초기화
    ' * 개요 : 
    ' * 이력 : 최초작성 2010년 2월
    ' =================================================================================================================
    Public Shared Sub initDim(ByRef strDim() As Integer)
        Dim nCnt As Integer = 0

        ' Sets every element to 0 with the same bounds rule as the String version.
        For nCnt = 0 To UBound(strDim, 1)
            strDim(nCnt) = 0
        Next
    End Sub
    ' =================================================================================================================
    ' * 기능 : 윈도우 제목설정
    ' * 개요 : 
    ' * 이력 : 최초작성 2010년 2월
    ' =================================================================================================================
    Public Shared Sub set윈도우제목(ByRef frm As Form, ByVal strTitle As String)
        ' The title shows the company name and business number from g_작업환경 after the screen title,
        ' so every form carries the current company.
        frm.Text = strTitle & " (" & g_작업환경.회사정보.상호 & ", " & g_작업환경.회사정보.사업자번호 & ")"
        ' The icon is loaded from TALBENEX.ICO in the startup folder; the file must exist there or
        ' the Icon constructor throws.
        frm.Icon = New Icon(Application.StartupPath & "\" & "TALBENEX.ICO")
    End Sub
    ' =================================================================================================================
    ' * 기능 : 윈도우 최대화
    ' * 개요 : 
    ' * 이력 : 최초작성 2010년 2월
    ' =================================================================================================================
    Public Shared Sub setMaximize(ByRef frm As Form)
        ' Only maximizes when the configuration asks for it; otherwise the form's window state is
        ' left as it is.
        If g_작업환경.b창최대화 Then
            frm.WindowState = FormWindowState.Maximized
        End If
    End Sub
    ' =================================================================================================================
    ' * 기능 : 한글금액으로 변환
    ' * 개요 : 
    ' * 이력 : 최초작성 2010년 2월
    ' =================================================================================================================
    Public Shared Function get한글금액(ByVal dVal As Double) As String
        ' Writes a whole amount in Korean digit words with units up to 천억. 12030000 becomes
        ' "일천이백삼만원": each digit's word is followed by the unit for its position from the right.
        Dim strResult As String = ""
        Dim strVal As String
        Dim stremp As String
        Dim strArray() As String
        Dim nCnt As Integer = 0
        Dim nSize As Integer = 0

        ' The amount is first rounded to a whole number with the configured method, so decimals
        ' never reach the digit table.
        strVal = CType(round(dVal), String)
        stremp = ""
        nSize = strVal.Length
        strArray = New String() {"", "일", "이", "삼", "사", "오", "육", "칠", "팔", "구", "십"}
        For nCnt = 0 To nSize - 1
            ' Each digit indexes the word table; 0 maps to "", so a zero digit and its unit are
            ' skipped, and 1 is written as "일", giving "일천" rather than "천".
            stremp = strArray(CType(strVal.Substring(nCnt, 1), Integer))
            ' nSize - nCnt is the digit's position from the right: 1 is the ones place, 5 the 만
            ' place, 9 the 억 place.
            Select Case nSize - nCnt
                Case 12
                    If stremp = "" Then
                    Else
                        stremp = stremp & "천"
                    End If
                Case 11
                    If stremp = "" Then
                    Else
                        stremp = stremp & "백"
                    End If
                Case 10
                    If stremp = "" Then
                    Else
                        stremp = stremp & "십"
                    End If
                Case 9
                    ' 억 is appended at its position whatever the digit is, because it marks the
                    ' group boundary. 만 is appended only when its group has a nonzero digit.
                    stremp = stremp & "억"
                Case 8
                    If stremp = "" Then
                    Else
                        stremp = stremp & "천"
                    End If
                Case 7
                    If stremp = "" Then
                    Else
                        stremp = stremp & "백"
                    End If
                Case 6
                    If stremp = "" Then
                    Else
                        stremp = stremp & "십"
                    End If
                Case 5
                    ' Looks at the up to four digits from position 8 down to this one; for
                    ' "12030000" that is "1203", not zero, so "만" is written, while for 100000000
                    ' the group "0000" leaves it out.
                    If CLng(strVal.Substring(Math.Max(0, nCnt - 3), Math.Min(nCnt, 3) + 1)) <> 0 Then
                        stremp = stremp & "만"
                    End If
                Case 4
                    If stremp = "" Then
                    Else
                        stremp = stremp & "천"
                    End If
                Case 3
                    If stremp = "" Then
                    Else
                        stremp = stremp & "백"
                    End If
                Case 2
                    If stremp = "" Then
                    Else
                        stremp = stremp & "십"
                    End If
                Case 1
                    ' "원" closes the amount even when the ones digit is 0, since its word is then
                    ' "".
                    stremp = stremp & "원"
            End Select
            strResult = strResult & stremp
        Next
        Return strResult
    End Function
    ' =================================================================================================================
    ' * 기능 : 사업자번호를 포맷에 맞게 변경
    ' * 개요 : 
    ' * 이력 : 최초작성 2010년 2월
    ' =================================================================================================================
    Public Shared Function getSplit사업자번호(ByVal str사업자구분 As String, ByVal str사업자번호 As String) As String
        ' Formats a business number by type code: "01" as 3-2-5 digits, "02" and "03" as 6-7. An
        ' unknown code gives "".
        Dim strREs As String = ""

        If str사업자번호 <> "" Then
            Select Case str사업자구분
                Case "01"
                    strREs = Mid(str사업자번호, 1, 3) & "-" & Mid(str사업자번호, 4, 2) & "-" & Mid(str사업자번호, 6, 5)
                Case "02"
                    strREs = Mid(str사업자번호, 1, 6) & "-" & Mid(str사업자번호, 7, 7)
                Case "03"
                    strREs = Mid(str사업자번호, 1, 6) & "-" & Mid(str사업자번호, 7, 7)
            End Select
            ' An empty or Nothing number skips this Return and reaches the end of the function,
            ' which returns Nothing.
            Return strREs
        End If
    End Function
    ' =================================================================================================================
    ' * 기능 : 불린값 ("true","false")을 Byte형 1,0으로 변환
    ' * 개요 : 
    ' * 이력 : 최초작성 2010년 3월
    ' =================================================================================================================
    Public Shared Function getStr10(ByVal bVal As Boolean) As String
        If bVal = True Then
            Return "1"
        Else
            Return "0"
        End If
    End Function
    ' =================================================================================================================
    ' * 기능 : 불린값 ("true","false")을 "Y","N"으로 변환
    ' * 개요 : 
    ' * 이력 : 최초작성 2010년 3월
    ' =================================================================================================================
    Public Shared Function getStrYN(ByVal bVal As Boolean) As String
        If bVal = True Then
            Return "Y"
        Else
            Return "N"
        End If
    End Function
    ' =================================================================================================================
    ' * 기능 : true/false로 변환
    ' * 개요 : 실제는 문자열 리턴
    ' * 이력 : 
    ' =================================================================================================================
    Public Shared Function getStrTrueFalse(ByVal strVal As String) As String
        ' The match is exact and case-sensitive: "TRUE" or " y" give "False".
        Select Case strVal
            Case "y", "Y", "1", "True", "true"
                Return "True"
            Case Else
                Return "False"
        End Select
    End Function
    ' =================================================================================================================
    ' * 기능 : 사업자번호를 포맷에 맞게 변경
    ' * 개요 : 범용주체가 사용중(공동공제 사업자등록번호)
    ' * 이력 : 2014년 6월
    ' =================================================================================================================
    Public Shared Function get사업자번호(ByVal str사업자번호 As String) As String
        Dim strBuffer As String = str사업자번호
        Dim strREs As String = ""

        ' Only a 10-character value with no "-" is reformatted: "1234567890" becomes
        ' "123-45-67890"; anything else comes back unchanged.
        If strBuffer.Length = 10 And InStr(strBuffer, "-") <= 0 Then
            strREs = strBuffer.Substring(0, 3) & "-" & strBuffer.Substring(3, 2) & "-" & strBuffer.Substring(5)
        Else
            strREs = strBuffer
        End If

        Return strREs
    End Function

End Class
