Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Sockets

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the CURP lookup stand-in and points the stand-in browser engine at it, as the README's
''' start command does, for the tests whose path goes through Form2.
''' </summary>
Public Class ConsultaCurp
    Implements IDisposable

    Private ReadOnly servidor As Process

    Public Sub New()
        Dim libre As New TcpListener(IPAddress.Loopback, 0)
        libre.Start()
        Dim puerto As Integer = CType(libre.LocalEndpoint, IPEndPoint).Port
        libre.Stop()
        Dim inicio As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "consultacurp.exe") & """ " & puerto)
        inicio.UseShellExecute = False
        inicio.RedirectStandardOutput = True
        servidor = Process.Start(inicio)
        servidor.StandardOutput.ReadLine()
        Environment.SetEnvironmentVariable("MONO_BROWSER_ENGINE", "webkit")
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & puerto)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        servidor.Kill()
    End Sub
End Class

<CollectionDefinition("consultacurp")>
Public Class ConConsultaCurp
    Implements ICollectionFixture(Of ConsultaCurp)
End Class

<Collection("consultacurp")>
Public Class Form2Tests

    <Fact>
    Public Sub UnaCurpDelRegistroCierraConYesYOtraConNo()
        Using f As New prendario_clientes.Form2 With {.curp = "PELJ900515HDFRPN07"}
            Assert.Equal(DialogResult.Yes, f.ShowDialog())
        End Using
        Using f As New prendario_clientes.Form2 With {.curp = "PELJ900515HDFRPN08"}
            Assert.Equal(DialogResult.No, f.ShowDialog())
        End Using
    End Sub

    <Fact>
    Public Sub UnaConsultaSinRespuestaNoDaLaCurpPorEncontrada()
        Dim cerrado As New TcpListener(IPAddress.Loopback, 0)
        cerrado.Start()
        Dim proxy As IWebProxy = WebRequest.DefaultWebProxy
        WebRequest.DefaultWebProxy = New WebProxy(CType(cerrado.LocalEndpoint, IPEndPoint).ToString())
        cerrado.Stop()
        Try
            Using f As New prendario_clientes.Form2 With {.curp = "PELJ900515HDFRPN07"}
                Assert.Equal(DialogResult.No, f.ShowDialog())
            End Using
        Finally
            WebRequest.DefaultWebProxy = proxy
        End Try
    End Sub

End Class
