Imports FindSQLServers
Imports Microsoft.Win32

Public Class FindSQLServersTests
    Const Clave As String = "Software\VB and VBA Program Settings\QGIS\db"
    Const Reinicio As String = "/tmp/ShutDown.log"

    <Fact>
    Sub PrimeraActivacionSinServidoresAvisaYCierra()
        Dim aviso As Func(Of String) = Responder("OK")
        Dim frm As New frmFindSQL
        frm.Show()
        Assert.True(Esperar(Function() frm.IsDisposed))
        Assert.Equal("No se encontraron servidores SQL", aviso())
        Assert.Equal(0, frm.cboServer.Items.Count)
    End Sub

    ' The scan finds nothing here, so the server is put in the list before the window opens; the scan then
    ' leaves it selected and the window enabled.
    Private Function AceptarServidor(ByVal servidor As String) As frmFindSQL
        File.Delete(Reinicio)
        Dim frm As New frmFindSQL
        frm.cboServer.Items.Add(servidor)
        frm.Show()
        Assert.True(Esperar(Function() frm.cboServer.SelectedIndex = 0 AndAlso frm.Enabled))
        frm.btAceptar.PerformClick()
        Return frm
    End Function

    ' The only test that writes the key: Mono writes an open key back to disk some time later, which would
    ' bring back a key that another test deleted.
    <Fact>
    Sub AceptarGuardaElServidorYReinicia()
        Registry.CurrentUser.DeleteSubKeyTree(Clave, False)
        ' Answered No, nothing is written and the system is not restarted.
        Dim pregunta As Func(Of String) = Responder("No")
        Assert.True(AceptarServidor("SRV03").IsDisposed)
        Assert.StartsWith("No se encontró la clave 'HKCU\" & Clave & "'", pregunta())
        Assert.Null(Registry.CurrentUser.OpenSubKey(Clave))
        Assert.False(Esperar(Function() File.Exists(Reinicio), 2))

        Responder("Yes")
        AceptarServidor("SRV02")
        Assert.Equal("SRV02", Registry.CurrentUser.OpenSubKey(Clave).GetValue("Server"))

        Dim frm As frmFindSQL = AceptarServidor("SRV01\SQLEXPRESS")
        Assert.True(frm.IsDisposed)
        Assert.Equal("SRV01\SQLEXPRESS", Registry.CurrentUser.OpenSubKey(Clave).GetValue("Server"))
        Assert.True(Esperar(Function() File.Exists(Reinicio) AndAlso File.ReadAllLines(Reinicio).Length = 5))
        Dim argumentos As String() = File.ReadAllLines(Reinicio)
        Assert.Equal({"-r", "-t", "10", "-c"}, argumentos.Take(4))
        Assert.StartsWith("El equipo será reiniciado para aplicar los cambios", argumentos(4))
    End Sub

    <Fact>
    Sub BloqueoFormAlternaEnParejas()
        Using frm As New frmFindSQL
            frm.BloqueoForm(frm)
            Assert.False(frm.Enabled)
            Assert.Same(Cursors.WaitCursor, frm.Cursor)
            frm.BloqueoForm(frm)
            Assert.True(frm.Enabled)
            Assert.Same(Cursors.Default, frm.Cursor)
        End Using
    End Sub

End Class
