' Probes and adjusts the local database setup through the HKLM registry, the file system and the
' service list, using Shared functions only. Driver checks read the ODBC driver list and, for the
' FoxPro driver, the version of the driver file. Instance checks read the SQL Server
' InstalledInstances value, and the port, path and data-root helpers read or write fixed keys
' under one named instance. Most helpers report failure as False or an empty string, some after a
' MsgBox. existMSDE서비스 also stores its answer in cls작업환경.bMSDE서비스존재.
Option Strict Off
Option Explicit On
Imports Microsoft.Win32
Imports System.ServiceProcess
Imports System.Runtime.InteropServices
Imports System.Data.Odbc
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win

Public Class cls시스템환경

Public Const ODBC_KEY As String = "SOFTWARE\ODBC\ODBCINST.INI"
Public Const ODBC_DRIVER_KEY As String = "SOFTWARE\ODBC\ODBCINST.INI\ODBC Drivers"
Public Const VFP_DRIVER As String = "Microsoft Visual FoxPro Driver"
Public Const MYSQL_DRIVER As String = "MySQL ODBC 3.51 Driver"
Public Const MSSQL_DRIVER As String = "SQL Server"
Public Const DRIVER_INSTALLED As String = "installed"
Public Const NAME_DRIVER As String = "Driver"
Public Const NAME_SETUP As String = "Setup"
''' <summary>
''' A driver counts as present only when its value under the ODBC Drivers key trims and lowercases
''' to "installed". A missing value becomes an empty string through CStr and gives False, as does a
''' missing key.
''' </summary>
Public Shared Function existODBCDriver(ByVal strDriver As String) As Boolean
  Dim bExist As Boolean = False
  Dim regKey As RegistryKey
  regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(ODBC_DRIVER_KEY)
  If IsNothing(regKey) Then Return False
  If Trim(CStr(regKey.GetValue(strDriver))).ToLower = DRIVER_INSTALLED Then bExist = True
  regKey.Close()
  Return bExist
End Function

Public Shared Function existMYSQLODBC() As Boolean
  Return existODBCDriver(MYSQL_DRIVER)
End Function

Public Shared Function existMSSQLODBC() As Boolean
  Return existODBCDriver(MSSQL_DRIVER)
End Function

''' <summary>
''' The driver must first be listed. The Driver path is then read from the driver's own subkey and
''' accepted only if that file exists with a major file version of 6 or more, so 6.1 passes and 5.9
''' fails.
''' </summary>
Public Shared Function installedVFPODBC() As Boolean
  If Not existODBCDriver(VFP_DRIVER) Then Return False
  Dim bExist As Boolean
  bExist = False
  Dim regKey As RegistryKey
  regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(ODBC_KEY & "\" & VFP_DRIVER)
  If IsNothing(regKey) Then Return False
  Dim strDriver As String = Trim(CStr(regKey.GetValue(NAME_DRIVER)))
  regKey.Close()
  If (System.IO.File.Exists(strDriver)) Then
    Dim vInfo As System.Diagnostics.FileVersionInfo
    vInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(strDriver)
    If vInfo.FileMajorPart >= 6 Then bExist = True
  End If
  Return bExist
End Function

Public Const MSSQL_KEY As String = "SOFTWARE\Microsoft\Microsoft SQL Server"
Public Const MSSQL_NAME As String = "InstalledInstances"
Public Const MSDE_INSTANCE_MANSANG As String = "MANSANG"
''' <summary>
''' Compares each name in the multi-string InstalledInstances value with strInstanceName using
''' case-sensitive equality. A missing value gives False, and so does any read or conversion error.
''' Paths that opened the key reach exit_, where it is closed.
''' </summary>
Public Shared Function existMSDE(ByVal strInstanceName As String) As Boolean
    Dim bExist As Boolean = False
    Dim regKey As RegistryKey = Nothing
    Try
        regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(MSSQL_KEY)
        If IsNothing(regKey) Then Return False
        Dim strInstance() As String
        Dim i As Integer
        strInstance = CType(regKey.GetValue(MSSQL_NAME), String())
        If strInstance Is Nothing Then GoTo exit_
        For i = 0 To UBound(strInstance)
            If strInstance(i) = strInstanceName Then
                bExist = True
                GoTo exit_
            End If
        Next
    Catch ex As Exception
        bExist = False
    End Try
exit_:
    If Not IsNothing(regKey) Then regKey.Close()
    Return bExist
End Function

Public Shared Function existMSDE_MANSANG() As Boolean
    Return existMSDE(MSDE_INSTANCE_MANSANG)
End Function

''' <summary>
''' Opens the instance's Tcp key for writing and sets both TcpDynamicPorts and TcpPort to the same
''' string, "1435" by default. A missing key returns False without a message. An exception, such as
''' a denied write, shows a message and returns False.
''' </summary>
Public Shared Function changeMSDEPort(Optional ByVal strPort As String = "1435") As Boolean
    Dim bChange As Boolean = False
    Dim regKey As RegistryKey = Nothing
    Try
        Dim sKey As String = "SOFTWARE\Microsoft\Microsoft SQL Server\MANSANG"
        sKey = sKey & "\MSSQLServer"
        sKey = sKey & "\SuperSocketNetLib"
        sKey = sKey & "\Tcp"
        regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(sKey, True)
        If IsNothing(regKey) Then GoTo exit_
        regKey.SetValue("TcpDynamicPorts", strPort)
        regKey.SetValue("TcpPort", strPort)
        bChange = True
    Catch ex As Exception
        bChange = False
        MsgBox(ex.ToString, MsgBoxStyle.Critical)
    End Try
exit_:
    If Not IsNothing(regKey) Then regKey.Close()
    Return bChange
End Function

''' <summary>
''' Returns TcpPort as text, or "" when the key is missing or reading fails. A key without TcpPort
''' also gives "" through CStr(Nothing).
''' </summary>
Public Shared Function getMSDEPort() As String
    Dim regKey As RegistryKey = Nothing
    Dim bExist As Boolean
    Dim strPort As String = Nothing
    bExist = False
    Try
        Dim sKey As String = "SOFTWARE\Microsoft\Microsoft SQL Server\MANSANG"
        sKey = sKey & "\MSSQLServer"
        sKey = sKey & "\SuperSocketNetLib"
        sKey = sKey & "\Tcp"
        regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(sKey)
        If IsNothing(regKey) Then GoTo exit_
        strPort = CStr(regKey.GetValue("TcpPort"))
        bExist = True
    Catch ex As Exception
        bExist = False
        MsgBox(ex.ToString, MsgBoxStyle.Critical)
    End Try
exit_:
    If Not IsNothing(regKey) Then regKey.Close()
    If (Not bExist) Then strPort = ""
    Return strPort
End Function

''' <summary>
''' Returns "" when the Setup key is missing. A missing SQLPath value also yields "" through CStr.
''' </summary>
Public Shared Function getMSDEPath_ManSang() As String
    Dim regKey As RegistryKey
    regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Microsoft SQL Server\MANSANG\Setup")
    If IsNothing(regKey) Then Return ""
    Dim str경로 As String = CStr(regKey.GetValue("SQLPath"))
    regKey.Close()
    Return str경로
End Function

Public Shared Function getMSDEDataRoot_ManSang() As String
    Dim regKey As RegistryKey
    regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Microsoft SQL Server\MANSANG\Setup")
    If IsNothing(regKey) Then Return ""
    Dim str경로 As String = CStr(regKey.GetValue("SQLDataRoot"))
    regKey.Close()
    Return str경로
End Function

''' <summary>
''' Deletes six system database files from a fixed folder under Program Files, each only if it
''' exists. The first failing delete stops the rest and returns False after a message, so a partial
''' deletion is possible.
''' </summary>
Public Shared Function deleteMSDEFiles() As Boolean
    Dim bSuccess As Boolean = False
    Try
        Dim strDataPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
        strDataPath = strDataPath & "\Microsoft SQL Server\MSSQL$MANSANG\Data"
        Dim strFile As String = strDataPath & "\master.mdf"
        If (System.IO.File.Exists(strFile)) Then System.IO.File.Delete(strFile)
        strFile = strDataPath & "\mastlog.ldf"
        If (System.IO.File.Exists(strFile)) Then System.IO.File.Delete(strFile)
        strFile = strDataPath & "\model.mdf"
        If (System.IO.File.Exists(strFile)) Then System.IO.File.Delete(strFile)
        strFile = strDataPath & "\modellog.ldf"
        If (System.IO.File.Exists(strFile)) Then System.IO.File.Delete(strFile)
        strFile = strDataPath & "\msdbdata.mdf"
        If (System.IO.File.Exists(strFile)) Then System.IO.File.Delete(strFile)
        strFile = strDataPath & "\msdblog.ldf"
        If (System.IO.File.Exists(strFile)) Then System.IO.File.Delete(strFile)
        bSuccess = True
    Catch ex As Exception
        bSuccess = False
        MsgBox(ex.ToString, MsgBoxStyle.Critical)
    End Try
    Return bSuccess
End Function

Public Shared Function existMSDE서비스() As Boolean
    Dim i As Integer
    Try
        ' The shared flag is cleared before the scan, so a failure during the scan reports False.
        cls작업환경.bMSDE서비스존재 = False
        Dim sc As System.ServiceProcess.ServiceController
        sc = New System.ServiceProcess.ServiceController("127.0.0.1")
        Dim arr서비스() As ServiceController
        arr서비스 = ServiceController.GetServices
        For i = 0 To UBound(arr서비스)
            ' Names are compared trimmed and uppercased against "MSSQL$" plus Common.MSDE기본인스턴스(),
            ' and the loop stops at the first match.
            If Trim(arr서비스(i).ServiceName).ToUpper = Trim("MSSQL$" & Common.MSDE기본인스턴스()).ToUpper Then
                cls작업환경.bMSDE서비스존재 = True
                Exit For
            End If
        Next
    Catch ex As Exception
        MsgBox(ex.ToString, MsgBoxStyle.Critical)
    End Try
    Return cls작업환경.bMSDE서비스존재
End Function

End Class
