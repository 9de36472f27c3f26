''' <summary>
''' Checks the row tools of an open list: select and deselect all, split by collo, duplicate into
''' new packs, set or generate a pack code, and the zoom windows for lots and destinations. It also
''' checks the pack counter under parallel use. Preparazione sets row step 10, pack prefix PK and
''' keeping the selection after a split, then seeds list 1 with three rows and one lot for A1. SetUp
''' opens the list on the grid tab. Seleziona marks rows by mp_riga through xx_selez, and
''' SalvaERiapri saves with close and reopens.
''' </summary>
<TestFixture>
Public Class StrumentiTest
  Inherits TestBase

  Protected Overrides Sub Preparazione()
    For Each a As String() In {New String() {"IncremContatoreRiga", "10"}, New String() {"PrefissoNumeroPacco", "PK"}, New String() {"DopoDividiMantieniSelezione", "-1"}}
      Sql("INSERT INTO regbus VALUES ('BSVEPACK', 'OPZIONI', '.', @p0, @p1)", a(0), a(1))
    Next
    Sql("INSERT INTO testpac (codditt, tp_anno, tp_serie, tp_numdoc) VALUES (@p0, @p1, ' ', 1)", DITTA, Now.Year)
    Sql("INSERT INTO movpac (codditt, mp_anno, mp_serie, mp_numdoc, mp_riga, mp_codart, mp_colli, mp_quant, mp_peso, mp_volume) VALUES " &
        "(@p0, @p1, ' ', 1, 10, 'A1', 3, 10, 1, 0.5), (@p0, @p1, ' ', 1, 20, 'A1', 1, 4, 2, 0), (@p0, @p1, ' ', 1, 30, 'M1', 2, 2, 0, 0)", DITTA, Now.Year)
    Sql("INSERT INTO analotti (codditt, alo_codart, alo_lotto, alo_lottox) VALUES (@p0, 'A1', 55, 'L55')", DITTA)
  End Sub

  <SetUp>
  Public Sub ApriLista()
    ConDialoghi(Sub() Clic(frm.tlbApri), Numero(1))
    frm.tsPack.SelectedTabPageIndex = 1
  End Sub

  Private Sub Seleziona(ByVal ParamArray aRighe() As Integer)
    For Each n As Integer In aRighe
      ' The (0) index throws if no row has that mp_riga.
      Righe().Select("mp_riga = " & n)(0)("xx_selez") = "S"
    Next
  End Sub

  Private Sub SalvaERiapri()
    frm.bChiudiAlSalvataggio = True
    Clic(frm.tlbSalva)
    ApriLista()
  End Sub

  <Test>
  Public Sub SelezionaEDeselezionaTutto()
    ' Row 1 gets a note, so only it starts as Modified; after selecting all, the untouched row
    ' must still be Unchanged, so setting xx_selez does not mark rows changed.
    Righe().Rows(1)("mp_note") = "x"
    ' una riga cancellata prima non ferma la selezione delle altre
    Fuoco(0)
    Clic(frm.tlbRecCancella)
    Clic(frm.tlbSeleziona)
    Assert.That(Colonne("xx_selez"), [Is].EqualTo({"S", "S"}))
    Assert.That(Righe().Select().Select(Function(r) r.RowState), [Is].EqualTo({DataRowState.Modified, DataRowState.Unchanged}))
    Clic(frm.tlbDeseleziona)
    Assert.That(Colonne("xx_selez"), [Is].EqualTo({"N", "N"}))
    ' The only message is the delete confirmation, answered Yes by default.
    Assert.That(oApp.Messaggi, [Is].EqualTo({"Eliminare la riga corrente?"}))
  End Sub

  <Test>
  Public Sub DividiUnaRigaPerCollo()
    Clic(frm.tlbDividi)
    ' With nothing selected the split is refused with a message.
    Assert.That(oApp.Messaggi, Has.Some.Contains("Selezionare almeno una riga da dividere"))
    Seleziona(10, 20)
    Clic(frm.tlbDividi)
    ' Row 10 (3 colli, quantity 10, peso 1, volume 0.5) becomes three rows of one collo with
    ' values truncated to three decimals, the last one taking the rest: 10−2×3.333 = 3.334,
    ' 1−2×0.333 = 0.334, 0.5−2×0.166 = 0.168; the new rows take 40 and 50 and stay selected, while
    ' row 20 with one collo is unchanged.
    Assert.That(Colonne("mp_riga", "mp_colli", "mp_quant", "mp_peso", "mp_volume", "xx_selez"),
                [Is].EqualTo({"10|1|3.333|0.333|0.166|S", "20|1|4|2|0|S", "30|2|2|0|0|N", "40|1|3.333|0.333|0.166|S", "50|1|3.334|0.334|0.168|S"}))
    SalvaERiapri()
    Assert.That(Righe().Rows.Count, [Is].EqualTo(5))
  End Sub

  <Test>
  Public Sub DividiSenzaMantenereLaSelezione()
    ' With the flag off, split rows come out deselected; row 30 (2 colli, quantity 2) becomes rows
    ' 30 and 40 of quantity 1.
    frm.oClePack.bDopoDividiMantieniSelezione = False
    Seleziona(30)
    Clic(frm.tlbDividi)
    Assert.That(Colonne("mp_riga", "mp_quant", "xx_selez").Skip(2), [Is].EqualTo({"30|1|N", "40|1|N"}))
  End Sub

  <Test>
  Public Sub DuplicaInNuoviPacchi()
    Clic(frm.tlbDuplica)
    Assert.That(oApp.Messaggi, Has.Some.Contains("Selezionare almeno una riga da duplicare"))
    Seleziona(10, 30)
    ' The input prompt is answered "2", giving two copies; each copy of rows 10 and 30 gets its
    ' own code, PK plus the counter in nine digits, and the copies are not selected.
    oApp.strInput = "2"
    Clic(frm.tlbDuplica)
    Assert.That(Colonne("mp_riga", "mp_codart", "mp_numpack", "xx_selez").Skip(3),
                [Is].EqualTo({"40|A1|PK000000001|N", "50|M1|PK000000001|N", "60|A1|PK000000002|N", "70|M1|PK000000002|N"}))
    SalvaERiapri()
    Assert.That(Righe().Rows.Count, [Is].EqualTo(7))
  End Sub

  <Test>
  Public Sub IlContatoreDeiPacchiNonSiRipete()
    ' Twenty CLEVEPACK instances draw numbers in parallel; sorted, they must be exactly 1 to 20,
    ' with no repeats and no gaps.
    Dim lNumeri As New Concurrent.ConcurrentBag(Of Integer)
    Threading.Tasks.Parallel.For(0, 20, Sub(i)
                                           Dim oCle As New CLEVEPACK
                                           oCle.Init(oApp, Nothing, Nothing, "TESTPAC", False, "", "")
                                           Dim lNum As Integer
                                           If oCle.NumaImpa(lNum) Then lNumeri.Add(lNum)
                                         End Sub)
    Assert.That(lNumeri.OrderBy(Function(n) n), [Is].EqualTo(Enumerable.Range(1, 20)))
  End Sub

  <Test>
  Public Sub ImpostaCodicePaccoSulleSelezionate()
    Clic(frm.tlbImposta)
    ' With nothing selected the command is refused with a message.
    Assert.That(oApp.Messaggi, Has.Some.Contains("Non sono state selezionate righe"))
    Seleziona(20, 30)
    ' Annulla must leave every pack code empty.
    ConDialoghi(Sub() Clic(frm.tlbImposta), Sub(f) CType(f, FRMVEIMPA).cmdAnnulla.PerformClick())
    Assert.That(Colonne("mp_numpack"), [Is].EqualTo({"", "", ""}))
    ' Genera then OK gives the selected rows 20 and 30 the first counter code, with the
    ' description and pallet typed; row 10 stays empty.
    ConDialoghi(Sub() Clic(frm.tlbImposta), Sub(f)
                                              Dim d As FRMVEIMPA = CType(f, FRMVEIMPA)
                                              d.cmdGenera.PerformClick()
                                              d.edDescr.Text = "Bancale"
                                              d.edIdPallet.Text = "PAL9"
                                              d.cmdOk.PerformClick()
                                            End Sub)
    Assert.That(Colonne("mp_numpack", "mp_despack", "mp_idpallet"), [Is].EqualTo({"||", "PK000000001|Bancale|PAL9", "PK000000001|Bancale|PAL9"}))
    SalvaERiapri()
    Assert.That(Colonne("mp_numpack")(2), [Is].EqualTo("PK000000001"))
  End Sub

  <Test>
  Public Sub GeneraSullaRigaCorrente()
    Fuoco(1)
    ' Genera acts on the focused row 1 only.
    Clic(frm.tlbGenera)
    Assert.That(Colonne("mp_numpack"), [Is].EqualTo({"", "PK000000001", ""}))
  End Sub

  ''' <summary>Answers the zoom window: it lists nRighe rows, row nScelta is picked.</summary>
  Private Shared Function Scegli(ByVal nRighe As Integer, ByVal nScelta As Integer) As Action(Of Form)
    Return Sub(f)
             ' The choices are the first ListView on the zoom form; the form needs an
             ' AcceptButton, or PerformClick is called on Nothing.
             Dim lv As ListView = f.Controls.OfType(Of ListView).First
             Assert.That(lv.Items.Count, [Is].EqualTo(nRighe))
             lv.Items(nScelta).Selected = True
             f.AcceptButton.PerformClick()
           End Sub
  End Function

  <Test>
  Public Sub ZoomDeiLottiEDelleDestinazioni()
    ' With no article the lot zoom is refused with a message and opens no window, so ConDialoghi
    ' is not needed.
    Righe().Rows(0)("mp_codart") = ""
    Fuoco(0, frm.xx_lottox)
    Clic(frm.tlbZoom)
    Assert.That(oApp.Messaggi, [Is].EqualTo({"Indicare prima il codice articolo"}))
    Righe().Rows(0)("mp_codart") = "A1"
    ' A1 has one lot in analotti; picking it fills xx_lottox with the numeric lot 55.
    ConDialoghi(Sub() Clic(frm.tlbZoom), Scegli(1, 0))
    Assert.That(Righe().Rows(0)("xx_lottox"), [Is].EqualTo("55"))
    ' su una destinazione: quelle del conto della testata
    frm.edTp_conto.NTSTextDB = "100"
    Fuoco(0, frm.mp_codart)
    frm.tsPack.SelectedTabPageIndex = 2
    frm.edTp_coddest2.Focus()
    ConDialoghi(Sub() Clic(frm.tlbZoom), Scegli(2, 1))
    Assert.That({frm.edTp_coddest.Text, frm.edTp_coddest2.Text}, [Is].EqualTo({"0", "2"}))
  End Sub
End Class
