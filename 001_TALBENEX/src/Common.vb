' Holds the application-wide state and helpers shared across the program: signed-in employee
' fields, key and message codes, default grid and number limits, mail settings, environment
' objects, and a set of disErrMsg overloads. Each overload shows a modal MessageDialog and then
' writes an event record through cls작업이벤트, reading the worker id from g_작업환경. The accessor
' functions below return connection and endpoint strings, and the nested classes hold shared row
' colours and database-kind codes.
Option Strict Off
Option Explicit On

Module Common

	''' <summary>
	''' Employee session fields, stored module-wide so every form reads the same values.
	''' </summary>
	Public g_str직원번호 As String
	Public g_str직원아이디 As String
	Public g_str직원암호 As String
	Public g_nSecurityLevel As Integer
	Public g_str직원이름 As String

	''' <summary>
	''' Read once, when the module is first used; later changes to the working directory do not
	''' affect it.
	''' </summary>
	Public g_strAppPath As String = System.Windows.Forms.Application.StartupPath

	''' <summary>
	''' WM_KEYFIRST and WM_KEYDOWN share &amp;H100. The S suffix makes these Short literals, which
	''' widen to Integer.
	''' </summary>
	Public Const WM_KEYFIRST As Integer = &H100S
    Public Const WM_KEYDOWN As Integer = &H100S
    Public Const WM_KEYUP As Integer = &H101S
	
	''' <summary>
	''' Digit keys use their character codes, so KEY_0 is 48 and KEY_9 is 57; the remaining KEY_
	''' values follow Windows virtual-key codes.
	''' </summary>
	Public Const KEY_1 As Integer = 49
	Public Const KEY_2 As Integer = 50
	Public Const KEY_3 As Integer = 51
	Public Const KEY_4 As Integer = 52
	Public Const KEY_5 As Integer = 53
	Public Const KEY_6 As Integer = 54
	Public Const KEY_7 As Integer = 55
	Public Const KEY_8 As Integer = 56
	Public Const KEY_9 As Integer = 57
	Public Const KEY_0 As Integer = 48
	
	Public Const KEY_M As Integer = 77
	Public Const KEY_N As Integer = 78
	Public Const KEY_F As Integer = 70
	
	Public Const KEY_BS As Integer = 8
	Public Const KEY_TAB As Integer = 9
	Public Const KEY_ENTER As Integer = 13
	Public Const KEY_ESC As Integer = 27
	Public Const KEY_SPACE As Integer = 32
	
	Public Const KEY_LEFT As Integer = 37
	Public Const KEY_UP As Integer = 38
	Public Const KEY_RIGHT As Integer = 39
	Public Const KEY_DOWN As Integer = 40

	Public Const KEY_INSERT As Integer = 45
	Public Const KEY_DELETE As Integer = 46
	Public Const KEY_HOME As Integer = 36
	Public Const KEY_END As Integer = 35
	Public Const KEY_PGUP As Integer = 33
	Public Const KEY_PGDN As Integer = 34
	Public Const KEY_SCROLLLOCK As Integer = 145
	Public Const KEY_BREAK As Integer = 19
	Public Const KEY_NUMLOCK As Integer = 144
	Public Const KEY_WINDOW As Integer = 92
	Public Const KEY_PROPERTY As Integer = 93
	Public Const KEY_SHIFT As Integer = 16
	Public Const KEY_CTRL As Integer = 17
	Public Const KEY_ALT As Integer = 18
	Public Const KEY_F1 As Integer = 112
	Public Const KEY_F2 As Integer = 113
	Public Const KEY_F3 As Integer = 114
	Public Const KEY_F4 As Integer = 115
	Public Const KEY_F5 As Integer = 116
	Public Const KEY_F6 As Integer = 117
	Public Const KEY_F7 As Integer = 118
	Public Const KEY_F8 As Integer = 119
	Public Const KEY_F9 As Integer = 120
	Public Const KEY_F10 As Integer = 121
	Public Const KEY_F11 As Integer = 122
	Public Const KEY_F12 As Integer = 123
	
	''' <summary>
	''' Two names hold the same default row height of 20, so code using either one gets the same
	''' value.
	''' </summary>
	Public Const SPREAD_기본행_높이 As Integer = 20
	Public Const SPREAD_기본_행높이 As Integer = 20
	
	''' <summary>
	''' These bounds of minus and plus 1E13 are Public fields rather than Const, so any code can
	''' reassign them at run time.
	''' </summary>
	Public MIN_NUMBER As Double = -10000000000000
	Public MAX_NUMBER As Double = 10000000000000
	
	Public dlgMain As frmMain
	
	'-----------------------------------------------------------------------------------------------
	'공통
	'-----------------------------------------------------------------------------------------------
	'기타공통
    Public g_strSMTPServer As String
    Public g_strSMTPLicense As String
    Public g_strSMTPID As String
    Public g_strSMTPPWD As String
    ''' <summary>
    ''' Built when the module initialises; every disErrMsg overload reads 작업자아이디 from it for the log
    ''' record.
    ''' </summary>
    Public g_작업환경 As cls작업환경 = New cls작업환경()
    Public g_장돌환경 As cls장돌환경 = New cls장돌환경("", "", "")

	'-----------------------------------------------------------------------------------------------
	
	Public g_bResetDB As Boolean
	Public g_bCancelDB As Boolean
	
	Public g_bCancelRunProcess As Boolean
	Public g_bCancelRunThread As Boolean
	
	''' <summary>
	''' Reserved code and name pairs wrapped in $$ markers; in each pair the code and the name are
	''' the same text.
	''' </summary>
	Public 거래처코드_재고조정 As String = "$$재고조정$$"
	Public 거래처명_재고조정 As String = "$$재고조정$$"
	
	Public 거래처코드_일반 As String = "$$일반$$"
	Public 거래처명_일반 As String = "$$일반$$"
	
	
	''' <summary>
	''' Overload for plain text messages. A strErrMsg that is not empty (by cls공통.checknull with
	''' "S") replaces strMsg in the dialog. For example, strMsg "Save failed" with strErrMsg ""
	''' shows "Save failed" and logs it in both message fields.
	''' </summary>
	Public Sub disErrMsg(ByVal scrid As String, ByVal strMsg As String, ByVal strErrMsg As String, Optional ByVal nMsgKind As Integer = 0)
		Try
		Dim dlg As New MessageDialog
		
		dlg.ScreenTitle = scrid
		    dlg.m_strMsg = strMsg
            If cls공통.checknull(strErrMsg, "S") <> "" Then
                dlg.m_strMsg = strErrMsg
            End If
            dlg.Exception = Nothing
            dlg.OdbcError = Nothing
            dlg.DataError = Nothing
            dlg.m_nMsgKind = nMsgKind
		' ShowDialog is modal, so the log record is written only after the user closes the dialog.
		dlg.ShowDialog()
            ' Runs after the dialog closes, so it changes only what is logged and not what was
            ' shown.
            If cls공통.checknull(strErrMsg, "S") = "" Then
                strErrMsg = strMsg
            End If
        cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, strErrMsg, strMsg, "4", "", 0)
		Catch ex As Exception
		MsgBox(ex.ToString,MsgBoxStyle.Critical)
		End Try
	End Sub
	
	''' <summary>
	''' Every argument after scrid is optional. When ex0 is given, the dialog shows ex0.Message, and
	''' the log stores ex0.ToString as the detail with strMsg beside it.
	''' </summary>
	Public Sub disErrMsg(ByVal scrid As String, Optional ByVal strMsg As String = "", Optional ByVal ex0 As Exception = Nothing, Optional ByVal nMsgKind As Integer = 0)
		Try
		Dim dlg As New MessageDialog
		
		dlg.ScreenTitle = scrid
            dlg.m_strMsg = strMsg
		    If Not (ex0 Is Nothing) Then
                    dlg.m_strMsg = ex0.Message
                End If
		' Handing the exception object to the dialog lets it work with more than the message text.
		dlg.Exception = ex0
            dlg.OdbcError = Nothing
            dlg.DataError = Nothing
        dlg.m_nMsgKind = nMsgKind
			dlg.ShowDialog()
		    If Not (ex0 Is Nothing) Then
                cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, ex0.ToString, strMsg, "4", "", 0)
            Else
                cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, strMsg, strMsg, "4", "", 0)
            End If
		Catch ex As Exception
		MsgBox(ex.ToString,MsgBoxStyle.Critical)
		End Try
	End Sub
	
	
	''' <summary>
	''' A call that passes an OdbcException binds to this overload rather than the general Exception
	''' one, because VB picks the more specific parameter type.
	''' </summary>
	Public Sub disErrMsg(ByVal scrid As String, ByVal strMsg As String, ByVal ex0 As System.Data.Odbc.OdbcException, Optional ByVal nMsgKind As Integer = 0)
		Try
		Dim dlg As New MessageDialog
		
	        dlg.m_strMsg = strMsg
            ' The display text is built from the first entry in Errors, for example "42S02:
            ' <message>". If Errors(0) cannot be read, the exception goes to the Catch blocks
            ' below.
            If Not (ex0 Is Nothing) Then dlg.m_strMsg = ex0.Errors(0).SQLState & ": " & ex0.Message
	        dlg.Exception = Nothing
            dlg.OdbcError = ex0
            dlg.DataError = Nothing
                dlg.m_nMsgKind = nMsgKind
			dlg.ShowDialog()
		    If Not (ex0 Is Nothing) Then
		        cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, ex0.ToString, strMsg, "4", "", 0)
            Else
		        cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, strMsg, strMsg, "4", "", 0)
            End If
		Catch dx As System.Data.DataException
        MsgBox(dx.ToString, MsgBoxStyle.Critical)
		Catch ex As Exception
		MsgBox(ex.ToString,MsgBoxStyle.Critical)
		End Try
	End Sub
	
	
	
	''' <summary>
	''' Same flow as the ODBC overload, but the dialog shows ex0.Message and the exception is passed
	''' through DataError.
	''' </summary>
	Public Sub disErrMsg(ByVal scrid As String, ByVal strMsg As String, ByVal ex0 As System.Data.DataException, Optional ByVal nMsgKind As Integer = 0)
		Try
		Dim dlg As New MessageDialog
		
        dlg.m_strMsg = strMsg
        If Not (ex0 Is Nothing) Then dlg.m_strMsg = ex0.Message
        dlg.Exception = Nothing
		dlg.OdbcError = Nothing
            dlg.DataError = ex0
        dlg.m_nMsgKind = nMsgKind
		dlg.ShowDialog()
		    If Not (ex0 Is Nothing) Then
                cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, ex0.ToString, strMsg, "4", "", 0)
            Else
                cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, strMsg, strMsg, "4", "", 0)
            End If
		Catch dx As System.Data.DataException
        MsgBox(dx.ToString, MsgBoxStyle.Critical)
		Catch ex As Exception
		MsgBox(ex.ToString,MsgBoxStyle.Critical)
		End Try
	End Sub
	
	
	Private Const __관리자ID As String = "SP[QT" & ChrW(28) & "Z%$#.! '" & ControlChars.Quote & "="
	Private Const __MSDE기본인스턴스 As String = ChrW(127) & "uxk{ry`##.! '" & ControlChars.Quote & "="
	Private Const __MSDE기본ID As String = "AU" & ChrW(22) & "YX_Z%$#.! '" & ControlChars.Quote & "="
	Private Const __MSDE기본PWD As String = ChrW(22) & "U]KNWZnb#.! '" & ControlChars.Quote & "="
	Private Const __디어몰_매출자료URL As String = "ZG@E" & ChrW(12) & ChrW(24) & ChrW(23) & "T[UO\PXn%'" & ControlChars.Quote & "6('+$g(" & ControlChars.Quote & "6b!=44 " & ChrW(12) & "8<%#v1.60"
	Private Const __디어몰_상품정보URL As String = "ZG@E" & ChrW(12) & ChrW(24) & ChrW(23) & "T[UO\PXn%'" & ControlChars.Quote & "6('+$g(" & ControlChars.Quote & "6b) ?5!" & ChrW(12) & "8<%#v1.60"
	
	''' <summary>
	''' Each accessor decodes its constant on every call, with no caching. It returns field 0 of
	''' cls공통.getSplitValue split on a space.
	''' </summary>
	Public Function 관리자ID() As String
		관리자ID = cls공통.getSplitValue(cls공통.decodeString(__관리자ID), " ", 0)
	End Function
	
	Public Function MSDE기본ID() As String
		MSDE기본ID = cls공통.getSplitValue(cls공통.decodeString(__MSDE기본ID), " ", 0)
	End Function
	
	Public Function MSDE기본PWD() As String
		MSDE기본PWD = cls공통.getSplitValue(cls공통.decodeString(__MSDE기본PWD), " ", 0)
	End Function
	
	Public Function MSDE기본인스턴스() As String
		MSDE기본인스턴스 = cls공통.getSplitValue(cls공통.decodeString(__MSDE기본인스턴스), " ", 0)
	End Function
	
	''' <summary>
	''' Unlike the accessors above, this passes the whole decodeString2 result through with no
	''' split.
	''' </summary>
	Public Function 디어몰_매출자료URL() As String
		디어몰_매출자료URL = cls공통.decodeString2(__디어몰_매출자료URL)
	End Function
	
	
	Public Function 디어몰_상품정보URL() As String
		디어몰_상품정보URL = cls공통.decodeString2(__디어몰_상품정보URL)
	End Function
	
	''' <summary>
	''' Returns a fixed literal endpoint. Each URL function here holds its own copy of the host, so
	''' changing the host means editing every one of them.
	''' </summary>
	Public Function 종합쇼핑몰_상품분류URL() As String
        종합쇼핑몰_상품분류URL = _
            "http://www.shopvendor.example/mansang/category.php"
	End Function
	
	'-----------------------------------------------------------------------------------------------
	'쇼핑몰분석
	'-----------------------------------------------------------------------------------------------
	Public Function 종합쇼핑몰_상품정보URL() As String
        종합쇼핑몰_상품정보URL = _
            "http://www.shopvendor.example/mansang/products.php"
	End Function
	
	''' <summary>
	''' Same pattern: a fixed literal endpoint for customer data.
	''' </summary>
	Public Function 종합쇼핑몰_거래처URL() As String
		종합쇼핑몰_거래처URL = _
            "http://www.shopvendor.example/mansang/customer.php"
	End Function
	
	''' <summary>
	''' Fixed literal endpoint for purchase order data.
	''' </summary>
	Public Function 종합쇼핑몰_매입자료URL() As String
		종합쇼핑몰_매입자료URL = _
            "http://www.shopvendor.example/mansang/orderBuy.php"
	End Function
	
	''' <summary>
	''' Fixed literal endpoint for sales order data.
	''' </summary>
	Public Function 종합쇼핑몰_매출자료URL() As String
		종합쇼핑몰_매출자료URL = _
            "http://www.shopvendor.example/mansang/orderSale.php"
	End Function
	
	
	''' <summary>
	''' Shared colours for the summary row types. These fields are not ReadOnly, so assigning to one
	''' changes it for every screen.
	''' </summary>
	Public Class clsCOLOR
		Public Shared 이월 As Color = Color.LightGreen
		Public Shared 일계 As Color = Color.LightGray
		Public Shared 월계 As Color = Color.LightCyan
		Public Shared 기간계 As Color = Color.LightCoral
		Public Shared 누계 As Color = Color.Linen
		''' <summary>
		''' Background and foreground pair for highlighting the current day.
		''' </summary>
		Public Shared 배경_오늘 As Color = Color.Blue
		Public Shared 전경_오늘 As Color = Color.White
	End Class
	
	''' <summary>
	''' Three sets of names map to the same eight kind codes, so a comparison gives the same result
	''' whichever name is used. The Excel entries use "XLS", not "EXCEL".
	''' </summary>
	Public Class clsDB종류
		Public Const DBKIND_MDB As String = "MDB"
        Public Const DBKIND_DBF As String = "DBF"
        Public Const DBKIND_VFP As String = "VFP"
        Public Const DBKIND_EXCEL As String = "XLS"
        Public Const DBKIND_MYSQL As String = "MYSQL"
        Public Const DBKIND_MSSQL As String = "MSSQL"
        Public Const DBKIND_ORACLE As String = "ORACLE"
        Public Const DBKIND_TIBERO As String = "TIBERO"
		
		
		Public Const DB종류_MDB As String = "MDB"
        Public Const DB종류_DBF As String = "DBF"
        Public Const DB종류_VFP As String = "VFP"
        Public Const DB종류_EXCEL As String = "XLS"
        Public Const DB종류_MYSQL As String = "MYSQL"
        Public Const DB종류_MSSQL As String = "MSSQL"
        Public Const DB종류_ORACLE As String = "ORACLE"
        Public Const DB종류_TIBERO As String = "TIBERO"
		
		''' <summary>
		''' Short-name aliases; for example, MsSql and DBKIND_MSSQL are both "MSSQL".
		''' </summary>
		Public Const Mdb As String = "MDB"
        Public Const Dbf As String = "DBF"
        Public Const Vfp As String = "VFP"
        Public Const EXCEL As String = "XLS"
        Public Const MySql As String = "MYSQL"
        Public Const MsSql As String = "MSSQL"
        Public Const ORACLE As String = "ORACLE"
        Public Const TIBERO As String = "TIBERO"
    End Class
	
End Module
