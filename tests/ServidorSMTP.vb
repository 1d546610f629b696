Imports System.Net
Imports System.Net.Sockets

' The tests' own SMTP server on 127.0.0.1: it accepts every message and keeps what came after DATA.
Class ServidorSMTP
    Implements IDisposable
    ''' <summary>
    ''' The queue is concurrent because the listener thread fills it while the test thread reads it.
    ''' </summary>
    Public ReadOnly Mensajes As New Concurrent.ConcurrentQueue(Of String)
    Public ReadOnly Puerto As Integer
    ''' <summary>
    ''' Port 0 lets the system choose a free port, which the constructor then reads back into
    ''' Puerto.
    ''' </summary>
    Private ReadOnly Escucha As New TcpListener(IPAddress.Loopback, 0)

    Sub New()
        Escucha.Start()
        Puerto = CType(Escucha.LocalEndpoint, IPEndPoint).Port
        ' As a background thread, it doesn't keep the test process alive.
        Dim hilo As New Threading.Thread(AddressOf Atender) With {.IsBackground = True}
        hilo.Start()
    End Sub

    Private Sub Atender()
        Try
            Do
                ' Only one client is served at a time; the next connection is accepted only after
                ' this one sends QUIT or closes.
                Using cliente As TcpClient = Escucha.AcceptTcpClient()
                    Dim lector As New StreamReader(cliente.GetStream())
                    Dim escritor As New StreamWriter(cliente.GetStream()) With {.AutoFlush = True, .NewLine = vbCrLf}
                    escritor.WriteLine("220 pruebas")
                    Dim linea As String = lector.ReadLine()
                    ' Every command except DATA and QUIT gets 250, so the greeting, sender and
                    ' recipient commands all succeed without being checked.
                    Do Until linea Is Nothing OrElse linea.StartsWith("QUIT")
                        If linea.StartsWith("DATA") Then
                            escritor.WriteLine("354 fin con .")
                            Dim datos As New Text.StringBuilder
                            linea = lector.ReadLine()
                            Do Until linea = "."
                                datos.AppendLine(linea)
                                linea = lector.ReadLine()
                            Loop
                            Mensajes.Enqueue(datos.ToString())
                        End If
                        escritor.WriteLine("250 OK")
                        linea = lector.ReadLine()
                    Loop
                    escritor.WriteLine("221 adios")
                End Using
            Loop
        Catch ex As SocketException
            ' Dispose stopped the listener.
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the listener makes the blocked AcceptTcpClient throw, which ends Atender.
        Escucha.Stop()
    End Sub
End Class
