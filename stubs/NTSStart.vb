' Stand-in for the host's start (menu program): opens FRMVEPACK for the company given or configured; not the real product.
Public Module NTSStart
    <STAThread>
    Public Sub Main(ByVal args() As String)
        Application.EnableVisualStyles()
        Dim strDitta As String = If(args IsNot Nothing AndAlso args.Length > 0, args(0).Trim, "")
        If strDitta = "" Then strDitta = If(System.Configuration.ConfigurationManager.AppSettings("Ditta"), "")
        Dim oApp As CLE__APP = CreaApp(strDitta)
        AddHandler Application.ThreadException, Sub(s, e) oApp.MsgBoxErr(CLN__STD.GestError(e.Exception, Nothing, "", oApp.InfoError, oApp.ErrorLogFile, False))
        Dim frm As Form = ApriFinestra(New CLE__MENU(oApp), strDitta)
        If frm IsNot Nothing Then Application.Run(frm)
    End Sub

    ' Application object of the company: images in "Images" beside the exe, error log in the temp folder.
    Public Function CreaApp(ByVal strDitta As String) As CLE__APP
        Dim oApp As New CLE__APP
        oApp.Ditta = strDitta
        oApp.ChildImageDir = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Images")
        oApp.ErrorLogFile = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "SytaVan_errori.log")
        Return oApp
    End Function

    ' Opens FRMVEPACK as the start does (shown, not modal); Nothing when it did not open.
    Public Function ApriFinestra(ByVal oMenu As CLE__MENU, ByVal strDitta As String) As Form
        Return CType(oMenu.RunChild("SytaVan", "FRMVEPACK", "", strDitta, "", "BNVEPACK", New CLE__CLDP, "", False, False), Form)
    End Function
End Module
