Imports System.Reflection

' The tests share the display, the registry, cfg.xml and the ShutDown record, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Ventanas

    ' Pumps the message loop until the condition holds; False when the seconds run out.
    Function Esperar(ByVal condicion As Func(Of Boolean), Optional ByVal segundos As Integer = 20) As Boolean
        Dim limite As Date = Date.Now.AddSeconds(segundos)
        Do Until condicion()
            If Date.Now > limite Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return True
    End Function

    ' From a timer that ticks in the modal loop of the next dialog of this process whose class has that
    ' name, does in it what the user would do.
    Sub AlAbrirse(ByVal clase As String, ByVal usuario As Action(Of Form))
        Dim reloj As New Timer With {.Interval = 100}
        AddHandler reloj.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If f.GetType().Name = clase AndAlso f.Visible Then
                                           reloj.Dispose()
                                           usuario(f)
                                           Return
                                       End If
                                   Next
                               End Sub
        reloj.Start()
    End Sub

    ' All the controls inside the form, at any depth.
    Function Controles(ByVal padre As Control) As IEnumerable(Of Control)
        Return padre.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(Controles(c)))
    End Function

    ' Clicks the button of that text in the dialog.
    Sub Pulsar(ByVal dialogo As Form, ByVal boton As String)
        Controles(dialogo).OfType(Of Button)().First(Function(b) b.Text = boton).PerformClick()
    End Sub

    ' Answers the next message box of this process with the button of that text. What it gives back returns
    ' the message, which Mono keeps in a private field, once it was answered.
    Function Responder(ByVal boton As String) As Func(Of String)
        Dim texto As String = Nothing
        AlAbrirse("MessageBoxForm", Sub(f)
                                        texto = CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                                        Pulsar(f, boton)
                                    End Sub)
        Return Function() texto
    End Function

End Module
