' Declares code sets with no behaviour of their own: command numbers in which each RQ value is
' directly followed by its RS counterpart (RQLOGOUT has none), plus byte-sized result and
' sub-command codes.
Imports System.Runtime.Serialization.Formatters.Soap
Imports System.Runtime.Serialization.Formatters.Binary

Public Enum CommandSequence As Integer
    RQLOGIN = 1
    RSLOGIN = 2
    RQLOGOUT = 3
    RQCANDOWN = 4
    RSCANDOWN = 5
    RQVERINFO = 6
    RSVERINFO = 7
    RQGETFLIST = 8
    RSGETFLIST = 9
    RQGETFILE = 10
    RSGETFILE = 11
    RQCHKANO = 12
    RSCHKANO = 13
End Enum

Public Enum RESULT_CODE As Byte
    NULL_CODE = &H0
    OK_CODE = &H1
    CONT_CODE = &H2
    DONE_CODE = &H4
    INVALID_CODE = &H64
    REFUSE_CODE = &H65
    ERROR_CODE = &HC8
End Enum

''' <summary>
''' START, GET, NEXT and END each occupy a distinct bit (1, 2, 4, 8), whereas RESULT_CODE jumps from
''' 4 to 100, 101 and 200.
''' </summary>
Public Enum SUBCMD_CODE As Byte
    NULL_CODE = &H0
    START_CODE = &H1
    GET_CODE = &H2
    NEXT_CODE = &H4
    END_CODE = &H8
End Enum
