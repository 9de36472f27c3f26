' Stand-in for the host application object (oApp): company, folders, messages and the database connection; not the real product.
Public Class CLE__APP
    Public Ditta As String = ""
    Public ServerDir As String = ""
    Public NetDir As String = ""
    Public ChildImageDir As String = ""
    Public FormatQta As String = "#,##0.000"
    Public InfoError As Object
    Public ErrorLogFile As String = ""

    ' No translations: the text as it is, without the | that mark its variable parts.
    Public Function Tr(ByVal oForm As Object, ByVal lCod As Long, ByVal strText As String) As String
        Return strText.Replace("|", "")
    End Function

    Protected ReadOnly Property strCaption As String
        Get
            Return If(Ditta <> "", "SytaVan - " & Ditta, "SytaVan")
        End Get
    End Property

    Public Overridable Sub MsgBoxErr(ByVal strMsg As String)
        MessageBox.Show(strMsg, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Public Overridable Sub MsgBoxInfo(ByVal strMsg As String)
        MessageBox.Show(strMsg, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Public Overridable Function MsgBoxInfoYesNo_DefYes(ByVal strMsg As String) As DialogResult
        Return MessageBox.Show(strMsg, strCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
    End Function

    ' Small modal input window; returns the text typed, "" on cancel.
    Public Overridable Function InputBoxNew(ByVal strPrompt As String, ByVal strDefault As String, ByVal strTipo As String, ByVal bPassword As Boolean) As String
        Using frm As New Form, lb As New Label, ed As New TextBox, cmdOk As New Button, cmdAnnulla As New Button
            frm.Text = strCaption : frm.FormBorderStyle = FormBorderStyle.FixedDialog : frm.StartPosition = FormStartPosition.CenterParent
            frm.MinimizeBox = False : frm.MaximizeBox = False : frm.ShowInTaskbar = False : frm.ClientSize = New Size(360, 110)
            lb.SetBounds(10, 10, 340, 32) : lb.Text = strPrompt
            ed.SetBounds(10, 45, 340, 20) : ed.Text = strDefault : ed.UseSystemPasswordChar = bPassword
            cmdOk.SetBounds(190, 78, 75, 24) : cmdOk.Text = "OK" : cmdOk.DialogResult = DialogResult.OK
            cmdAnnulla.SetBounds(275, 78, 75, 24) : cmdAnnulla.Text = "Annulla" : cmdAnnulla.DialogResult = DialogResult.Cancel
            frm.Controls.AddRange(New Control() {lb, ed, cmdOk, cmdAnnulla})
            frm.AcceptButton = cmdOk : frm.CancelButton = cmdAnnulla
            If frm.ShowDialog() = DialogResult.OK Then Return ed.Text
            Return ""
        End Using
    End Function

    ' A new, opened connection to the company database (connection string "SytaVan" of the config); the caller disposes it.
    Public Overridable Function NTSDbConnection() As Npgsql.NpgsqlConnection
        Dim cs As System.Configuration.ConnectionStringSettings = System.Configuration.ConfigurationManager.ConnectionStrings("SytaVan")
        If cs Is Nothing Then Throw New InvalidOperationException("Stringa di connessione 'SytaVan' mancante nel file di configurazione.")
        Dim dbConn As New Npgsql.NpgsqlConnection(cs.ConnectionString)
        dbConn.Open()
        Return dbConn
    End Function
End Class
