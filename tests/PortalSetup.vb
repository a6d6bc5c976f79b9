Imports System.Net
Imports System.Threading

''' <summary>
''' The portal stand-in (stubs/portal), run for the tests on ports 80 and 443, where hosts.sh points
''' the hosts that the program's URLs name. It offers the build and version the tests put in Offered.
''' </summary>
Module PortalSetup
    Public ReadOnly Offered As String = Path.Combine(Path.GetTempPath(), "garnonex-offered")
    Private server As Process

    Sub RunPortal()
        If server IsNot Nothing AndAlso Not server.HasExited Then Return
        Directory.CreateDirectory(Offered)
        Dim portal As String = Path.Combine(TestFolder(), "portal.exe")
        server = Process.Start(New ProcessStartInfo("mono", """" & portal & """ """ & Offered & """") With {.UseShellExecute = False})
        AddHandler AppDomain.CurrentDomain.ProcessExit, AddressOf StopPortal
        For attempt As Integer = 1 To 100
            Try
                Using client As New WebClient()
                    client.DownloadString("http://updates.example/")
                End Using
            Catch ex As WebException When ex.Response IsNot Nothing
                Exit For
            Catch ex As WebException
                Thread.Sleep(100)
            End Try
        Next
    End Sub

    Sub StopPortal()
        If server IsNot Nothing AndAlso Not server.HasExited Then
            server.Kill()
            server.WaitForExit()
        End If
    End Sub
End Module

''' <summary>
''' In place of the portal, answers every HTTPS request with one text, until disposed.
''' </summary>
Class FakePortal
    Implements IDisposable

    Private ReadOnly listener As New HttpListener()

    Sub New(ByVal answer As String)
        StopPortal()
        listener.Prefixes.Add("https://*:443/")
        listener.Start()
        Dim serve As New Thread(
            Sub()
                Try
                    Do
                        Dim context As HttpListenerContext = listener.GetContext()
                        Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes(answer)
                        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
                        context.Response.Close()
                    Loop
                Catch ex As Exception
                    ' The listener was closed.
                End Try
            End Sub)
        serve.IsBackground = True
        serve.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        listener.Close()
    End Sub
End Class
