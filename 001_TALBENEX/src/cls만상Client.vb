' Construction stores the id in shared scrid, then connects a TCP socket to an endpoint made from
' an IPv4 socket address and closes it on leaving Using.
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Public Class cls만상Client


    ''' <summary>
    ''' Shared, so every new instance overwrites it for all.
    ''' </summary>
    Public Shared scrid As String
    Public Const clsName = "만상Client"
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id


        Dim serverEP As EndPoint
        Dim serverAddr As SocketAddress
        serverAddr = New SocketAddress(AddressFamily.InterNetwork, 1024)
        Using clientSock As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)

            serverEP = serverEP.Create(serverAddr)
            clientSock.Connect(serverEP)
        End Using

    End Sub
End Class
