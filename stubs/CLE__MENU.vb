' Stand-in for the host menu (oMenu): opens child windows, reads the company row, keeps settings in regbus, printer setup and
' a plain stand-in for the report engine (it renders nothing: each run writes one text file); not the real product.
'
' Report settings (table regbus, rb_sub "."):
'  - subreports of a report group: rb_prog = program (e.g. "BSVEPACK"), rb_sez = group (e.g. "Reports1"),
'    rb_nome "Subreport1", "Subreport2", ... (read up to the first missing one), rb_valore in the format
'      FILE.RPT|selection formula|name1=expr1|name2=expr2|...   (at most 10 formulas; empty parts allowed)
'  - print folder: rb_prog "REPORTS", rb_sez "OPZIONI", rb_nome "CartellaStampe" (default: folder "Stampe" in the temp folder).
' Each ReportPEVai writes <folder>/<report name without extension>_<yyyyMMddHHmmssfff>_<job>.txt with the lines
'   Report: <file> / Destinazione: Stampante|Video / Selezione: <selection> / Formula <name>: <value> (one per formula).
Public Class CLE__MENU
    Public App As CLE__APP
    Public oCleComm As Object

    Private Class ReportJob
        Public strReport As String = ""
        Public nDestin As Integer
        Public strSelezione As String = ""
        Public lstFormule As New List(Of KeyValuePair(Of String, String))
    End Class
    Private ReadOnly dicJob As New Dictionary(Of Integer, ReportJob)
    Private nUltJob As Integer = 0

    Public Sub New(ByVal oApp As CLE__APP)
        App = oApp
        NTSZOOM.oApp = oApp
    End Sub

    Public Function Remoting(ByVal strBn As String, ByRef strServer As String, ByRef strPort As String) As Boolean
        Return False
    End Function

    ' Opens SytaVan.<strForm>: Init(Me, oParam, strDitta, Nothing), then ShowDialog (bModal) or Show. Nothing when Init fails.
    Public Function RunChild(ByVal strNamespace As String, ByVal strForm As String, ByVal strTitolo As String, ByVal strDitta As String,
                             ByVal strP1 As String, ByVal strBn As String, ByVal oParam As CLE__CLDP, ByVal strP2 As String,
                             ByVal bModal As Boolean, ByVal bAttesa As Boolean) As Object
        Dim frm As Object = Nothing
        Try
            Dim tp As Type = GetType(CLE__MENU).Assembly.GetType(strNamespace & "." & strForm, False, True)
            If tp Is Nothing Then
                App.MsgBoxErr("Finestra " & strForm & " non trovata.")
                Return Nothing
            End If
            frm = Activator.CreateInstance(tp)
            If Not CBool(frm.Init(Me, oParam, strDitta, Nothing)) Then
                frm.Dispose()
                Return Nothing
            End If
            If strTitolo <> "" Then frm.Text = strTitolo
            If bModal Then frm.ShowDialog() Else frm.Show()
            Return frm
        Catch ex As Exception
            App.MsgBoxErr(CLN__STD.GestError(ex, Nothing, strForm, App.InfoError, App.ErrorLogFile, False))
            If frm IsNot Nothing Then frm.Dispose()
            Return Nothing
        End Try
    End Function

    ' Only "ANADITAC": fills dttOut with the anaditac row (all columns) of company strCodice.
    Public Function ValCodiceDb(ByVal strCodice As String, ByVal strDitta As String, ByVal strTabella As String, ByVal strTipo As String,
                                ByRef strDescr As String, ByRef dttOut As DataTable, ByVal strP1 As String, ByVal strP2 As String, ByVal strP3 As String) As Boolean
        If UCase(strTabella) <> "ANADITAC" Then Return False
        If dttOut Is Nothing Then dttOut = New DataTable("ANADITAC")
        dttOut.Clear()
        Using dbConn As Npgsql.NpgsqlConnection = App.NTSDbConnection(),
              da As New Npgsql.NpgsqlDataAdapter("SELECT * FROM anaditac WHERE codditt = @codditt", dbConn)
            da.SelectCommand.Parameters.AddWithValue("codditt", strCodice)
            da.Fill(dttOut)
        End Using
        If dttOut.Rows.Count = 0 Then Return False
        strDescr = CLN__STD.NTSCStr(dttOut.Rows(0)("ac_ragsoc"))
        Return True
    End Function

    Private Shared Sub AddChiave(ByVal cmd As Npgsql.NpgsqlCommand, ByVal strProg As String, ByVal strSez As String, ByVal strSub As String, ByVal strNome As String)
        cmd.Parameters.AddWithValue("prog", If(strProg, ""))
        cmd.Parameters.AddWithValue("sez", If(strSez, ""))
        cmd.Parameters.AddWithValue("sub", If(strSub, ""))
        cmd.Parameters.AddWithValue("nome", If(strNome, ""))
    End Sub

    Public Function GetSettingBus(ByVal strProg As String, ByVal strSez As String, ByVal strSub As String, ByVal strNome As String,
                                  ByVal strDefault As String, ByVal strTipo As String, ByVal strDefault2 As String) As String
        Using dbConn As Npgsql.NpgsqlConnection = App.NTSDbConnection(),
              cmd As New Npgsql.NpgsqlCommand("SELECT rb_valore FROM regbus WHERE rb_prog = @prog AND rb_sez = @sez AND rb_sub = @sub AND rb_nome = @nome", dbConn)
            AddChiave(cmd, strProg, strSez, strSub, strNome)
            Dim oVal As Object = cmd.ExecuteScalar()
            If oVal Is Nothing OrElse IsDBNull(oVal) Then Return strDefault
            Return CStr(oVal)
        End Using
    End Function

    Public Sub SaveSettingBus(ByVal strProg As String, ByVal strSez As String, ByVal strSub As String, ByVal strNome As String, ByVal strValore As String,
                              ByVal strTipo As String, ByVal strP1 As String, ByVal strP2 As String, ByVal strP3 As String)
        Using dbConn As Npgsql.NpgsqlConnection = App.NTSDbConnection(),
              cmd As New Npgsql.NpgsqlCommand("INSERT INTO regbus (rb_prog, rb_sez, rb_sub, rb_nome, rb_valore) VALUES (@prog, @sez, @sub, @nome, @valore) " &
                                              "ON CONFLICT (rb_prog, rb_sez, rb_sub, rb_nome) DO UPDATE SET rb_valore = EXCLUDED.rb_valore", dbConn)
            AddChiave(cmd, strProg, strSez, strSub, strNome)
            cmd.Parameters.AddWithValue("valore", If(strValore, ""))
            cmd.ExecuteNonQuery()
        End Using
    End Sub

#Region " Report engine stand-in "
    Public Function CartellaStampe() As String
        Return GetSettingBus("REPORTS", "OPZIONI", ".", "CartellaStampe", System.IO.Path.Combine(System.IO.Path.GetTempPath(), "Stampe"), " ", "")
    End Function

    ' Printer setup: the installed printers (if any) and the folder the report runs are written to.
    Public Sub ReportImposta(ByVal oForm As Object)
        Using frm As New Form, cbStampante As New ComboBox, lbCartella As New Label, edCartella As New TextBox, cmdOk As New Button, cmdAnnulla As New Button
            frm.Text = "Impostazione stampa" : frm.FormBorderStyle = FormBorderStyle.FixedDialog : frm.StartPosition = FormStartPosition.CenterParent
            frm.MinimizeBox = False : frm.MaximizeBox = False : frm.ShowInTaskbar = False : frm.ClientSize = New Size(400, 120)
            cbStampante.SetBounds(10, 10, 380, 21) : cbStampante.DropDownStyle = ComboBoxStyle.DropDownList
            Try
                For Each strNome As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                    cbStampante.Items.Add(strNome)
                Next
            Catch
            End Try
            If cbStampante.Items.Count = 0 Then cbStampante.Items.Add("(nessuna stampante installata)")
            cbStampante.SelectedIndex = 0
            lbCartella.SetBounds(10, 40, 380, 16) : lbCartella.Text = "Cartella stampe"
            edCartella.SetBounds(10, 58, 380, 20) : edCartella.Text = CartellaStampe()
            cmdOk.SetBounds(230, 88, 75, 24) : cmdOk.Text = "OK" : cmdOk.DialogResult = DialogResult.OK
            cmdAnnulla.SetBounds(315, 88, 75, 24) : cmdAnnulla.Text = "Annulla" : cmdAnnulla.DialogResult = DialogResult.Cancel
            frm.Controls.AddRange(New Control() {cbStampante, lbCartella, edCartella, cmdOk, cmdAnnulla})
            frm.AcceptButton = cmdOk : frm.CancelButton = cmdAnnulla
            If frm.ShowDialog(TryCast(oForm, IWin32Window)) = DialogResult.OK AndAlso edCartella.Text.Trim <> "" Then
                SaveSettingBus("REPORTS", "OPZIONI", ".", "CartellaStampe", edCartella.Text.Trim, " ", "", "", "")
            End If
        End Using
    End Sub

    ' Returns Object(22, n): column 1 the main report strRep, columns 2..n the subreports of (strProg, strGruppo).
    ' Row 0 job number, row 1 report file, row 2 selection formula, rows 3..12 formula names, rows 13..22 their expressions.
    Public Function ReportPEInit(ByVal strDitta As String, ByVal oForm As Object, ByVal strProg As String, ByVal strGruppo As String,
                                 ByVal strP1 As String, ByVal nP2 As Integer, ByVal nDestin As Integer, ByVal strRep As String,
                                 ByVal bP3 As Boolean, ByVal strNomeReport As String, ByVal bP4 As Boolean) As Object
        If Trim(strRep) = "" Then Return Nothing
        Dim lstRep As New List(Of String()) From {New String() {strRep, ""}}
        Do
            Dim strVal As String = GetSettingBus(strProg, strGruppo, ".", "Subreport" & lstRep.Count, "", " ", "")
            If strVal.Trim = "" Then Exit Do
            lstRep.Add(strVal.Split("|"c))
        Loop
        Dim aFormule(22, lstRep.Count) As Object
        For nCol As Integer = 1 To lstRep.Count
            Dim aParti() As String = lstRep(nCol - 1)
            For nRiga As Integer = 1 To 22
                aFormule(nRiga, nCol) = ""
            Next
            nUltJob += 1
            dicJob(nUltJob) = New ReportJob With {.strReport = aParti(0).Trim, .nDestin = nDestin}
            aFormule(0, nCol) = nUltJob
            aFormule(1, nCol) = aParti(0).Trim
            If aParti.Length > 1 Then aFormule(2, nCol) = aParti(1)
            For nInd As Integer = 2 To Math.Min(aParti.Length - 1, 11)
                Dim nPos As Integer = aParti(nInd).IndexOf("="c)
                If nPos > 0 Then
                    aFormule(nInd + 1, nCol) = aParti(nInd).Substring(0, nPos).Trim
                    aFormule(nInd + 11, nCol) = aParti(nInd).Substring(nPos + 1)
                End If
            Next
        Next
        Return aFormule
    End Function

    Public Function PESetSelectionFormula(ByVal nJob As Integer, ByVal strFormula As String) As Integer
        If Not dicJob.ContainsKey(nJob) Then Return -1
        dicJob(nJob).strSelezione = If(strFormula, "")
        Return 0
    End Function

    Public Function PESetFormula(ByVal nJob As Integer, ByVal strName As String, ByVal strValue As String) As Integer
        If Not dicJob.ContainsKey(nJob) Then Return -1
        Dim lst As List(Of KeyValuePair(Of String, String)) = dicJob(nJob).lstFormule
        lst.RemoveAll(Function(kv) String.Equals(kv.Key, strName, StringComparison.OrdinalIgnoreCase))
        lst.Add(New KeyValuePair(Of String, String)(strName, If(strValue, "")))
        Return 0
    End Function

    ' "Prints" the job: one text file in the print folder. Returns 0, -1 for an unknown job.
    Public Function ReportPEVai(ByVal nJob As Integer) As Integer
        If Not dicJob.ContainsKey(nJob) Then Return -1
        Dim oJob As ReportJob = dicJob(nJob)
        Dim strDir As String = CartellaStampe()
        System.IO.Directory.CreateDirectory(strDir)
        Dim sb As New System.Text.StringBuilder
        sb.AppendLine("Report: " & oJob.strReport)
        sb.AppendLine("Destinazione: " & If(oJob.nDestin = 1, "Stampante", "Video"))
        sb.AppendLine("Selezione: " & oJob.strSelezione)
        For Each kv As KeyValuePair(Of String, String) In oJob.lstFormule
            sb.AppendLine("Formula " & kv.Key & ": " & kv.Value)
        Next
        Dim strFile As String = System.IO.Path.GetFileNameWithoutExtension(oJob.strReport) & "_" & Now.ToString("yyyyMMddHHmmssfff") & "_" & nJob & ".txt"
        System.IO.File.WriteAllText(System.IO.Path.Combine(strDir, strFile), sb.ToString)
        Return 0
    End Function
#End Region
End Class
