''' <summary>
''' Lists the SQL Server instances found on the network in a combo box and saves the chosen one for
''' the current user. On first activation the form locks itself with a wait cursor, then a one-shot
''' timer runs the scan and unlocks it. Accepting writes the selection to a fixed HKCU registry
''' value, offering to create the key if it is missing. A delayed restart is scheduled only when
''' that write succeeds.
''' </summary>
Public Class frmFindSQL
    Dim Bloqueo As Boolean

    Public Function AppPath() As String
        Return Application.StartupPath()
    End Function

    ''' <summary>
    ''' Toggles rather than sets, so calls must come in pairs: Activated disables the form and
    ''' Timer1_Tick re-enables it.
    ''' </summary>
    Public Sub BloqueoForm(ByRef frm As System.Windows.Forms.Form)
        If frm.Enabled Then
            frm.Enabled = False
            frm.Cursor = Cursors.WaitCursor
            frm.Refresh()
        Else
            frm.Enabled = True
            frm.Cursor = Cursors.Default
            frm.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Column 0 of the enumerator's table holds the server name and column 1 the instance name; any
    ''' exception yields Nothing.
    ''' </summary>
    Public Function DetectarSQL() As DataTable
        Dim DT As DataTable
        Try
            '   BUSCAR SERVIDORES SQL DENTRO DE LA RED
            Dim factory As System.Data.Common.DbProviderFactory = _
                                        System.Data.Common.DbProviderFactories.GetFactory("System.Data.SqlClient")
            DT = factory.CreateDataSourceEnumerator().GetDataSources()
        Catch ex As Exception
            DT = Nothing
        End Try
        '   DEVUELVE UNA TABLA CON LOS RESULTADOS.
        Return DT
    End Function

    Private Sub mListarServidores()
        Try
            Dim _DSSQL As DataTable = DetectarSQL()
            ' If DetectarSQL returned Nothing, this throws, the empty Catch swallows it, and the
            ' combo stays empty.
            For Each DR As DataRow In _DSSQL.Rows
                ' A null instance is a default instance, listed as the server name alone;
                ' otherwise server SRV with instance SQLEXPRESS gives SRV\SQLEXPRESS.
                If IsDBNull(DR(1)) Then
                    cboServer.Items.Add(Trim(DR(0)))
                Else
                    cboServer.Items.Add(Trim(DR(0)) + "\" + Trim(DR(1)))
                End If
            Next
            _DSSQL = Nothing
        Catch ex As Exception
        End Try

        ' When nothing was found, the form closes itself after the message.
        If cboServer.Items.Count > 0 Then
            cboServer.SelectedIndex = 0
        Else
            MsgBox("No se encontraron servidores SQL", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "")
            Me.Dispose()
        End If
    End Sub

    Private Sub frmFindSQL_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Me.Refresh()
        ' Activated fires whenever the form regains focus, so the flag limits the lock and scan to
        ' the first activation.
        If Not Bloqueo Then
            Bloqueo = True
            BloqueoForm(Me)
            Me.Refresh()
            ' Deferring the blocking enumeration to the timer lets the form repaint in its locked,
            ' wait-cursor state first.
            Timer1.Enabled = True
            Me.Refresh()
        End If
    End Sub

    Private Sub btAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAceptar.Click
        ' The restart applies the saved server, so it is asked for only when the value was written.
        If SaveKey() Then
            Reboot()
        End If
        Me.Dispose()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabled first so the scan runs on one tick only.
        Timer1.Enabled = False
        mListarServidores()
        BloqueoForm(Me)
    End Sub

    Private Function SaveKey() As Boolean
        Dim _Reg As Microsoft.Win32.RegistryKey
        Dim applicationName As String = "Software\VB and VBA Program Settings\" & _
                                        "QGIS\db"
        Dim keyName As String = "Server"

        ' The key is opened writable, and Nothing means it does not exist.
        _Reg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(applicationName, True)
        If _Reg IsNot Nothing Then
            _Reg.SetValue(keyName, cboServer.Text, Microsoft.Win32.RegistryValueKind.String)
            _Reg.Close()
        Else
            If MessageBox.Show(String.Format _
                    ("No se encontró la clave 'HKCU\{0}'. Desea crearla?", applicationName), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                CrearKey()
                ' Once the key has been created, the retry takes the write branch and returns
                ' True.
                Return SaveKey()
            End If
            Return False
        End If
        Return True
    End Function

    Private Sub CrearKey()
        Dim applicationName As String = "Software\VB and VBA Program Settings\" & _
                                        "QGIS\db"
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey(applicationName).Close()
    End Sub

    Private Sub Reboot()
        Dim strMsg As String
        strMsg = """El equipo será reiniciado para aplicar los cambios necesarios para el funcionamiento de la aplicación QGIS (MIVOTRA Software)"""
        ' Runs a restart after 10 seconds with the message as its comment; the doubled quotes keep
        ' the message as one argument.
        Process.Start("ShutDown", "-r -t 10 -c " & strMsg)
    End Sub

End Class
