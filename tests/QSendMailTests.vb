Imports WindowsApplication1

''' <summary>
''' Each test starts its own ServidorSMTP and writes cfg.xml to point at it, so any mail the program
''' sends ends up in that server's queue, where the test can read it.
''' </summary>
Public Class QSendMailTests
    Const Titulo As String = "Envio de documentos por Email"
    ''' <summary>
    ''' The built program is the assembly that holds QSendMail, so cfg.xml is written to the same
    ''' folder that program runs from.
    ''' </summary>
    Private Shared ReadOnly Programa As String = GetType(QSendMail).Assembly.Location
    Private Shared ReadOnly Cfg As String = Path.Combine(Path.GetDirectoryName(Programa), "cfg.xml")

    ' Writes the cfg.xml of the program folder, which SMTPConfig looks for first.
    Private Shared Sub EscribirCfg(ByVal puerto As Integer, Optional ByVal resto As String = "<enablessl>false</enablessl><emailfromalias>Pruebas</emailfromalias>")
        File.WriteAllText(Cfg, "<emailsettings><emailfrom>yo@localhost</emailfrom><emailpass>clave</emailpass><smtpserver>127.0.0.1</smtpserver><smtpport>" & puerto & "</smtpport>" & resto & "</emailsettings>")
    End Sub

    ' Starts the built program in its own process, as the program that calls it does.
    Private Shared Function Iniciar(ByVal lineaDeComandos As String) As Process
        ' The command line is passed in quotes as one argument. It holds the file, recipient and
        ' subject, joined by '&', in that order.
        Return Process.Start("mono", """" & Programa & """ """ & lineaDeComandos & """")
    End Function

    ' Presses a key in the window of that title once it shows. The windows that this process closed leave
    ' the display only when its message loop runs. The key goes to the focused window: bound to a window
    ' that ends on the press, it would stay held on the display.
    Private Shared Sub Tecla(ByVal ventana As String, ByVal tecla As String)
        Application.DoEvents()
        ' The first xdotool run waits until a window whose name matches appears, then activates
        ' it. The name is a pattern, so "SendMail$" matches any title that ends in SendMail. The
        ' second run sends the key without naming a window.
        For Each orden As String In {"search --sync --name """ & ventana & """ windowactivate --sync", "key " & tecla}
            Using xdotool As Process = Process.Start("xdotool", orden)
                ' If the window never shows, the 30-second limit makes the test fail instead of
                ' hang.
                Assert.True(xdotool.WaitForExit(30000))
            End Using
        Next
    End Sub

    <Fact>
    Sub EnviarMandaElCorreoDeLaLineaDeComandosYTermina()
        Dim fichero As String = Path.Combine(Path.GetTempPath(), "informe.txt")
        File.WriteAllText(fichero, "contenido del informe")
        Using servidor As New ServidorSMTP
            EscribirCfg(servidor.Puerto)
            Using proceso As Process = Iniciar(fichero & "&ana@example.com&Factura")
                ' Return in the main window sends the mail. A second Return then closes the window
                ' whose title ends in SendMail, and after that the process ends.
                Tecla(Titulo, "Return")
                Tecla("SendMail$", "Return")
                Assert.True(proceso.WaitForExit(30000))
            End Using
            ' Exactly one message must have arrived. Its text is everything the client sent after
            ' DATA, headers included.
            Dim correo As String = Assert.Single(servidor.Mensajes)
            Assert.Contains("From: ""Pruebas"" <yo@localhost>", correo)
            Assert.Contains("To: ana@example.com", correo)
            Assert.Contains("Subject: Factura", correo)
            Assert.Contains("informe.txt", correo)
            ' The attachment travels as the Base64 form of the file's UTF-8 bytes.
            Assert.Contains(Convert.ToBase64String(Text.Encoding.UTF8.GetBytes("contenido del informe")), correo)
        End Using
    End Sub

    <Fact>
    Sub EnviarSinDestinatarioAvisaYDejaElFormularioActivo()
        Using servidor As New ServidorSMTP
            EscribirCfg(servidor.Puerto)
            Using frm As New QSendMail
                frm.Show()
                ' Responder is set up before the click because PerformClick doesn't return until
                ' the modal message box is answered.
                Dim aviso As Func(Of String) = Responder("OK")
                frm.Button1.PerformClick()
                Assert.StartsWith("Error en el envio:", aviso())
                Assert.True(frm.Enabled)
            End Using
            ' The queue is still empty after the window is disposed, so no mail went out later
            ' either.
            Assert.Empty(servidor.Mensajes)
        End Using
    End Sub

    <Fact>
    Sub CancelarTerminaSinEnviar()
        Using servidor As New ServidorSMTP
            EscribirCfg(servidor.Puerto)
            Using proceso As Process = Iniciar("ninguno.txt&ana@example.com&Factura")
                ' Escape closes the main window without sending, so the file named on the command
                ' line never has to exist.
                Tecla(Titulo, "Escape")
                Assert.True(proceso.WaitForExit(30000))
            End Using
            Assert.Empty(servidor.Mensajes)
        End Using
    End Sub

    <Fact>
    Sub SMTPConfigLeeCfgXmlOUsaLosValoresPropios()
        ' Port 2626 and SSL on differ from the built-in 25 and off, so these asserts show the
        ' values came from the file.
        EscribirCfg(2626, "<enablessl>true</enablessl><emailfromalias>Pruebas</emailfromalias>")
        Dim leido As New SMTPConfig
        Assert.Equal({"yo@localhost", "clave", "127.0.0.1", "Pruebas"}, {leido.USER, leido.PASS, leido.HOST, leido.FROMALIAS})
        Assert.Equal(2626, leido.PORT)
        Assert.True(leido.SSL)

        ' Without the alias all that was read stays, and the alias is the built-in one.
        EscribirCfg(2626, "<enablessl>true</enablessl>")
        Dim incompleto As New SMTPConfig
        Assert.Equal({"yo@localhost", "clave", "127.0.0.1", "Servidor de Documentos"}, {incompleto.USER, incompleto.PASS, incompleto.HOST, incompleto.FROMALIAS})
        Assert.Equal(2626, incompleto.PORT)

        ' With no cfg.xml present, every value checked below is a built-in one.
        File.Delete(Cfg)
        Dim propio As New SMTPConfig
        Assert.Equal({"sistemas@correo.example", "mail.correo.example", "Servidor de Documentos"}, {propio.USER, propio.HOST, propio.FROMALIAS})
        Assert.Equal(25, propio.PORT)
        Assert.False(propio.SSL)
    End Sub

    <Fact>
    Sub BotonFicheroPoneElElegidoEnFichero()
        Dim fichero As String = Path.Combine(Path.GetTempPath(), "elegido.txt")
        File.WriteAllText(fichero, "x")
        Using frm As New QSendMail
            frm.Show()
            ' The handler is registered before the click, and its timer ticks inside the modal
            ' loop of the file dialog. It types the path into the editable combo box and presses
            ' Open.
            AlAbrirse("DialogForm", Sub(f)
                                        Controles(f).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fichero
                                        Pulsar(f, "Open")
                                    End Sub)
            frm.btFichero.PerformClick()
            Assert.Equal(fichero, frm.txtFile.Text)
        End Using
    End Sub

    <Fact>
    Sub AlActivarseQuedaEncima()
        Using frm As New QSendMail
            frm.Show()
            ' TopMost is set when the window is activated, so the test pumps the message loop
            ' until that happens.
            Assert.True(Esperar(Function() frm.TopMost))
        End Using
    End Sub

End Class
