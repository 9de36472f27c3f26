''' <summary>
''' Checks lists built from a source (a document, an order or another list) and rows added from a
''' document to an open list. Preparazione seeds document 10 of type B, order 20 of type R and list
''' 30 before the window opens, with a row step of 10. Nuova picks the source button, then answers
''' the number dialog first and each source dialog after it, in order. SalvaERiapri saves with close
''' and reopens, so the tests see what was stored.
''' </summary>
<TestFixture>
Public Class PrelievoTest
  Inherits TestBase

  Protected Overrides Sub Preparazione()
    Dim nAnno As Integer = Now.Year
    ' IncremContatoreRiga 10 gives the row numbers 10, 20, 30… that the expected mp_riga values
    ' show.
    Sql("INSERT INTO regbus VALUES ('BSVEPACK', 'OPZIONI', '.', 'IncremContatoreRiga', '10')")
    Sql("INSERT INTO testmag (codditt, tm_tipork, tm_anno, tm_serie, tm_numdoc, tm_conto, tm_vettor, tm_coddest, tm_riferim) VALUES (@p0, 'B', @p1, ' ', 10, 100, 7, 1, 'DDT 10')", DITTA, nAnno)
    ' Document rows: A1 with lot L1/11, and M1 with serial SN1; their weight, volume and misura1
    ' are what MisureSecondoLaScelta reads back in case "1".
    Sql("INSERT INTO movmag (codditt, mm_tipork, mm_anno, mm_serie, mm_numdoc, mm_riga, mm_codart, mm_descr, mm_unmis, mm_colli, mm_quant, mm_lottox, mm_lotto, mm_matric, mm_peso, mm_volume, mm_misura1) VALUES " &
        "(@p0, 'B', @p1, ' ', 10, 1, 'A1', 'Riga uno', 'PZ', 2, 10, 'L1', 11, '', 7, 0.7, 5), (@p0, 'B', @p1, ' ', 10, 2, 'M1', 'Riga due', 'PZ', 1, 3, '', 0, 'SN1', 9, 0.9, 6)", DITTA, nAnno)
    Sql("INSERT INTO testord (codditt, td_tipork, td_anno, td_serie, td_numord, td_conto, td_vettor2, td_coddest2) VALUES (@p0, 'R', @p1, ' ', 20, 100, 8, 2)", DITTA, nAnno)
    ' Order rows: A1 with quantity 4, and M1 with 3 colli and quantity 3, which
    ' NuovaDaOrdineConESenzaRighePerMatricola sees split into rows of 1.
    Sql("INSERT INTO movord (codditt, mo_tipork, mo_anno, mo_serie, mo_numord, mo_riga, mo_codart, mo_descr, mo_unmis, mo_colli, mo_quant, mo_peso) VALUES " &
        "(@p0, 'R', @p1, ' ', 20, 1, 'A1', 'Ordine uno', 'PZ', 1, 4, 8), (@p0, 'R', @p1, ' ', 20, 2, 'M1', 'Ordine due', 'PZ', 3, 3, 6)", DITTA, nAnno)
    Sql("INSERT INTO testpac (codditt, tp_anno, tp_serie, tp_numdoc, tp_conto) VALUES (@p0, @p1, ' ', 30, 100)", DITTA, nAnno)
    ' List 30 rows carry pack codes P1 and P2 with descriptions, used when another list is the
    ' source.
    Sql("INSERT INTO movpac (codditt, mp_anno, mp_serie, mp_numdoc, mp_riga, mp_numpack, mp_despack, mp_codart, mp_colli, mp_quant) VALUES " &
        "(@p0, @p1, ' ', 30, 10, 'P1', 'Scatola', 'A1', 1, 2), (@p0, @p1, ' ', 30, 20, 'P2', 'Cassa', 'M1', 1, 1)", DITTA, nAnno)
  End Sub

  Private Sub Nuova(ByVal tlb As NTSBarButtonItem, ByVal lNumero As Integer, ByVal ParamArray aSorgente() As Action(Of Form))
    Clic(tlb)
    ' The number dialog is answered first, then each source dialog in the order given, matching
    ' ConDialoghi's one answer per modal window.
    ConDialoghi(Sub() Clic(frm.tlbNuovo), {Numero(lNumero)}.Concat(aSorgente).ToArray)
  End Sub

  Private Sub SalvaERiapri(ByVal lNumero As Integer)
    ' With the close flag on, the saved list is closed, so reopening reads it back from the
    ' database.
    frm.bChiudiAlSalvataggio = True
    Clic(frm.tlbSalva)
    ConDialoghi(Sub() Clic(frm.tlbApri), Numero(lNumero))
  End Sub

  <Test>
  Public Sub NuovaDaDocumento()
    Nuova(frm.tlbDaDocu, 1, Numero(10, "B"))
    ' Header fields come from the testmag row: account, carrier and reference, with their
    ' descriptions looked up.
    Assert.That({frm.edTp_conto.Text, frm.edTp_codvett.Text, frm.edTp_riferim.Text, frm.lbDesctipo.Text, frm.lbDescVet.Text}, [Is].EqualTo({"100", "7", "DDT 10", "D.D.T. emesso", "Corriere Sette"}))
    ' xx_lottox shows the numeric lot 11 rather than L1, and the mm columns point each row back to
    ' its document row.
    Assert.That(Colonne("mp_riga", "mp_codart", "mp_descr", "mp_colli", "mp_quant", "xx_lottox", "mp_matric", "mp_mmtipork", "mp_mmnumdoc", "mp_mmriga"),
                [Is].EqualTo({"10|A1|Riga uno|2|10|11||B|10|1", "20|M1|Riga due|1|3||SN1|B|10|2"}))
    SalvaERiapri(1)
    Assert.That(Colonne("mp_riga", "mp_codart", "mp_mmriga"), [Is].EqualTo({"10|A1|1", "20|M1|2"}))
    Assert.That(frm.edTp_mmnumdoc.Text, [Is].EqualTo("10"))
  End Sub

  <Test>
  Public Sub UnaSorgenteMancanteNonCreaNulla()
    Nuova(frm.tlbDaDocu, 1, Numero(99, "B"))
    ' Document 99 does not exist: one message, and no list left in edit.
    Assert.That(oApp.Messaggi, [Is].EqualTo({"Documento inesistente."}))
    Assert.That({frm.tlbNuovo.Enabled, frm.tlbSalva.Enabled}, [Is].EqualTo({True, False}))
  End Sub

  <Test>
  Public Sub NuovaDaOrdineConESenzaRighePerMatricola()
    Nuova(frm.tlbDaOrdine, 1, Numero(20, "R"))
    ' With bOrdMatrMultiRow on, M1's quantity 3 becomes three rows of 1, while A1 keeps quantity 4
    ' in one row.
    Assert.That(Colonne("mp_codart", "mp_quant", "mp_colli"), [Is].EqualTo({"A1|4|1", "M1|1|1", "M1|1|1", "M1|1|1"}))
    Assert.That(frm.lbDescdest2.Text, [Is].EqualTo("Magazzino Sud"))
    SalvaERiapri(1)
    Assert.That(Righe().Rows.Count, [Is].EqualTo(4))
    Clic(frm.tlbRipristina)
    ' With bOrdMatrMultiRow off, M1 stays one row of quantity 3.
    frm.bOrdMatrMultiRow = False
    Nuova(frm.tlbDaOrdine, 2, Numero(20, "R"))
    Assert.That(Colonne("mp_riga", "mp_codart", "mp_quant"), [Is].EqualTo({"10|A1|4", "20|M1|3"}))
  End Sub

  ''' <summary>
  ''' The queued answer decides whether pack code and description are copied from list 30: Yes keeps
  ''' "P1|Scatola", No leaves both empty.
  ''' </summary>
  <TestCase(DialogResult.Yes, "P1|Scatola")>
  <TestCase(DialogResult.No, "|")>
  Public Sub NuovaDaAltraPackingList(ByVal nRisposta As DialogResult, ByVal strPacco As String)
    oApp.Risposte.Enqueue(nRisposta)
    Nuova(frm.tlbDaPacking, 1, Numero(30))
    Assert.That(Colonne("mp_numpack", "mp_despack")(0), [Is].EqualTo(strPacco))
    Assert.That(Colonne("mp_riga", "mp_codart", "mp_mmnumdoc", "mp_mmriga"), [Is].EqualTo({"10|A1|30|10", "20|M1|30|20"}))
    Assert.That({frm.edTp_mmnumdoc.Text, frm.lbDesctipo.Text}, [Is].EqualTo({"30", "Packing List"}))
    SalvaERiapri(1)
    ' After reopening, the second row must hold P2 when codes were copied and be empty otherwise;
    ' Replace turns the expected "P1" into "P2" and leaves "" as it is.
    Assert.That(Colonne("mp_numpack")(1), [Is].EqualTo(strPacco.Split("|"c)(0).Replace("1", "2")))
  End Sub

  <Test>
  Public Sub AggiungeRigheDopoQuelleDellaLista()
    ' List 30 is opened as it stands; rows added from document 10 must continue after its rows 10
    ' and 20, and the list must not count as new.
    ConDialoghi(Sub() Clic(frm.tlbApri), Numero(30))
    Clic(frm.tlbDaDocu)
    ConDialoghi(Sub() Clic(frm.tlbAggiungiRighe), Numero(10, "B"))
    Assert.That(Colonne("mp_riga", "mp_codart"), [Is].EqualTo({"10|A1", "20|M1", "30|A1", "40|M1"}))
    Assert.That(frm.bNuovo, [Is].False)
    SalvaERiapri(30)
    Assert.That(Righe().Rows.Count, [Is].EqualTo(4))
  End Sub

  <Test>
  Public Sub RipristinaRigaDiUnaListaNuovaTornaAlleRigheCaricate()
    Nuova(frm.tlbDaDocu, 1, Numero(10, "B"))
    frm.tsPack.SelectedTabPageIndex = 1
    Clic(frm.tlbSeleziona)
    Clic(frm.tlbDividi)
    Fuoco(2)
    ' The list is new, so restoring the focused row is expected to drop the split rows and return
    ' to the two rows as loaded.
    Clic(frm.tlbRecRipristina)
    Assert.That(Colonne("mp_riga", "mp_codart", "mp_colli"), [Is].EqualTo({"10|A1|2", "20|M1|1"}))
    ' le righe aggiunte poi da un altro documento sono modifiche: vanno con le altre
    ConDialoghi(Sub() Clic(frm.tlbAggiungiRighe), Numero(10, "B"))
    Clic(frm.tlbSeleziona)
    Clic(frm.tlbDividi)
    Fuoco(4)
    Clic(frm.tlbRecRipristina)
    Assert.That(Colonne("mp_riga", "mp_codart", "mp_colli"), [Is].EqualTo({"10|A1|2", "20|M1|1"}))
  End Sub

  <Test>
  Public Sub OrdinamentoPerCodicePacco()
    ' With lOrdinamentoNuoveRighe 1 the grid is expected in pack-code order: the new row A
    ' (mp_riga 30) first, then B (20) and C (10).
    frm.lOrdinamentoNuoveRighe = 1
    Nuova(frm.tlbDaDocu, 1, Numero(10, "B"))
    Righe().Select("mp_riga = 10")(0)("mp_numpack") = "C"
    Righe().Select("mp_riga = 20")(0)("mp_numpack") = "B"
    frm.tsPack.SelectedTabPageIndex = 1
    Clic(frm.tlbRecNuovo)
    frm.grvPack.SetFocusedRowCellValue(frm.mp_numpack, "A")
    frm.grvPack.SetFocusedRowCellValue(frm.mp_codart, "A1")
    frm.ValidaLastControl()
    Assert.That(Enumerable.Range(0, frm.grvPack.RowCount).Select(Function(i) frm.grvPack.GetRowCellValue(i, frm.mp_numpack) & "|" & Testo(frm.grvPack.GetRowCellValue(i, frm.mp_riga))),
                [Is].EqualTo({"A|30", "B|20", "C|10"}))
  End Sub

  ''' <summary>
  ''' Expected peso|pesonetto|volume|misura1 of the first row: with -1, article A1 times quantity 10
  ''' gives 2×10 = 20, 1.5×10 = 15, 0.1×10 = 1 and misura1 10; with 1, the document row's 7, 0, 0.7
  ''' and 5.
  ''' </summary>
  <TestCase("-1", "20|15|1|10")>
  <TestCase("1", "7|0|0.7|5")>
  <TestCase("2", "0|0|0|0")>
  <TestCase("0", "0|0|0|1")>
  Public Sub MisureSecondoLaScelta(ByVal strTipo As String, ByVal strAttese As String)
    Dim dtt As DataTable = Nothing, dttDocu As DataTable = Nothing
    ' CreaMovPac creates the row table that CaricaDaDocu then fills; the loader is called
    ' directly, without the window.
    frm.oClePack.CreaMovPac(dtt)
    frm.oClePack.strTipoRilevaMisure = strTipo
    frm.oClePack.CaricaDaDocu("B", Now.Year, " ", 10, 0, 10, strTipo = "-1", dttDocu, Now.Year, " ", 1, dtt)
    Dim dr As DataRow = dtt.Rows(0)
    Assert.That(String.Join("|", {"mp_peso", "mp_pesonetto", "mp_volume", "mp_misura1"}.Select(Function(c) Testo(dr(c)))), [Is].EqualTo(strAttese))
  End Sub
End Class
