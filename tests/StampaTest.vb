''' <summary>
''' Checks printing of the open list: the list with its subreport, labels on screen, both reports at
''' once and PDF output, plus the resolving of '#' fields and exiting with a list open. Preparazione
''' points the print folder at a temporary directory, registers one subreport and seeds list 4 of
''' 2025, series B, which SetUp opens before each test. Each print run writes a file in that folder.
''' Stampe reads the files back, so the tests compare report, destination and selection text.
''' </summary>
<TestFixture>
Public Class StampaTest
  Inherits TestBase

  Private strCartella As String = IO.Path.Combine(IO.Path.GetTempPath(), "SytaVan_stampe_test")

  Protected Overrides Sub Preparazione()
    ' The folder is deleted before each test, so Stampe sees only this test's runs.
    If IO.Directory.Exists(strCartella) Then IO.Directory.Delete(strCartella, True)
    Sql("INSERT INTO regbus VALUES ('REPORTS', 'OPZIONI', '.', 'CartellaStampe', @p0)", strCartella)
    Sql("INSERT INTO regbus VALUES ('BSVEPACK', 'OPZIONI', '.', 'ChiudiAlSalvataggio', '0')")
    ' The subreport entry holds report, selection with #ANNO and formula TITOLO with
    ' #SERIE/#NUMDOC, expected in the output as 2025 and "B/4".
    Sql("INSERT INTO regbus VALUES ('BSVEPACK', 'Reports1', '.', 'Subreport1', 'BSVEPACS.RPT|{movpac.mp_anno} = #ANNO|TITOLO=""#SERIE/#NUMDOC""')")
    Sql("INSERT INTO testpac (codditt, tp_anno, tp_serie, tp_numdoc) VALUES (@p0, 2025, 'B', 4)", DITTA)
    Sql("INSERT INTO movpac (codditt, mp_anno, mp_serie, mp_numdoc, mp_riga, mp_codart) VALUES (@p0, 2025, 'B', 4, 1, 'A1')", DITTA)
  End Sub

  <SetUp>
  Public Sub ApriLista()
    ' Year and series are filled before Numero sets the number and confirms.
    ConDialoghi(Sub() Clic(frm.tlbApri), Sub(f)
                                           Dim d As FRMVESEPA = CType(f, FRMVESEPA)
                                           d.edAnno.Text = "2025"
                                           d.edSerie.Text = "B"
                                           Numero(4)(f)
                                         End Sub)
  End Sub

  ''' <summary>The print runs written, in order, each as "file: its lines".</summary>
  Private Function Stampe() As String()
    If Not IO.Directory.Exists(strCartella) Then Return {}
    ' Files sort by the number after the last underscore in their names, so run 10 comes after run
    ' 9, not after run 1; CInt throws if that part is not numeric.
    Return IO.Directory.GetFiles(strCartella).OrderBy(Function(f) CInt(IO.Path.GetFileNameWithoutExtension(f).Split("_"c).Last)).
      Select(Function(f) String.Join(" / ", IO.File.ReadAllLines(f))).ToArray
  End Function

  Private Const SELEZIONE As String = "Selezione: {testpac.codditt} = 'TST' AND {testpac.tp_anno} = 2025 AND {testpac.tp_serie} = 'B' AND {testpac.tp_numdoc} = 4" &
    " AND {movpac.mp_anno}= 2025 AND {movpac.mp_serie} = 'B' AND {movpac.mp_numdoc} = 4"

  <Test>
  Public Sub StampaDellaListaConSottoreport()
    ' The first print is answered No and writes nothing; the second writes the main report, then
    ' the subreport.
    oApp.Risposte.Enqueue(DialogResult.No)
    Clic(frm.tlbStampa)
    Assert.That(Stampe(), [Is].Empty)
    Clic(frm.tlbStampa)
    Assert.That(Stampe(), [Is].EqualTo({"Report: BSVEPACK.RPT / Destinazione: Stampante / " & SELEZIONE,
                                         "Report: BSVEPACS.RPT / Destinazione: Stampante / Selezione: {movpac.mp_anno} = 2025 / Formula TITOLO: ""B/4"""}))
  End Sub

  <Test>
  Public Sub EtichetteAVideo()
    Clic(frm.tlbPrnscreenEti)
    Assert.That(Stampe(), [Is].EqualTo({"Report: BSVEPKET.RPT / Destinazione: Video / " & SELEZIONE}))
  End Sub

  <Test>
  Public Sub EntrambeConLaStessaSelezione()
    ' Without the Reports1 entry no subreport is printed, so exactly the two main runs appear.
    Sql("DELETE FROM regbus WHERE rb_sez = 'Reports1'")
    Clic(frm.tlbPrnAll)
    Assert.That(Stampe(), [Is].EqualTo({"Report: BSVEPACK.RPT / Destinazione: Stampante / " & SELEZIONE, "Report: BSVEPKET.RPT / Destinazione: Stampante / " & SELEZIONE}))
  End Sub

  <Test>
  Public Sub StampaSuPdf()
    ' The PDF query must carry the @numdoc parameter; Annulla in the PDF dialog prints nothing,
    ' while OK prints the main report first.
    Assert.That(frm.oClePack.GetQueryStampaPdf(2025, "B", 4), Does.Contain("@numdoc"))
    ConDialoghi(Sub() Clic(frm.tlbStampaPDF), Sub(f) CType(f, FRMPDGENP).cmdAnnulla.PerformClick())
    Assert.That(Stampe(), [Is].Empty)
    ConDialoghi(Sub() Clic(frm.tlbStampaPDF), Sub(f) CType(f, FRMPDGENP).cmdOk.PerformClick())
    Assert.That(Stampe().First, [Is].EqualTo("Report: BSVEPACK.RPT / Destinazione: Stampante / " & SELEZIONE))
  End Sub

  <Test>
  Public Sub ResolveFieldDeiSottoreport()
    ' Names after '#' are matched without regard to case, an unknown name gives a marker text, and
    ' text without '#' is returned as it is.
    Assert.That({"#anno", "#SERIE", "#NumDoc", "#Altro", "testo"}.Select(Function(s) frm.ResolveField(s)),
                [Is].EqualTo({"2025", "B", "4", "{Variabile 'Altro' sconosciuta}", "testo"}))
  End Sub

  <Test>
  Public Sub EsciConUnaListaAperta()
    ' No keeps the window open; the second exit gets the default Yes and closes or hides it.
    oApp.Risposte.Enqueue(DialogResult.No)
    Clic(frm.tlbEsci)
    Assert.That(frm.Visible, [Is].True)
    Clic(frm.tlbEsci)
    Assert.That(frm.IsDisposed OrElse Not frm.Visible, [Is].True)
  End Sub
End Class
