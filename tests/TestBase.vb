<Assembly: Apartment(Threading.ApartmentState.STA)>
''' <summary>
''' Opens FRMVEPACK as the start does, for company TST whose rows each test makes anew. Messages and answers go
''' through TestApp; modal dialogs are answered by a timer that runs while they are shown.
''' </summary>
Public Class TestApp
  Inherits CLE__APP
  ''' <summary>
  ''' Every message and input prompt text is appended here; tests assert on it, and Chiudi prints it
  ''' when a test fails.
  ''' </summary>
  Public Messaggi As New List(Of String)
  ''' <summary>
  ''' Answers for yes/no prompts, used in queue order.
  ''' </summary>
  Public Risposte As New Queue(Of DialogResult)
  ''' <summary>
  ''' Returned by every InputBoxNew call; DuplicaInNuoviPacchi sets it to "2".
  ''' </summary>
  Public strInput As String = "1"

  Public Overrides Sub MsgBoxErr(ByVal strMsg As String)
    Messaggi.Add(strMsg)
  End Sub
  Public Overrides Sub MsgBoxInfo(ByVal strMsg As String)
    Messaggi.Add(strMsg)
  End Sub
  Public Overrides Function MsgBoxInfoYesNo_DefYes(ByVal strMsg As String) As DialogResult
    Messaggi.Add(strMsg)
    ' An empty queue answers Yes, so a test enqueues only the No answers it needs, before the
    ' click that asks.
    Return If(Risposte.Count > 0, Risposte.Dequeue, DialogResult.Yes)
  End Function
  ''' <summary>The tests work on their own database, sytavan_test, beside the program's.</summary>
  Public Overrides Function NTSDbConnection() As Npgsql.NpgsqlConnection
    ' Same server and credentials as the named connection string, with only the database replaced;
    ' each call opens a new connection that the caller must dispose, as Sql and Leggi do with
    ' Using.
    Dim cs As New Npgsql.NpgsqlConnectionStringBuilder(Configuration.ConfigurationManager.ConnectionStrings("SytaVan").ConnectionString) With {.Database = "sytavan_test"}
    Dim conn As New Npgsql.NpgsqlConnection(cs.ConnectionString)
    conn.Open()
    Return conn
  End Function
  Public Overrides Function InputBoxNew(ByVal strPrompt As String, ByVal strDefault As String, ByVal strTipo As String, ByVal bPassword As Boolean) As String
    ' The prompt text is recorded like a message.
    Messaggi.Add(strPrompt)
    Return strInput
  End Function
End Class

Public MustInherit Class TestBase
  ''' <summary>
  ''' Every seeded row and every delete uses this company code.
  ''' </summary>
  Protected Const DITTA As String = "TST"
  Protected oApp As TestApp
  Protected oMenu As CLE__MENU
  Protected frm As FRMVEPACK

  <SetUp>
  Public Overridable Sub Apri()
    ' A new TestApp for each test, so Messaggi and Risposte start empty.
    oApp = New TestApp With {.Ditta = DITTA, .ErrorLogFile = IO.Path.Combine(IO.Path.GetTempPath(), "SytaVan_test.log")}
    ' All company rows in these tables are deleted first, so rows left by an earlier or failed
    ' test cannot leak in.
    For Each strTab As String In New String() {"anaditac", "anagra", "destdiv", "tabvett", "tabumis", "artico", "analotti", "contpacchi", "testmag", "movmag", "testord", "movord", "testpac", "movpac"}
      Sql("DELETE FROM " & strTab & " WHERE codditt = @p0", DITTA)
    Next
    Sql("DELETE FROM regbus WHERE rb_prog IN ('BSVEPACK', 'REPORTS')")
    Sql("INSERT INTO tabumis VALUES (@p0, 'PZ', 'Pezzi'), (@p0, 'KG', 'Chili'), (@p0, 'CF', 'Confezioni')", DITTA)
    ' A1 has a second unit CF and ar_gesmatr 'N'; M1 has no second unit and ar_gesmatr 'S'.
    Sql("INSERT INTO artico (codditt, ar_codart, ar_descr, ar_unmis, ar_unmis2, ar_pesolor, ar_pesonet, ar_volume, ar_misura1, ar_misura2, ar_misura3, ar_gesmatr) VALUES " &
        "(@p0, 'A1', 'Articolo uno', 'PZ', 'CF', 2, 1.5, 0.1, 10, 20, 30, 'N'), (@p0, 'M1', 'Articolo con matricola', 'PZ', '', 5, 4, 0.5, 1, 2, 3, 'S')", DITTA)
    Sql("INSERT INTO anagra VALUES (@p0, 100, 'Rossi Spa', 'Via Roma 1', 'Milano', 3)", DITTA)
    Sql("INSERT INTO destdiv VALUES (@p0, 100, 1, 'Magazzino Nord'), (@p0, 100, 2, 'Magazzino Sud')", DITTA)
    Sql("INSERT INTO tabvett VALUES (@p0, 7, 'Corriere Sette'), (@p0, 8, 'Corriere Otto')", DITTA)
    ' Fixture rows and settings are written before the window is opened.
    Preparazione()
    oMenu = New CLE__MENU(oApp)
    frm = CType(NTSStart.ApriFinestra(oMenu, DITTA), FRMVEPACK)
  End Sub

  ''' <summary>Rows and settings a fixture needs before the window opens.</summary>
  Protected Overridable Sub Preparazione()
  End Sub

  <TearDown>
  Public Sub Chiudi()
    ' When a test does not pass, the collected messages are printed to help find the cause.
    If TestContext.CurrentContext.Result.Outcome.Status <> Interfaces.TestStatus.Passed Then Console.WriteLine(String.Join(vbLf, oApp.Messaggi))
    If frm IsNot Nothing AndAlso Not frm.IsDisposed Then
      frm.tlbStampa.Enabled = False
      frm.Close()
      frm.Dispose()
    End If
  End Sub

  Protected Sub Sql(ByVal strSql As String, ByVal ParamArray aValori() As Object)
    Using conn As Npgsql.NpgsqlConnection = oApp.NTSDbConnection(), cmd As New Npgsql.NpgsqlCommand(strSql, conn)
      ' Values are bound in order as @p0, @p1 and so on.
      For i As Integer = 0 To aValori.Length - 1
        cmd.Parameters.AddWithValue("p" & i, aValori(i))
      Next
      cmd.ExecuteNonQuery()
    End Using
  End Sub

  Protected Function Leggi(ByVal strSql As String, ByVal ParamArray aValori() As Object) As DataTable
    Dim dtt As New DataTable
    Using conn As Npgsql.NpgsqlConnection = oApp.NTSDbConnection(), cmd As New Npgsql.NpgsqlCommand(strSql, conn), da As New Npgsql.NpgsqlDataAdapter(cmd)
      For i As Integer = 0 To aValori.Length - 1
        cmd.Parameters.AddWithValue("p" & i, aValori(i))
      Next
      da.Fill(dtt)
    End Using
    Return dtt
  End Function

  ''' <summary>Runs azione; each modal window shown meanwhile gets the next of aRisposte, in order.</summary>
  Protected Sub ConDialoghi(ByVal azione As Action, ByVal ParamArray aRisposte() As Action(Of Form))
    ' A Windows Forms timer keeps ticking while azione sits in a modal dialog's message loop, so
    ' the handler can answer dialogs that block the test thread.
    Dim tmr As New Timer With {.Interval = 50}
    Dim lFatti As New List(Of Form)
    AddHandler tmr.Tick, Sub()
                           For Each f As Form In Application.OpenForms
                             ' Each modal window is answered once, never more windows than there
                             ' are answers, and at most one window per tick because of Exit For.
                             If f.Modal AndAlso f.Visible AndAlso Not lFatti.Contains(f) AndAlso lFatti.Count < aRisposte.Length Then
                               lFatti.Add(f)
                               aRisposte(lFatti.Count - 1)(f)
                               Exit For
                             End If
                           Next
                         End Sub
    tmr.Start()
    Try
      azione()
    Finally
      ' The timer is disposed even if azione throws, so it cannot answer dialogs of a later call.
      tmr.Dispose()
    End Try
    ' Fails when fewer modal windows appeared than answers were given.
    Assert.That(lFatti.Count, [Is].EqualTo(aRisposte.Length), "finestre modali risposte")
  End Sub

  ''' <summary>Answers a FRMVESEPA-like dialog with type (documents and orders) and number, then OK (and Annulla if refused).</summary>
  Protected Shared Function Numero(ByVal lNumero As Integer, Optional ByVal strTipo As String = "") As Action(Of Form)
    Return Sub(f)
             Dim d As FRMVESEPA = CType(f, FRMVESEPA)
             ' The type is set only when given, as for document and order sources.
             If strTipo <> "" Then d.edTipo.Text = strTipo
             d.ActiveControl = d.edNumero
             d.edNumero.Text = CStr(lNumero)
             d.cmdOk.PerformClick()
             ' A refused number leaves bOk False; Annulla then closes the dialog, so the modal
             ' call returns instead of hanging.
             If Not d.bOk Then d.cmdAnnulla.PerformClick()
           End Sub
  End Function

  Protected Sub Clic(ByVal item As DevExpress.XtraBars.BarItem)
    item.PerformClick()
    ' DoEvents runs the UI work queued by the click before the caller's next step.
    Application.DoEvents()
  End Sub

  ''' <summary>A new empty list with the number given ("Non prelevare").</summary>
  Protected Sub NuovaVuota(ByVal lNumero As Integer)
    Clic(frm.tlbDaNiente)
    ConDialoghi(Sub() Clic(frm.tlbNuovo), Numero(lNumero))
  End Sub

  ''' <summary>A cell as text, decimals without trailing zeros.</summary>
  Protected Shared Function Testo(ByVal v As Object) As String
    ' Invariant culture and "0.######" give e.g. 3.333 and 20 instead of 3.3330 or 20.000, with up
    ' to six decimals.
    If TypeOf v Is Decimal Then Return CDec(v).ToString("0.######", Globalization.CultureInfo.InvariantCulture)
    Return CStr(v)
  End Function

  ''' <summary>Puts the grid's focus on row nRiga, as a click there does.</summary>
  Protected Sub Fuoco(ByVal nRiga As Integer, Optional ByVal oCol As NTSGridColumn = Nothing)
    Dim dgv As DataGridView = frm.grPack.Controls.OfType(Of DataGridView).First
    ' Picks the first visible column, or the one whose Tag is oCol; setting CurrentCell moves the
    ' focus as a click would, and First throws if no column matches.
    dgv.CurrentCell = dgv(dgv.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.Visible AndAlso (oCol Is Nothing OrElse c.Tag Is oCol)).Index, nRiga)
    Application.DoEvents()
  End Sub

  ''' <summary>The rows of the list by row number, each as its columns' values joined by "|".</summary>
  Protected Function Colonne(ByVal ParamArray aCol() As String) As String()
    ' DataTable.Select with no filter returns current rows only, so deleted rows drop out, and the
    ' order follows mp_riga, not the grid.
    Return Righe().Select("", "mp_riga").Select(Function(r) String.Join("|", aCol.Select(Function(c) Testo(r(c))))).ToArray
  End Function

  Protected Function Righe() As DataTable
    Return frm.dsPack.Tables("MOVPAC")
  End Function

  Protected Function NuovaRiga(ByVal strCodart As String, ByVal dColli As Decimal, ByVal dQuant As Decimal) As DataRow
    ' The row is added straight to the table, without the grid.
    Dim dr As DataRow = Righe().NewRow
    dr("mp_codart") = strCodart
    dr("mp_colli") = dColli
    dr("mp_quant") = dQuant
    Righe().Rows.Add(dr)
    Return dr
  End Function
End Class
