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

    ''' <summary>
    ''' The lookup server process started by the constructor; Dispose kills it, so it lives exactly
    ''' as long as this fixture.
    ''' </summary>
    Private ReadOnly servidor As Process

    ''' <summary>A port on this machine that nothing listens on.</summary>
    Friend Shared Function PuertoLibre() As Integer
        ' Binding to port 0 lets the system pick an unused port, which is read back before the
        ' listener stops; nothing holds the port afterwards, so whoever binds it next may get it
        ' first.
        Dim libre As New TcpListener(IPAddress.Loopback, 0)
        libre.Start()
        PuertoLibre = CType(libre.LocalEndpoint, IPEndPoint).Port
        libre.Stop()
    End Function

    Public Sub New()
        Dim puerto As Integer = PuertoLibre()
        ' The path is quoted so that a base directory with spaces still reaches consultacurp.exe
        ' as one argument, followed by the port.
        Dim inicio As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "consultacurp.exe") & """ " & puerto)
        inicio.UseShellExecute = False
        inicio.RedirectStandardOutput = True
        servidor = Process.Start(inicio)
        ' The server prints its line only after its listener has started, so waiting for that line
        ' keeps any request from arriving before it can be accepted.
        servidor.StandardOutput.ReadLine()
        ' Both variables are process-wide and must be set before any Form2 is built; the proxy
        ' setting sends each HTTP request to the server as an absolute-form request line, which
        ' its Responde accepts.
        Environment.SetEnvironmentVariable("MONO_BROWSER_ENGINE", "webkit")
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & puerto)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        servidor.Kill()
    End Sub
End Class

''' <summary>
''' One ConsultaCurp is shared by every class marked with this collection, and those classes run one
''' after another, since the environment and settings they change belong to the whole process.
''' </summary>
<CollectionDefinition("consultacurp")>
Public Class ConConsultaCurp
    Implements ICollectionFixture(Of ConsultaCurp)
End Class

<Collection("consultacurp")>
Public Class Form2Tests

    <Fact>
    Public Sub UnaCurpDelRegistroCierraConYesYOtraConNo()
        ' The first CURP is expected in registro.txt; the second differs only in its last
        ' character, so the lookup must match the whole CURP.
        Using f As New prendario_clientes.Form2 With {.curp = "PELJ900515HDFRPN07"}
            Assert.Equal(DialogResult.Yes, f.ShowDialog())
        End Using
        Using f As New prendario_clientes.Form2 With {.curp = "PELJ900515HDFRPN08"}
            Assert.Equal(DialogResult.No, f.ShowDialog())
        End Using
    End Sub

    <Fact>
    Public Sub UnaConsultaSinRespuestaNoDaLaCurpPorEncontrada()
        Dim proxy As IWebProxy = WebRequest.DefaultWebProxy
        ' Nothing listens on a port just found free, so a request sent through this proxy gets no
        ' answer.
        WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", ConsultaCurp.PuertoLibre())
        Try
            Using f As New prendario_clientes.Form2 With {.curp = "PELJ900515HDFRPN07"}
                Assert.Equal(DialogResult.No, f.ShowDialog())
            End Using
        Finally
            ' Restored even when the assertion fails, so later tests in the collection still reach
            ' the server.
            WebRequest.DefaultWebProxy = proxy
        End Try
    End Sub

End Class
