' Keeps the data folder and fiscal-year setting for a DBF-based data set, works out from the files
' present which version code applies, and manages one ODBC connection and transaction over it. The
' constructor fills the folder and year, either from its arguments or from folder-specific config.
' openConn then closes any earlier connection, refreshes the version code and picks openVFP or
' openDBF for the folder\year path. canDoQuery reopens on demand. setcmd hands out commands bound
' to the current transaction, and resetCmd releases them.
Option Explicit On

Imports System.data.odbc
Imports System.Environment
Public Class cls장돌공용
    ''' <summary>
    ''' Config key names read by the constructor through cls환경설정.getConfigString폴더별.
    ''' </summary>
    Public Const 변수명_회계연도 = "장돌뷰어_회계연도"
    Public Const 변수명_데이터폴더 = "장돌뷰어_데이터폴더"
    Public Const 변수명_버전종류 = "장돌뷰어_장돌버전종류"

    Public Const 버전종류_WIN As String = "W"
    Public Const 버전종류_DOS As String = "D"
End Class
Public Class cls장돌환경
    Inherits cls장돌공용
    Public Const clsName As String = "장돌환경"
    Public scrid As String = ""
    Public m_str회계연도 As String = ""
    Public m_str데이터폴더 As String = ""
    Public m_str버전종류 As String = ""
    Public m_Conn As OdbcConnection
    Public m_Trans As OdbcTransaction

    Sub New(Optional ByVal scr_id As String = "", Optional ByVal a데이터폴더 As String = "", Optional ByVal a회계연도 As String = "")
        With Me
            .scrid = scr_id
            ' The year is re-read from config only when no folder is passed, so a year passed
            ' alone is overwritten.
            If a데이터폴더 = "" Then
                a데이터폴더 = cls환경설정.getConfigString폴더별(변수명_데이터폴더, "")
                a회계연도 = cls환경설정.getConfigString폴더별(변수명_회계연도, "")
            End If
            .m_str회계연도 = a회계연도
            .m_str데이터폴더 = a데이터폴더
        End With
    End Sub
    Public Sub check장돌버전()
        Dim str As String = m_str데이터폴더 & "\" & m_str회계연도
        ' BGERA.DBF is tested first, so a folder holding both files counts as W. A folder with
        ' neither file gets an empty code.
        If System.IO.File.Exists(str & "\BGERA.DBF") Then
            m_str버전종류 = 버전종류_WIN
            Exit Sub
        End If

        If System.IO.File.Exists(str & "\AGERA.DBF") Then
            m_str버전종류 = 버전종류_DOS
        Else
            m_str버전종류 = ""
        End If
    End Sub
    ''' <summary>
    ''' Any code other than W, including the empty one, goes through openDBF. The earlier connection
    ''' is closed first so a repeated call leaves only one open.
    ''' </summary>
    Public Function openConn() As Boolean
        Call closeConn()

        Call check장돌버전()

        If m_str버전종류 = 버전종류_WIN Then
            Return openVFP(m_conn, m_str데이터폴더 & "\" & m_str회계연도)
        Else
            Return openDBF(m_conn, m_str데이터폴더 & "\" & m_str회계연도)
        End If
    End Function
    Public Function beginTrans() As Boolean
        If m_conn Is Nothing Then Return False
        ' Returns False only when no connection object exists or the call yields Nothing.
        m_Trans = m_Conn.BeginTransaction(IsolationLevel.ReadCommitted)
        If m_Trans Is Nothing Then Return False
        Return True
    End Function
    Public Function commitTrans() As Boolean
        If m_Trans Is Nothing Then Return False
        m_Trans.Commit()
        Return True
    End Function
    Public Sub rollbackTrans()
        If m_Trans Is Nothing Then Exit Sub
        m_Trans.Rollback()
    End Sub

    Public Function canDoQuery() As Boolean
        If m_conn Is Nothing Then Return openConn()

        ' Connecting, Executing and Fetching states return False at once. Closed or Broken run a
        ' full openConn, which also redoes the version check.
        Select Case m_Conn.State
            Case ConnectionState.Closed, ConnectionState.Broken
                Return openConn()
            Case ConnectionState.Open
                Return True
            Case Else
                Return False
        End Select
    End Function
    Public Sub closeConn()
        ' Errors from Close or Dispose are swallowed, so m_Conn is always cleared afterwards.
        Try : If Not m_Conn Is Nothing Then m_conn.Close(): m_conn.Dispose()
        Catch ex As Exception
        End Try
        m_Conn = Nothing
    End Sub

    Public Sub setcmd(ByRef cmd As OdbcCommand, ByRef rd As OdbcDataReader)
        Try : If Not cmd Is Nothing Then cmd.Dispose()
        Catch ex As Exception
        End Try
        ' Needs m_Conn to be non-Nothing. Commands carry m_Trans, which may be Nothing when no
        ' transaction was begun.
        cmd = m_Conn.CreateCommand
        With cmd
            .Transaction = m_Trans
            .CommandTimeout = g_작업환경.DB_TIMEOUT_기본
        End With
    End Sub

    Public Sub resetCmd(ByRef Cmd As OdbcCommand, ByRef Rd As OdbcDataReader)
        Try : If Not Cmd Is Nothing Then Cmd.Dispose()
        Catch ex As Exception
        End Try
        ' The command is disposed first, then the reader is closed if still open. Both caller
        ' variables end as Nothing.
        Try : If Not Rd Is Nothing Then If Not Rd.IsClosed Then Rd.Close()
        Catch ex As Exception
        End Try
        Cmd = Nothing
        Rd = Nothing
    End Sub

    Public Function valid환경설정() As Boolean
        ' Also refreshes m_str버전종류, but the result depends only on folder and year. Blank or
        ' whitespace-only values fail.
        Call check장돌버전()
        If Trim(m_str데이터폴더) = "" Then Return False
        If Trim(m_str회계연도) = "" Then Return False
        Return True
    End Function
End Class
Public Class cls장돌거래처구분
    Public Const 거래처 = 1
    Public Const 소비자 = 2
End Class
