' Stand-in for SendKeys as the window calls it (SendWait of "{F1}"): under Mono on X11 SendKeys sends only to a window that a
' window manager made active, and turns function keys into other keys. Not the framework's class: each {KEY} goes, as the
' message loop hands a typed key, to the message filters and then to the focused control of the form keys go to.
Public NotInheritable Class SendKeys
    Public Shared Sub SendWait(ByVal strKeys As String)
        Dim ctl As Control = DevExpress.XtraBars.BarManager.FormDeiTasti()
        While TypeOf ctl Is ContainerControl AndAlso CType(ctl, ContainerControl).ActiveControl IsNot Nothing
            ctl = CType(ctl, ContainerControl).ActiveControl
        End While
        If ctl Is Nothing Then Return
        For Each mt As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(strKeys, "\{(\w+)\}")
            Dim m As Message = Message.Create(ctl.Handle, &H100, New IntPtr(CInt([Enum].Parse(GetType(Keys), mt.Groups(1).Value, True))), IntPtr.Zero)
            If Not Application.FilterMessage(m) Then ctl.PreProcessMessage(m)
        Next
    End Sub
End Class
