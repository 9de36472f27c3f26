' Stand-in for the host framework's small shared types (call parameters, shared events, zoom parameters, entity events): not the real product.
Public Class CLE__CLDP
    Public Ditta As String = ""
    Public strPar1 As String = ""
    Public strPar2 As String = ""
    Public strPar3 As String = ""
    Public strPar4 As String = ""
    Public strPar5 As String = ""
    Public strParam As String = ""
    Public ctlPar1 As Object
    Public ctlPar2 As Object
    Public bPar4 As Boolean
    Public bPar5 As Boolean
End Class

Public Class CLE__EVNT
End Class

Public Class CLE__PATB
    Public strTipo As String = ""
    Public nAnno As Integer
    Public lContoCF As Integer
End Class

' A message ("ERR", "INFO") or a question ("YESNO", answer "S"/"N" in RetValue) raised by an entity through RemoteEvent.
Public Class NTSEventArgs
    Inherits EventArgs
    Public TipoEvento As String = ""
    Public Message As String = ""
    Public RetValue As String = ""

    Public Sub New(ByVal strTipo As String, ByVal strMsg As String)
        TipoEvento = strTipo
        Message = strMsg
    End Sub
End Class
