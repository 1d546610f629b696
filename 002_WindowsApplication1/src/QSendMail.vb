' A Windows Forms dialog sends one HTML e-mail, with at most one attachment, through an SMTP
' server whose settings SMTPConfig loads once from cfg.xml when the form is created. On load, the
' command line can prefill the attachment, recipient and subject. The send button builds an
' SmtpClient and MailMessage from those settings and the form fields, and ends the whole process
' after a successful send. Program.Main shows the form modally and also ends the process when the
' form closes.
Imports System.Windows.Forms
Imports System.Net.Mail
Imports System.Text

Partial Public Class QSendMail
    ''' <summary>
    ''' The initializer runs SMTPConfig's constructor when the form is constructed, before Load, so
    ''' cfg.xml is read once per form and later edits to it are not seen.
    ''' </summary>
    Dim CfgSMTP As New SMTPConfig

    ''' <summary>
    ''' End terminates the process right after disposing, so nothing after ShowDialog in Main runs.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Dispose()
        End
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click


        ' Disabling the form while Send blocks the UI thread keeps a second click from starting
        ' another send. Refresh repaints the form in that state before the wait, which lasts until
        ' Send returns or the 20000 ms timeout elapses.
        Me.Enabled = False
        Cursor.Current = Cursors.WaitCursor
        Me.Refresh()

        Try

            Dim client As New SmtpClient(CfgSMTP.HOST.Trim(), CfgSMTP.PORT)
            With client
                .EnableSsl = CfgSMTP.SSL
                .DeliveryMethod = SmtpDeliveryMethod.Network
                .UseDefaultCredentials = False
                .Credentials = New Net.NetworkCredential(CfgSMTP.USER.Trim(), CfgSMTP.PASS.Trim())
                .Timeout = 20000
            End With

            Dim _Mail As New MailMessage()
            _Mail.Subject = Me.txtSuject.Text.Trim
            _Mail.SubjectEncoding = Encoding.UTF8
            _Mail.BodyEncoding = Encoding.UTF8
            _Mail.IsBodyHtml = True


            ' The sender address is always the SMTP login user; only its display name comes from
            ' FROMALIAS.
            _Mail.From = New MailAddress(CfgSMTP.USER.Trim(), CfgSMTP.FROMALIAS)

            ' An empty or malformed recipient makes MailAddress throw, which lands in the outer
            ' Catch and re-enables the form for correction.
            _Mail.To.Add(New MailAddress(Me.txtTO.Text.Trim(), String.Empty))

            _Mail.Body = Me.txtBody.Text.Trim

            ' A file is attached only when the path text is longer than 6 characters and names an
            ' existing file; otherwise the mail goes without one and no message is shown.
            If Me.txtFile.Text.Length > 6 AndAlso System.IO.File.Exists(Me.txtFile.Text.Trim()) Then
                Dim _attachment As New Attachment(Me.txtFile.Text)
                _Mail.Attachments.Add(_attachment)
            End If

            ' Disposing the message releases the attached file, also when the send fails.
            Try
                ' If Send throws, the Finally still disposes message and client before the outer
                ' Catch reports the error.
                client.Send(_Mail)
            Finally
                _Mail.Dispose()
                client.Dispose()
            End Try
            client = Nothing

            ' On success the process ends here, so the lines after the outer Catch run only after
            ' a failed send.
            MsgBox("Mensaje enviado", MsgBoxStyle.Information, "MIVOTRA SendMail")
            Me.Dispose()
            End

        Catch ex As Exception
            MsgBox("Error en el envio:" & vbNewLine & ex.Message, MsgBoxStyle.Exclamation, "")
            Me.Enabled = True
        End Try

        ' Restores the cursor after a failure so the user can retry with the same fields.
        Me.Enabled = True
        Cursor.Current = Cursors.Default
        Me.Refresh()

    End Sub

    Private Sub QSendMail_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Runs on every activation, so the call is reapplied each time the form regains focus; the
        ' window handle is narrowed with ToInt32.
        Call WinAPI.SiempreEncima(Me.Handle.ToInt32)
    End Sub

    ''' <summary>
    ''' Parsing is attempted only when the command line is longer than 6 characters and has an
    ''' '&amp;' at index 2 or later; the From box always shows the configured alias.
    ''' </summary>
    Private Sub QSendMail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Linea de comandos: {fichero}&{destinatario}&{asunto}

        If Command.Length > 6 AndAlso Command.IndexOf("&") > 1 Then
            msTratarCommand()
        End If

        txtFROM.Text = CfgSMTP.FROMALIAS

    End Sub

    Private Sub msTratarCommand()
        Dim szCmd As String
        Dim alCmd() As String
        Dim i As Int16
        szCmd = Command()

        alCmd = szCmd.Split("&"c)
        For i = CShort(alCmd.Length - 1) To 0 Step -1
            Select Case i

                Case 0

                    If alCmd(0).Length > 6 AndAlso System.IO.File.Exists(alCmd(0).Trim()) Then
                        txtFile.Text = alCmd(0).Trim()
                    End If
                Case 1
                    'Buscamos email
                    If alCmd(1).Length > 6 AndAlso alCmd(1).IndexOf("@") > 1 Then
                        txtTO.Text = alCmd(1).Trim()
                    End If
                Case 2
                    If alCmd(2).Length > 1 Then
                        txtSuject.Text = alCmd(2).Trim()
                    End If

            End Select
        Next

    End Sub

    Private Sub btFichero_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFichero.Click
        Dim dlgFichero As New OpenFileDialog
        If dlgFichero.ShowDialog(Me) = DialogResult.OK Then
            ' The chosen path replaces any file set from the command line.
            txtFile.Text = dlgFichero.FileName
        End If
        dlgFichero.Dispose()
    End Sub

    Private Sub btFichero_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btFichero.MouseHover
        ToolTip1.SetToolTip(Me.btFichero, "Seleccionar fichero a adjuntar")
    End Sub

End Class

Public Class Program
    <STAThread()> _
    Friend Shared Sub Main()
        ' This must run before any window is created; True selects GDI+ text rendering for
        ' controls.
        Application.SetCompatibleTextRenderingDefault(True)

        Try
            Dim oMain As New QSendMail
            oMain.ShowDialog()
            oMain.Dispose()
            oMain = Nothing
            End
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        End

    End Sub
End Class


''' <summary>
''' Holds read-only SMTP settings that only the constructor assigns.
''' </summary>
Public Class SMTPConfig
    Private _USER As String
    Private _PASS As String
    Private _HOST As String
    Private _PORT As Integer
    Private _SSL As Boolean
    Private _FROMALIAS As String
    Public ReadOnly Property FROMALIAS As String
        Get
            Return _FROMALIAS
        End Get
    End Property

    Public ReadOnly Property USER As String
        Get
            Return _USER
        End Get
    End Property
    Public ReadOnly Property PASS As String
        Get
            Return _PASS
        End Get
    End Property
    Public ReadOnly Property HOST As String
        Get
            Return _HOST
        End Get
    End Property
    Public ReadOnly Property PORT As Integer
        Get
            Return _PORT
        End Get
    End Property
    Public ReadOnly Property SSL As Boolean
        Get
            Return _SSL
        End Get
    End Property

    Private Function AppPath() As String
        Return System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
    End Function

    ''' <summary>
    ''' Looks for cfg.xml next to the executing assembly, then in the working directory, then one
    ''' and two levels above it, and reads the first file found. The root must be emailsettings with
    ''' children emailfrom, emailpass, smtpserver, smtpport, enablessl and emailfromalias. Port 25,
    ''' SSL off and the fixed alias are the defaults.
    ''' </summary>
    Public Sub New()
        Dim nsDefault As XNamespace = ""

        Dim nsSETTINGS As XName = nsDefault.GetName("emailsettings")
        Dim elUSER As XName = nsDefault.GetName("emailfrom")
        Dim elPASS As XName = nsDefault.GetName("emailpass")
        Dim elHOST As XName = nsDefault.GetName("smtpserver")
        Dim elPORT As XName = nsDefault.GetName("smtpport")
        Dim elSSL As XName = nsDefault.GetName("enablessl")

        Dim elFROMALIAS As XName = nsDefault.GetName("emailfromalias")

        ' Nothing marks a value not read from cfg.xml.
        _USER = Nothing
        _PASS = Nothing
        _HOST = Nothing
        _PORT = 25
        _SSL = False
        _FROMALIAS = "Servidor de Documentos"

        Dim szPath As String = ""
        Dim myDoc As XDocument
        szPath = AppPath() & "\cfg.xml"
        If System.IO.File.Exists(szPath) = False Then
            ' This path and the two fallbacks after it are relative, so they resolve against the
            ' current working directory and depend on how the program is launched.
            szPath = "cfg.xml"
            If System.IO.File.Exists(szPath) = False Then
                szPath = "..\cfg.xml"
                If System.IO.File.Exists(szPath) = False Then
                    szPath = "..\..\cfg.xml"
                    If System.IO.File.Exists(szPath) = False Then
                        szPath = ""
                    End If
                End If
            End If
        End If


        ' If cfg.xml is found but any element is missing or unreadable, the exception lands in
        ' Catch. The values read before the failure are kept; a user, password or host not read
        ' takes the built-in one.
        If szPath.Length > 1 Then
            Try
                myDoc = XDocument.Load(szPath)
                ' A root with a name other than emailsettings makes Element return Nothing, so the
                ' next .Element call throws and control goes to Catch.
                _USER = myDoc.Element(nsSETTINGS).Element(elUSER).Value
                _PASS = myDoc.Element(nsSETTINGS).Element(elPASS).Value
                _HOST = myDoc.Element(nsSETTINGS).Element(elHOST).Value
                ' CInt and CBool convert the element text: "587" gives 587 and "True" gives True,
                ' while text such as "yes" throws and leaves SSL and the alias at their defaults.
                _PORT = CInt(myDoc.Element(nsSETTINGS).Element(elPORT).Value)
                _SSL = CBool(myDoc.Element(nsSETTINGS).Element(elSSL).Value)
                _FROMALIAS = myDoc.Element(nsSETTINGS).Element(elFROMALIAS).Value
                myDoc = Nothing
            Catch ex As Exception
                If _USER Is Nothing Then _USER = "sistemas@correo.example"
                If _PASS Is Nothing Then _PASS = "YOUR_SMTP_PASSWORD"
                If _HOST Is Nothing Then _HOST = "mail.correo.example"

            End Try
        Else
            ' No file was found, so these built-in values are used while the port, SSL and alias
            ' keep the defaults set above.
            _USER = "sistemas@correo.example"
            _PASS = "YOUR_SMTP_PASSWORD"
            _HOST = "mail.correo.example"
        End If

    End Sub


End Class
