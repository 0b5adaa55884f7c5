' Stand-in for the government CURP lookup, which cannot be reached from here. It listens on
' 127.0.0.1 at the port given as its argument and answers GET /CurpSP/curp2.do?strCurp=X&strTipo=B,
' also in the absolute form that a client sends to its HTTP proxy, from the made-up people in
' registro.txt beside it (one "CURP|NOMBRE" a line).
Module consultacurp

    Sub Main(ByVal args() As String)
        Dim registro As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "registro.txt")
        Dim escucha As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        escucha.Start()
        Console.WriteLine("Escuchando en 127.0.0.1:" & args(0))
        Do
            Using cliente As TcpClient = escucha.AcceptTcpClient()
                Dim flujo As NetworkStream = cliente.GetStream()
                Dim lector As New StreamReader(flujo, Encoding.ASCII)
                Dim peticion As String = lector.ReadLine()
                Do While lector.ReadLine() <> ""
                Loop
                Dim cuerpo() As Byte = Encoding.UTF8.GetBytes(Responde(peticion, registro))
                Dim cabecera() As Byte = Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & _
                    "Content-Type: text/html; charset=utf-8" & vbCrLf & _
                    "Content-Length: " & cuerpo.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                flujo.Write(cabecera, 0, cabecera.Length)
                flujo.Write(cuerpo, 0, cuerpo.Length)
            End Using
        Loop
    End Sub

    ''' <summary>The page for one request line, such as "GET http://host/CurpSP/curp2.do?strCurp=X HTTP/1.1".</summary>
    Function Responde(ByVal peticion As String, ByVal registro As String) As String
        Dim direccion As New Uri(New Uri("http://localhost/"), peticion.Split(" "c)(1))
        Dim curp As String = ""
        For Each parte As String In direccion.Query.TrimStart("?"c).Split("&"c)
            If parte.StartsWith("strCurp=") Then curp = Uri.UnescapeDataString(parte.Substring(8)).Trim.ToUpper
        Next
        If direccion.AbsolutePath = "/CurpSP/curp2.do" Then
            For Each linea As String In File.ReadAllLines(registro)
                Dim campos() As String = linea.Split("|"c)
                If campos(0) = curp Then
                    Return "<html><body><h2>Consulta de CURP</h2><p>CURP: " & WebUtility.HtmlEncode(curp) & _
                        "</p><p>Nombre: " & WebUtility.HtmlEncode(campos(1)) & "</p></body></html>"
                End If
            Next
        End If
        Return "<html><body><h2>Consulta de CURP</h2><p>La CURP " & WebUtility.HtmlEncode(curp) & _
            " no se encuentra en la base de datos.</p></body></html>"
    End Function

End Module
