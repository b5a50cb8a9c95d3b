Imports System.Threading
Imports Xunit.Abstractions

<Assembly: Xunit.TestFramework("TALBENEX.Tests.GuardedTestFramework", "TALBENEX.Tests")>

''' <summary>
''' The program answers its errors with modal dialogs (disErrMsg, MsgBox). A dialog that no test
''' closes would hold the whole run; this guard closes any modal form left open for 30 seconds and
''' writes its text to the test output's error stream, so the run goes on and the fault shows.
''' </summary>
Public Class GuardedTestFramework
    Inherits Xunit.Sdk.XunitTestFramework

    Public Sub New(ByVal sink As IMessageSink)
        MyBase.New(sink)
        Dim t As New Thread(AddressOf watch)
        t.IsBackground = True
        t.Start()
    End Sub

    Private Shared Sub watch()
        Dim seen As New Dictionary(Of Form, Date)
        While True
            Thread.Sleep(1000)
            Try
                Dim forms As New List(Of Form)
                For Each f As Form In Application.OpenForms
                    forms.Add(f)
                Next
                For Each f As Form In forms
                    If Not f.Modal OrElse f.IsDisposed Then Continue For
                    If Not seen.ContainsKey(f) Then seen(f) = Date.Now
                    If (Date.Now - seen(f)).TotalSeconds >= 30 Then
                        Console.Error.WriteLine("DialogGuard closed a modal dialog left open: " & f.Text & " " & String.Join(" | ", texts(f)))
                        seen.Remove(f)
                        f.BeginInvoke(New MethodInvoker(AddressOf f.Close))
                    End If
                Next
            Catch ex As Exception
            End Try
        End While
    End Sub

    Private Shared Function texts(ByVal c As Control) As List(Of String)
        Dim l As New List(Of String)
        For Each child As Control In c.Controls
            If child.Text <> "" Then l.Add(child.Text)
            l.AddRange(texts(child))
        Next
        Return l
    End Function
End Class
