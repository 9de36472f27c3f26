''' <summary>
''' Drives the packing-list window through its toolbar, grid and header fields to check lists made
''' without a source, typed rows, row tools, footer totals, saving, reopening, numbering and
''' deletion. Most tests start an empty list with NuovaVuota. They then type rows through
''' RigaGriglia or add them straight to the MOVPAC table, and check the grid, the dataset and the
''' testpac/movpac tables read back with Leggi. Modal dialogs are answered through ConDialoghi and
''' Numero, and messages collect in oApp.Messaggi. Queued Risposte decide the yes/no prompts, so a
''' test enqueues its No answers before the click that asks.
''' </summary>
<TestFixture>
Public Class PackingTest
  Inherits TestBase

  ''' <summary>A row typed in the grid: Nuova riga (which leaves the row typed before), then the cells.</summary>
  Private Sub RigaGriglia(ByVal strCodart As String, ByVal dColli As Decimal, ByVal dQuant As Decimal, Optional ByVal dPeso As Decimal = 0)
    ' Tab page 1 is selected before the new-row click on every call, so the tests that type rows
    ' never select the grid's page themselves.
    frm.tsPack.SelectedTabPageIndex = 1
    Clic(frm.tlbRecNuovo)
    ' Values go through the grid view rather than into MOVPAC directly;
    ' NuovaSenzaPrelievoConRigheDigitate shows the rows reaching the table only once the grid has
    ' left them.
    frm.grvPack.SetFocusedRowCellValue(frm.mp_codart, strCodart)
    frm.grvPack.SetFocusedRowCellValue(frm.mp_colli, dColli)
    frm.grvPack.SetFocusedRowCellValue(frm.mp_quant, dQuant)
    ' dPeso defaults to 0; only TotaliDelPiede passes a weight.
    frm.grvPack.SetFocusedRowCellValue(frm.mp_peso, dPeso)
  End Sub

  ''' <summary>
  ''' Builds the key-down message &amp;H100 for k and passes it to the grid's inner DataGridView
  ''' through PreProcessMessage, so navigation keys such as Down and Enter reach it without a real
  ''' keyboard; DoEvents lets the queued UI work finish before the caller asserts.
  ''' </summary>
  Private Sub Tasto(ByVal k As Keys)
    ' The grid control hosts a DataGridView among its child controls; First throws if there is
    ' none.
    Dim dgv As DataGridView = frm.grPack.Controls.OfType(Of DataGridView).First
    dgv.PreProcessMessage(Message.Create(dgv.Handle, &H100, New IntPtr(k), IntPtr.Zero))
    Application.DoEvents()
  End Sub

  Private Sub Salva(Optional ByVal bChiudi As Boolean = False)
    ' The flag is set on every call, so a True left by an earlier call never carries over; with
    ' True the list is expected to close, as SalvaEApri checks through tlbNuovo and pnTestata.
    frm.bChiudiAlSalvataggio = bChiudi
    Clic(frm.tlbSalva)
  End Sub

  Private Sub Apri(ByVal lNumero As Integer)
    ' The open command asks for the number in a modal dialog that Numero answers; ConDialoghi
    ' fails the test if that dialog never appears.
    ConDialoghi(Sub() Clic(frm.tlbApri), Numero(lNumero))
  End Sub

  <Test>
  Public Sub NuovaSenzaPrelievoConRigheDigitate()
    NuovaVuota(5)
    ' Number 5 from NuovaVuota must show in the title together with today's short date.
    Assert.That(frm.lbTitolo.Text, [Is].EqualTo("Packing list n° 5 del " & Now.Date.ToShortDateString))
    ' While a list is in edit, save is enabled and new is disabled.
    Assert.That({frm.pnTestata.Visible, frm.tlbSalva.Enabled, frm.tlbNuovo.Enabled}, [Is].EqualTo({True, True, False}))
    RigaGriglia("A1", 2, 10)
    RigaGriglia("M1", 1, 1)
    ' Giù lascia la riga digitata come Nuova riga: entra, e sotto c'è la riga nuova vuota, pronta
    Tasto(Keys.Down)
    ' Two committed rows plus the new-row slot: the focus is on handle 2, after rows 0 and 1, with
    ' no data row behind it and mp_numpack as the focused column.
    Assert.That({frm.grvPack.RowCount, frm.grvPack.FocusedRowHandle}, [Is].EqualTo({2, 2}))
    Assert.That({frm.grvPack.NTSGetCurrentDataRow Is Nothing, frm.grvPack.FocusedColumn Is frm.mp_numpack}, [Is].EqualTo({True, True}))
    ' Sorted by mp_riga, each row joins number, article, description, unit and selection flag,
    ' e.g. "1" & "A1" & "Articolo uno" & "PZ" & "N"; description and unit come from the artico
    ' rows seeded in TestBase, and xx_selez starts at N.
    Assert.That(Righe().Select("", "mp_riga").Select(Function(r) r("mp_riga") & r("mp_codart") & r("mp_descr") & r("mp_unmis") & r("xx_selez")),
                [Is].EqualTo({"1A1Articolo unoPZN", "2M1Articolo con matricolaPZN"}))
    ' Typing valid rows must not raise any message.
    Assert.That(oApp.Messaggi, [Is].Empty)
  End Sub

  <Test>
  Public Sub RigaNuovaRifiutataNonEntraNelleRighe()
    NuovaVuota(1)
    RigaGriglia("A1", 2, 10)
    ' The second new row gets only a pack code and no article, so it fails validation.
    Clic(frm.tlbRecNuovo)
    frm.grvPack.SetFocusedRowCellValue(frm.mp_numpack, "P9")
    ' The save still goes through with the first row only: the message names row '2' and movpac
    ' holds just A1.
    Salva()
    Assert.That(oApp.Messaggi, Has.Some.EqualTo("Il codice articolo non è valido sulla riga '2'."))
    Assert.That(Leggi("SELECT mp_codart FROM movpac WHERE codditt = @p0", DITTA).Select().Select(Function(r) r(0)), [Is].EqualTo({"A1"}))
    ' lasciata con un clic su un'altra riga: un messaggio solo, e il fuoco torna sulla riga digitata
    oApp.Messaggi.Clear()
    ' After the Clear, exactly one message is expected, so the same warning raised twice by
    ' leaving the row would fail the comparison.
    Fuoco(0)
    Application.DoEvents()
    Assert.That(oApp.Messaggi, [Is].EqualTo({"Il codice articolo non è valido sulla riga '2'."}))
    ' resta da completare sulla riga nuova; con l'articolo entra nella lista
    Assert.That({frm.grvPack.RowCount, Righe().Rows.Count, frm.grvPack.FocusedRowHandle}, [Is].EqualTo({1, 1, 1}))
    Assert.That(frm.grvPack.GetFocusedRowCellValue(frm.mp_numpack), [Is].EqualTo("P9"))
    ' Once A1 is filled in, ValidaLastControl must accept the row; Colonne then lists the saved
    ' row with an empty pack code and the new one with P9.
    frm.grvPack.SetFocusedRowCellValue(frm.mp_codart, "A1")
    Assert.That(frm.ValidaLastControl(), [Is].True)
    Assert.That(Colonne("mp_numpack", "mp_codart"), [Is].EqualTo({"|A1", "P9|A1"}))
  End Sub

  <Test>
  Public Sub InvioPassaAllaColonnaSuccessiva()
    NuovaVuota(1)
    frm.tsPack.SelectedTabPageIndex = 1
    Clic(frm.tlbRecNuovo)
    frm.grvPack.SetFocusedRowCellValue(frm.mp_numpack, "P1")
    Dim dgv As DataGridView = frm.grPack.Controls.OfType(Of DataGridView).First
    ' The column index is taken before Enter, so the assertion expects exactly the next column on
    ' row 0 with MOVPAC still empty: Enter moves across without committing the row.
    Dim nCol As Integer = dgv.CurrentCell.ColumnIndex
    Tasto(Keys.Enter)
    Assert.That({dgv.CurrentCell.RowIndex, dgv.CurrentCell.ColumnIndex, Righe().Rows.Count}, [Is].EqualTo({0, nCol + 1, 0}))
  End Sub

  <Test>
  Public Sub NumeroFuoriIntervalloRifiutato()
    ' With tlbDaNiente chosen first, the new command asks only for a number.
    Clic(frm.tlbDaNiente)
    Dim aVisto() As Object = Nothing
    ' The dialog is driven by hand instead of through Numero, so its state can be captured between
    ' OK and Annulla.
    ConDialoghi(Sub() Clic(frm.tlbNuovo), Sub(f)
                                            Dim d As FRMVESEPA = CType(f, FRMVESEPA)
                                            d.ActiveControl = d.edNumero
                                            d.edNumero.Text = "-3"
                                            d.cmdOk.PerformClick()
                                            ' After OK with -3, bOk must stay False and the field
                                            ' must be back at "1"; Annulla then closes the dialog
                                            ' so ConDialoghi can return.
                                            aVisto = {d.bOk, d.edNumero.Text}
                                            d.cmdAnnulla.PerformClick()
                                          End Sub)
    Assert.That(aVisto, [Is].EqualTo({False, "1"}))
    Assert.That(oApp.Messaggi, [Is].EqualTo({"Valore non valido: inserire un numero compreso tra 0 e 999999999."}))
  End Sub

  <Test>
  Public Sub CampiDiTestataEDescrizioni()
    NuovaVuota(1)
    frm.edTp_conto.Text = "999"
    ' The Validated handlers are called directly, because setting Text does not raise Validated
    ' without a focus change.
    frm.edTp_conto_Validated(Nothing, Nothing)
    Assert.That({frm.edTp_conto.Text, frm.lbDescrizione.Text}, [Is].EqualTo({"0", ""}))
    ' Account 100 is the anagra row seeded by TestBase.Apri; the expected description joins its
    ' name, address and city with " - ".
    frm.edTp_conto.NTSTextDB = "100"
    frm.edTp_conto_Validated(Nothing, Nothing)
    Assert.That(frm.lbDescrizione.Text, [Is].EqualTo("Rossi Spa - Via Roma 1 - Milano"))
    ' Carriers 7 and 8 and destinations 1 and 2 are the seeded tabvett and destdiv rows; the
    ' destinations belong to account 100, set just above.
    frm.edTp_codvett.NTSTextDB = "7"
    frm.edTp_codvett_Validated(Nothing, Nothing)
    frm.edTp_codvett2.NTSTextDB = "8"
    frm.edTp_codvett2_Validated(Nothing, Nothing)
    frm.edTp_coddest.NTSTextDB = "1"
    frm.edTp_coddest_Validated(Nothing, Nothing)
    frm.edTp_coddest2.NTSTextDB = "2"
    frm.edTp_coddest2_Validated(Nothing, Nothing)
    Assert.That({frm.lbDescVet.Text, frm.lbDescvett2.Text, frm.lbDescdest1.Text, frm.lbDescdest2.Text},
                [Is].EqualTo({"Corriere Sette", "Corriere Otto", "Magazzino Nord", "Magazzino Sud"}))
    ' una destinazione che il conto non ha: messaggio e valore di prima
    frm.edTp_coddest.OldEditValue = "1"
    ' Account 100 has no destination 9, so the field is expected back at OldEditValue "1" with its
    ' label unchanged.
    frm.edTp_coddest.Text = "9"
    frm.edTp_coddest_Validated(Nothing, Nothing)
    Assert.That(oApp.Messaggi, Has.Some.Contains("Codice destinazione inesistente"))
    Assert.That({frm.edTp_coddest.Text, frm.lbDescdest1.Text}, [Is].EqualTo({"1", "Magazzino Nord"}))
    ' CreaTitolo is called explicitly; the rebuilt title must end with the account number and
    ' name.
    frm.CreaTitolo()
    Assert.That(frm.lbTitolo.Text, Does.EndWith(" - 100: Rossi Spa"))
  End Sub

  <Test>
  Public Sub StrumentiDiRiga()
    NuovaVuota(1)
    RigaGriglia("A1", 2, 10)
    RigaGriglia("A1", 1, 1)
    ' Salva riga rifiuta il codice articolo vuoto, con il numero della riga
    Fuoco(0)
    Fuoco(1)
    ' Clearing the article of row handle 1 makes tlbRecAggiorna refuse the row, naming it as row
    ' '2'.
    frm.grvPack.SetFocusedRowCellValue(frm.mp_codart, "")
    Clic(frm.tlbRecAggiorna)
    Assert.That(oApp.Messaggi, Has.Some.EqualTo("Il codice articolo non è valido sulla riga '2'."))
    ' Deleting the refused row leaves one grid row; the following tlbRecAggiorna fixes the values
    ' that tlbRecRipristina later returns to.
    Clic(frm.tlbRecCancella)
    Assert.That(frm.grvPack.RowCount, [Is].EqualTo(1))
    Clic(frm.tlbRecAggiorna)
    ' Ripristina riga torna ai valori dell'ultimo Salva riga
    Fuoco(0)
    ' The quantity is changed to 77, but after tlbRecRipristina the row must be back at 10, the
    ' quantity typed by RigaGriglia.
    frm.grvPack.SetFocusedRowCellValue(frm.mp_quant, 77)
    Clic(frm.tlbRecRipristina)
    Assert.That(Righe().Rows(0)("mp_quant"), [Is].EqualTo(10))
    ' U.M. offre le unità dell'articolo della riga
    frm.grvPack.FocusedColumn = frm.mp_unmis
    frm.GrvPack_RowColChange()
    Dim dttUm As DataTable = CType(CType(frm.mp_unmis.ColumnEdit, NTSRepositoryItemComboBox).DataSource, DataTable)
    Assert.That(dttUm.Select().Select(Function(r) r(0)), [Is].EqualTo({"PZ", "CF"}))
  End Sub

  <Test>
  Public Sub TotaliDelPiede()
    NuovaVuota(1)
    ' Expected footer: colli 2 + 3 = 5 and weight 3.5 + 1.25 = 4.75, so the row weights are summed
    ' as typed, not multiplied by colli or quantity.
    RigaGriglia("A1", 2, 10, 3.5D)
    RigaGriglia("A1", 3, 1, 1.25D)
    ' The extra new-row click leaves the second typed row, so both rows count before tab page 2 is
    ' shown.
    Clic(frm.tlbRecNuovo)
    frm.tsPack.SelectedTabPageIndex = 2
    Assert.That({frm.edTp_totcoll.NTSTextDB, frm.edTp_peso.NTSTextDB}.Select(Function(s) CDec(s)), [Is].EqualTo({5D, 4.75D}))
    ' With ckTp_sblocca checked the total becomes editable; switching to tab 0 and back must keep
    ' the typed 9, and unchecking must bring back the computed 5 and disable the field.
    frm.ckTp_sblocca.Checked = True
    Assert.That(frm.edTp_totcoll.Enabled, [Is].True)
    frm.edTp_totcoll.NTSTextDB = "9"
    frm.tsPack.SelectedTabPageIndex = 0
    frm.tsPack.SelectedTabPageIndex = 2
    Assert.That(CDec(frm.edTp_totcoll.NTSTextDB), [Is].EqualTo(9D))
    frm.ckTp_sblocca.Checked = False
    Assert.That({CDec(frm.edTp_totcoll.NTSTextDB), frm.edTp_totcoll.Enabled}, [Is].EqualTo({5D, False}))
  End Sub

  <Test>
  Public Sub SalvaEApri()
    NuovaVuota(3)
    frm.edTp_conto.NTSTextDB = "100"
    RigaGriglia("A1", 2, 10)
    ' The queued No answers the first yes/no prompt of this save, and testpac must stay empty
    ' after it.
    oApp.Risposte.Enqueue(DialogResult.No)
    Salva()
    Assert.That(Leggi("SELECT * FROM testpac WHERE codditt = @p0", DITTA).Rows.Count, [Is].EqualTo(0))
    ' With no answer queued, TestApp answers Yes; the saved header must have tp_ultagg set, number
    ' 3 and account 100, with one movpac row.
    Salva(True)
    Assert.That(Leggi("SELECT tp_numdoc, tp_conto FROM testpac WHERE codditt = @p0 AND tp_ultagg IS NOT NULL", DITTA).Rows(0).ItemArray, [Is].EqualTo({3, 100}))
    Assert.That(Leggi("SELECT mp_codart FROM movpac WHERE codditt = @p0 AND mp_numdoc = 3", DITTA).Rows.Count, [Is].EqualTo(1))
    Assert.That({frm.tlbNuovo.Enabled, frm.pnTestata.Visible}, [Is].EqualTo({True, False}))
    ' Reopened list 3 must show its one row, rebuild the title and description from the account,
    ' and have no pending dataset changes.
    Apri(3)
    Assert.That(frm.grvPack.RowCount, [Is].EqualTo(1))
    Assert.That(frm.lbTitolo.Text, Does.StartWith("Packing list n° 3 del").And.EndWith("100: Rossi Spa"))
    Assert.That(frm.lbDescrizione.Text, Does.StartWith("Rossi Spa"))
    Assert.That(frm.dsPack.HasChanges, [Is].False)
    ' Only messages starting with "Salvo" are allowed here.
    Assert.That(oApp.Messaggi.Where(Function(m) Not m.StartsWith("Salvo")), [Is].Empty)
  End Sub

  <Test>
  Public Sub NumeroPresoNelFrattempoPassaAlSuccessivo()
    NuovaVuota(4)
    RigaGriglia("A1", 1, 1)
    ' Another header numbered 4 is written behind the window's back, so the save must move the
    ' list to 5 and write its rows with mp_numdoc 5 too.
    Sql("INSERT INTO testpac (codditt, tp_anno, tp_serie, tp_numdoc) VALUES (@p0, @p1, ' ', 4)", DITTA, Now.Year)
    Salva()
    Assert.That(frm.lNumPack, [Is].EqualTo(5))
    Assert.That(frm.lbTitolo.Text, Does.StartWith("Packing list n° 5 del"))
    Assert.That(Leggi("SELECT mp_numdoc FROM movpac WHERE codditt = @p0", DITTA).Rows(0)(0), [Is].EqualTo(5))
  End Sub

  <Test>
  Public Sub RipristinaTornaAllInizio()
    NuovaVuota(1)
    RigaGriglia("A1", 1, 1)
    ' The first tlbRipristina is answered No and leaves the list in edit; the second gets the
    ' default Yes and returns the toolbar to its idle state.
    oApp.Risposte.Enqueue(DialogResult.No)
    Clic(frm.tlbRipristina)
    Assert.That(frm.tlbSalva.Enabled, [Is].True)
    Clic(frm.tlbRipristina)
    Assert.That({frm.tlbNuovo.Enabled, frm.tlbSalva.Enabled, frm.pnTestata.Visible}, [Is].EqualTo({True, False, False}))
  End Sub

  <Test>
  Public Sub CancellaSoloSeNonModificataDaAltri()
    NuovaVuota(2)
    RigaGriglia("A1", 1, 1)
    Salva(True)
    Apri(2)
    ' Moving tp_ultagg one minute ahead in the database makes the open copy stale, so tlbCancella
    ' must refuse with the other-user message and keep the header.
    Sql("UPDATE testpac SET tp_ultagg = tp_ultagg + interval '1 minute' WHERE codditt = @p0", DITTA)
    Clic(frm.tlbCancella)
    Assert.That(oApp.Messaggi, Has.Some.Contains("modificata da un altro utente"))
    Assert.That(Leggi("SELECT 1 FROM testpac WHERE codditt = @p0", DITTA).Rows.Count, [Is].EqualTo(1))
    ' Closing and reopening reloads the current tp_ultagg, after which tlbCancella removes both
    ' the header and its rows.
    Clic(frm.tlbRipristina)
    Apri(2)
    Clic(frm.tlbCancella)
    Assert.That(Leggi("SELECT 1 FROM testpac WHERE codditt = @p0 UNION ALL SELECT 1 FROM movpac WHERE codditt = @p0", DITTA).Rows.Count, [Is].EqualTo(0))
    Assert.That(frm.tlbNuovo.Enabled, [Is].True)
  End Sub

  <Test>
  Public Sub RegoleDelleRighe()
    NuovaVuota(1)
    ' NuovaRiga adds straight to MOVPAC without the grid, so these checks rest on the table's
    ' reaction to column changes.
    Dim dr As DataRow = NuovaRiga("A1", 2, 10)
    ' Colli going from 2 to 4 must take quantity 10 to 20, that is 5 per collo; with
    ' bNoModifQuantSuColli set, a later colli change leaves the quantity alone.
    dr("mp_colli") = 4
    Assert.That(dr("mp_quant"), [Is].EqualTo(20))
    frm.oClePack.bNoModifQuantSuColli = True
    dr("mp_colli") = 1
    Assert.That(dr("mp_quant"), [Is].EqualTo(20))
    ' un articolo inesistente è rifiutato
    dr("mp_codart") = "ZZ"
    ' The refused article reverts to A1, and a message containing "inesistente" is recorded.
    Assert.That(dr("mp_codart"), [Is].EqualTo("A1"))
    Assert.That(oApp.Messaggi, Has.Some.Contains("inesistente"))
    ' il lotto mostrato è quello numerico se la ditta non ha i lotti alfanumerici
    dr("xx_lottox") = "12"
    Salva()
    Assert.That(Leggi("SELECT mp_lotto, mp_lottox FROM movpac WHERE codditt = @p0", DITTA).Rows(0).ItemArray, [Is].EqualTo({12, ""}))
  End Sub

  <Test>
  Public Sub DialogoDelNumero()
    ' With list 7 already in testpac, the dialog must propose 8 as the next number.
    Sql("INSERT INTO testpac (codditt, tp_anno, tp_serie, tp_numdoc) VALUES (@p0, @p1, ' ', 7)", DITTA, Now.Year)
    ' The dialog is built and shown directly rather than through a toolbar click, so Conferma can
    ' be called several times on one instance.
    Dim d As FRMVESEPA = CType(frm.NTSNewFormModal("FRMVESEPA"), FRMVESEPA)
    d.Init(oMenu, Nothing, DITTA, Nothing)
    d.InitEntity(frm.oClePack)
    d.Show()
    Assert.That(d.edNumero.Text, [Is].EqualTo("8"))
    d.edNumero.Text = "7"
    ' In the default mode the used number 7 is refused; with strTipoForm "A", 7 is accepted and
    ' the unused 8 is refused; the two messages must arrive in that order.
    Assert.That(d.Conferma(), [Is].False)
    d.strTipoForm = "A"
    Assert.That(d.Conferma(), [Is].True)
    d.edNumero.Text = "8"
    Assert.That(d.Conferma(), [Is].False)
    Assert.That(oApp.Messaggi, [Is].EqualTo({"Numero di packing list non valido o già utilizzato.", "Packing list inesistente."}))
    d.Dispose()
  End Sub
End Class
