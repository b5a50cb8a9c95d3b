' Describes fixed-size message layouts as plain classes. Each message has an ID constant and an
' OFFSET/LEN constant pair per field, where each offset is the previous offset plus the previous
' length. TOT_LEN is the end of the last field. String fields start as space-filled strings
' exactly their field length, and one-byte fields are Byte. Except for clsRQLOGOUT, messages come
' in request (RQ) and response (RS) pairs whose IDs differ by one, the request even and the
' response odd, for example &H10 and &H11.
Option Explicit On

''' <summary>
''' Holds only the screen ID passed at construction, which is an empty string when the argument is
''' omitted.
''' </summary>
Public Class clsProtocol
	Public scrid As String
	Sub New(Optional ByVal scr_id As String = "")
		scrid = scr_id
	End Sub
End Class

	
Public Class clsRQLOGIN
	''' <summary>
	''' USERID occupies bytes 0–15 and PASSWORD bytes 16–47, so TOT_LEN is 16 + 32 = 48.
	''' </summary>
	Public Const ID As Integer = &H10
    
	Public Const USERID_OFFSET As Integer = 0
	Public Const USERID_LEN As Integer = 16
	Public Const PASSWORD_OFFSET As Integer = USERID_OFFSET + USERID_LEN
	Public Const PASSWORD_LEN As Integer = 32
	Public Const TOT_LEN As Integer = PASSWORD_OFFSET + PASSWORD_LEN

	''' <summary>
	''' Defaults are strings of spaces of each field's length, 16 and 32, matching USERID_LEN and
	''' PASSWORD_LEN.
	''' </summary>
	Public USERID As String = New String(" ", clsRQLOGIN.USERID_LEN)
	Public PASSWORD As String = New String(" ", clsRQLOGIN.PASSWORD_LEN)
End Class



Public Class clsRSLOGIN
	Public Const ID As Integer = &H11

	Public Const USERID_OFFSET As Integer = 0
	Public Const USERID_LEN As Integer = 16
	''' <summary>
	''' RESULT is a single byte right after the 16-byte USERID, at offset 16, so TOT_LEN is 17.
	''' </summary>
	Public Const RESULT_OFFSET As Integer = USERID_OFFSET + USERID_LEN
	Public Const RESULT_LEN As Integer = 1
	Public Const TOT_LEN As Integer = RESULT_OFFSET + RESULT_LEN

	''' <summary>
	''' Sized with clsRQLOGIN.USERID_LEN rather than this class's own constant. Both are 16, so
	''' changing either length alone makes the default string and this layout disagree.
	''' </summary>
	Public USERID As String = New String(" ", clsRQLOGIN.USERID_LEN)
	Public RESULT As Byte
End Class

Public Class clsRQLOGOUT
	Public Const ID As Integer = &H12

	Public Const USERID_OFFSET As Integer = 0
	Public Const USERID_LEN As Integer = 16
	''' <summary>
	''' There is one field starting at 0, so TOT_LEN equals USERID_LEN, 16.
	''' </summary>
	Public Const TOT_LEN As Integer = USERID_LEN

	Public USERID As String = New String(" ", clsRQLOGIN.USERID_LEN)
End Class


'//////////////////////////////////////////////////////////////////
Public Class clsRQVERINFO
	Public Const ID As Integer = &H30

	Public Const PNAME_OFFSET As Integer = 0
	Public Const PNAME_LEN As Integer = 32
	''' <summary>
	''' FNAME follows the 32-byte PNAME at offset 32, so TOT_LEN is 32 + 128 = 160.
	''' </summary>
	Public Const FNAME_OFFSET As Integer = PNAME_OFFSET + PNAME_LEN
	Public Const FNAME_LEN As Integer = 128
	Public Const TOT_LEN As Integer = FNAME_OFFSET + FNAME_LEN

	Public PNAME As String = New String(" ", clsRQVERINFO.PNAME_LEN)
	Public FNAME As String = New String(" ", clsRQVERINFO.FNAME_LEN)
End Class

Public Class clsRSVERINFO
	Public Const ID As Integer = &H31

	Public Const PNAME_OFFSET As Integer = 0
	Public Const PNAME_LEN As Integer = 32
	Public Const FNAME_OFFSET As Integer = PNAME_OFFSET + PNAME_LEN
	Public Const FNAME_LEN As Integer = 128
	''' <summary>
	''' Offsets accumulate: VERSION at 160, RESULT at 192 and CONTENTS at 193, giving TOT_LEN 193 +
	''' 2048 = 2241.
	''' </summary>
	Public Const VERSION_OFFSET As Integer = FNAME_OFFSET + FNAME_LEN
	Public Const VERSION_LEN As Integer = 32
	Public Const RESULT_OFFSET As Integer = VERSION_OFFSET + VERSION_LEN
	Public Const RESULT_LEN As Integer = 1
	Public Const CONTENTS_OFFSET As Integer = RESULT_OFFSET + RESULT_LEN
	Public Const CONTENTS_LEN As Integer = 2048
	Public Const TOT_LEN As Integer = CONTENTS_OFFSET + CONTENTS_LEN

	Public PNAME As String = New String(" ", clsRSVERINFO.PNAME_LEN)
	Public FNAME As String = New String(" ", clsRSVERINFO.FNAME_LEN)
	Public VERSION As String = New String(" ", clsRSVERINFO.VERSION_LEN)
	Public RESULT As Byte
	''' <summary>
	''' CONTENTS uses this class's own CONTENTS_LEN, so it starts as 2048 spaces.
	''' </summary>
	Public CONTENTS As String = New String(" ", CONTENTS_LEN)
End Class

'//////////////////////////////////////////////////////////////////
Public Class clsRQNOTICE
	Public Const ID As Integer = &H34

	Public Const PNAME_OFFSET As Integer = 0
	Public Const PNAME_LEN As Integer = 32
	Public Const FNAME_OFFSET As Integer = PNAME_OFFSET + PNAME_LEN
	Public Const FNAME_LEN As Integer = 128
	Public Const TOT_LEN As Integer = FNAME_OFFSET + FNAME_LEN

	''' <summary>
	''' Defaults borrow clsRQVERINFO's lengths, which equal this class's own 32 and 128.
	''' </summary>
	Public PNAME As String = New String(" ", clsRQVERINFO.PNAME_LEN)
	Public FNAME As String = New String(" ", clsRQVERINFO.FNAME_LEN)
End Class

Public Class clsRSNOTICE
	Public Const ID As Integer = &H35

	Public Const PNAME_OFFSET As Integer = 0
	Public Const PNAME_LEN As Integer = 32
	Public Const FNAME_OFFSET As Integer = PNAME_OFFSET + PNAME_LEN
	Public Const FNAME_LEN As Integer = 128
	''' <summary>
	''' Same as the version response without VERSION: RESULT at 160 and CONTENTS at 161, so TOT_LEN
	''' is 2209.
	''' </summary>
	Public Const RESULT_OFFSET As Integer = FNAME_OFFSET + FNAME_LEN
	Public Const RESULT_LEN As Integer = 1
	Public Const CONTENTS_OFFSET As Integer = RESULT_OFFSET + RESULT_LEN
	Public Const CONTENTS_LEN As Integer = 2048
	Public Const TOT_LEN As Integer = CONTENTS_OFFSET + CONTENTS_LEN

	Public PNAME As String = New String(" ", clsRSVERINFO.PNAME_LEN)
	Public FNAME As String = New String(" ", clsRSVERINFO.FNAME_LEN)
	Public RESULT As Byte
	Public CONTENTS As String = New String(" ", CONTENTS_LEN)
End Class

'//////////////////////////////////////////////////////////////////
Public Class clsRQCANDOWN
	Public Const ID As Integer = &H20
    
	Public Const PNAME_OFFSET As Integer = 0
	Public Const PNAME_LEN As Integer = 32
	''' <summary>
	''' A single 32-byte field, so TOT_LEN is 32.
	''' </summary>
	Public Const TOT_LEN As Integer = PNAME_LEN

	Public PNAME As String = New String(" ", PNAME_LEN)
End Class

'//////////////////////////////////////////////////////////////////
Public Class clsRSCANDOWN
	Public Const ID As Integer = &H21
    
	Public Const PNAME_OFFSET As Integer = 0
	Public Const PNAME_LEN As Integer = 32
	Public Const RESULT_OFFSET As Integer = PNAME_OFFSET + PNAME_LEN
	Public Const RESULT_LEN As Integer = 1
	''' <summary>
	''' PNAME is followed by a one-byte RESULT at offset 32, so TOT_LEN is 33.
	''' </summary>
	Public Const TOT_LEN As Integer = RESULT_OFFSET + RESULT_LEN

	Public PNAME As String = New String(" ", PNAME_LEN)
	Public RESULT As Byte
End Class

'//////////////////////////////////////////////////////////////////
Public Class clsRQGETFLIST
	Public Const ID As Integer = &H40
    
	Public Const PNAME_OFFSET As Integer = 0
	Public Const PNAME_LEN As Integer = 32
	Public Const VERSION_OFFSET As Integer = PNAME_OFFSET + PNAME_LEN
	Public Const VERSION_LEN As Integer = 32
	''' <summary>
	''' VERSION sits at 32 and the one-byte SUBCMD at 64, so TOT_LEN is 65.
	''' </summary>
	Public Const SUBCMD_OFFSET As Integer = VERSION_OFFSET + VERSION_LEN
	Public Const SUBCMD_LEN As Integer = 1
	Public Const TOT_LEN As Integer = SUBCMD_OFFSET + SUBCMD_LEN

	Public PNAME As String = New String(" ", PNAME_LEN)
	Public VERSION As String = New String(" ", VERSION_LEN)
	Public SUBCMD As Byte
End Class

Public Class clsRSGETFLIST
	Public Const ID As Integer = &H41
    
	Public Const PNAME_OFFSET As Integer = 0
	Public Const PNAME_LEN As Integer = 32
	Public Const VERSION_OFFSET As Integer = PNAME_OFFSET + PNAME_LEN
	Public Const VERSION_LEN As Integer = 32
	Public Const FNAME_OFFSET As Integer = VERSION_OFFSET + VERSION_LEN
	Public Const FNAME_LEN As Integer = 128
	''' <summary>
	''' FNAME sits at 64 and RESULT at 192, so TOT_LEN is 193.
	''' </summary>
	Public Const RESULT_OFFSET As Integer = FNAME_OFFSET + FNAME_LEN
	Public Const RESULT_LEN As Integer = 1
	Public Const TOT_LEN As Integer = RESULT_OFFSET + RESULT_LEN

	Public PNAME As String = New String(" ", PNAME_LEN)
	Public VERSION As String = New String(" ", VERSION_LEN)
	Public FNAME As String = New String(" ", FNAME_LEN)
	Public RESULT As Byte
	''' <summary>
	''' FSIZE has no OFFSET or LEN constants, so it lies outside the TOT_LEN layout above.
	''' </summary>
	Public FSIZE As Integer
End Class
