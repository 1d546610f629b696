Module WinAPI

    ' Keeps the window with this handle above all others.
    Public Sub SiempreEncima(ByVal hWnd As Integer)
        Dim frm As Form = TryCast(Control.FromHandle(New IntPtr(hWnd)), Form)
        If frm IsNot Nothing Then frm.TopMost = True
    End Sub

End Module
