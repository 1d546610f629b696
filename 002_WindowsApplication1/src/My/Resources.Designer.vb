Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("WindowsApplication1.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Copia_de_Outlook_083() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Copia_de_Outlook_083"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Copia_de_Outlook_084() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Copia_de_Outlook_084"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property carpeta20() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("carpeta20"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
