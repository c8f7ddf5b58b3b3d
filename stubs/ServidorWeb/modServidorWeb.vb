' Stand-in (stubs/) for the web servers that Bravavia talks to and this machine can't reach:
' the connection-check site, the update server and the customer's server. It is not those
' servers. It listens on 127.0.0.1 as an HTTP proxy (the program reaches it through the
' http_proxy setting) and answers each GET with the file under its folder of sites named by
' the request's host and path (a path ending in / takes index.html), or 404.
'
' Uso: mono ServidorWeb.exe [puerto (8089)] [carpeta de sitios (sitios)]

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module modServidorWeb

    Sub Main(ByVal pArgumentos() As String)
        Dim lIntPuerto As Integer = If(pArgumentos.Length > 0, CInt(pArgumentos(0)), 8089)
        Dim lStrSitios As String = Path.GetFullPath(If(pArgumentos.Length > 1, pArgumentos(1), "sitios"))
        Dim lListener As New TcpListener(IPAddress.Loopback, lIntPuerto)

        lListener.Start()
        Console.WriteLine("Listening on 127.0.0.1:" & lIntPuerto & ", sites in " & lStrSitios)
        Do
            Dim lCliente As TcpClient = lListener.AcceptTcpClient()
            ThreadPool.QueueUserWorkItem(Sub() AtiendeCliente(lCliente, lStrSitios))
        Loop
    End Sub

    Private Sub AtiendeCliente(ByVal pCliente As TcpClient, ByVal pStrSitios As String)
        Try
            Using pCliente
                Dim lStream As NetworkStream = pCliente.GetStream()
                Dim lLector As New StreamReader(lStream, Encoding.ASCII)
                Dim lStrPeticion() As String = lLector.ReadLine().Split(" "c)
                Dim lStrHost As String = ""
                Dim lStrEncabezado As String = lLector.ReadLine()

                ' Encabezados hasta la línea vacía; el Host sirve cuando la petición no llega por proxy.
                While Not String.IsNullOrEmpty(lStrEncabezado)
                    If lStrEncabezado.StartsWith("Host:", StringComparison.OrdinalIgnoreCase) Then lStrHost = lStrEncabezado.Substring(5).Trim()
                    lStrEncabezado = lLector.ReadLine()
                End While

                Dim lUri As Uri = If(lStrPeticion(1).StartsWith("http://"), New Uri(lStrPeticion(1)), New Uri("http://" & lStrHost & lStrPeticion(1)))
                Dim lStrArchivo As String = Path.GetFullPath(Path.Combine(pStrSitios, lUri.Host, Uri.UnescapeDataString(lUri.AbsolutePath).TrimStart("/"c)))
                If lUri.AbsolutePath.EndsWith("/") Then lStrArchivo = Path.Combine(lStrArchivo, "index.html")

                Dim lBytContenido() As Byte
                Dim lStrEstado As String
                If lStrPeticion(0) = "GET" AndAlso lStrArchivo.StartsWith(pStrSitios & Path.DirectorySeparatorChar) AndAlso File.Exists(lStrArchivo) Then
                    lBytContenido = File.ReadAllBytes(lStrArchivo)
                    lStrEstado = "200 OK"
                Else
                    lBytContenido = Encoding.ASCII.GetBytes("Not Found")
                    lStrEstado = "404 Not Found"
                End If
                Console.WriteLine(lStrPeticion(0) & " " & lUri.ToString() & " -> " & lStrEstado)

                Dim lBytEncabezados() As Byte = Encoding.ASCII.GetBytes("HTTP/1.1 " & lStrEstado & vbCrLf &
                                                                        "Content-Type: application/octet-stream" & vbCrLf &
                                                                        "Content-Length: " & lBytContenido.Length & vbCrLf &
                                                                        "Connection: close" & vbCrLf & vbCrLf)
                lStream.Write(lBytEncabezados, 0, lBytEncabezados.Length)
                lStream.Write(lBytContenido, 0, lBytContenido.Length)
            End Using
        Catch ex As Exception
            Console.WriteLine("*** " & ex.Message)
        End Try
    End Sub

End Module
