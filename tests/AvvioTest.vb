''' <summary>
''' Tests of the packing list window: Preparazione writes a company row with text lots and saved
''' choices in regbus, and each test then checks the window against them. Stored values decide which
''' toolbar buttons start pressed, closing the window writes the pressed ones back, and keys must
''' reach the window even when none is active.
''' </summary>
<TestFixture>
Public Class AvvioTest
  Inherits TestBase

  Protected Overrides Sub Preparazione()
    ' ac_lotti2 = 'S' pairs with the bLottoNew check expected true.
    Sql("INSERT INTO anaditac (codditt, ac_lotti2) VALUES (@p0, 'S')", DITTA)
    ' Each triple is section, name and value; the prefix has 10 characters, one over the 9
    ' allowed, so the window must drop it.
    For Each a As String() In {New String() {"RECENT", "PrelevaDati", "O"}, New String() {"RECENT", "RilevaMisVol", "2"}, New String() {"OPZIONI", "PrefissoNumeroPacco", "ABCDEFGHIJ"}}
      Sql("INSERT INTO regbus VALUES ('BSVEPACK', @p0, '.', @p1, @p2)", a(0), a(1), a(2))
    Next
  End Sub

  <Test>
  Public Sub LaFinestraSiApreComeLasciata()
    Assert.That(frm.Text, [Is].EqualTo("GESTIONE PACKING LIST"))
    ' Saved PrelevaDati "O" leaves only the order button down.
    Assert.That({frm.tlbDaDocu.Down, frm.tlbDaOrdine.Down, frm.tlbDaPacking.Down, frm.tlbDaNiente.Down}, [Is].EqualTo({False, True, False, False}))
    ' RilevaMisVol "2" leaves only the do-not-measure button down.
    Assert.That({frm.tlbRileva.Down, frm.tlbRilevaDaDoc.Down, frm.tlbNonRilevare.Down, frm.tlbMisurea1.Down}, [Is].EqualTo({False, False, True, False}))
    Assert.That({frm.tlbNuovo.Enabled, frm.tlbApri.Enabled, frm.tlbSalva.Enabled, frm.tlbStampa.Enabled, frm.pnTestata.Visible}, [Is].EqualTo({True, True, False, False, False}))
    Assert.That(frm.oClePack.bLottoNew, [Is].True)
    ' il prefisso oltre i 9 caratteri viene scartato con il suo messaggio
    Assert.That(frm.strPrefissoNumeroPacco, [Is].EqualTo(""))
    Assert.That(oApp.Messaggi, Has.Some.Contains("supera i 9 caratteri"))
  End Sub

  <Test>
  Public Sub IPulsantiFannoGruppoELaChiusuraLiSalva()
    ' A second click on a pressed button keeps it down, as in a radio group.
    Clic(frm.tlbDaPacking)
    Clic(frm.tlbDaPacking)
    Clic(frm.tlbRileva)
    Assert.That({frm.tlbDaDocu.Down, frm.tlbDaOrdine.Down, frm.tlbDaPacking.Down, frm.tlbDaNiente.Down}, [Is].EqualTo({False, False, True, False}))
    Assert.That({frm.tlbRileva.Down, frm.tlbRilevaDaDoc.Down, frm.tlbNonRilevare.Down, frm.tlbMisurea1.Down}, [Is].EqualTo({True, False, False, False}))
    Clic(frm.tlbEsci)
    Assert.That(frm.IsDisposed OrElse Not frm.Visible, [Is].True)
    ' Closing stores the pressed buttons: from packing as "L", measuring as "-1".
    Assert.That(Leggi("SELECT rb_nome, rb_valore FROM regbus WHERE rb_prog = 'BSVEPACK' AND rb_sez = 'RECENT' ORDER BY rb_nome").Select().Select(Function(r) r(0) & "=" & r(1)),
                [Is].EqualTo({"PrelevaDati=L", "RilevaMisVol=-1"}))
  End Sub

  <Test>
  Public Sub TastiSenzaFinestraAttiva()
    ' dopo un messaggio il tasto arriva senza finestra e nessuna è attiva: va alla sola finestra aperta
    ConDialoghi(Sub() Application.FilterMessage(Message.Create(IntPtr.Zero, &H100, New IntPtr(Keys.F3), IntPtr.Zero)), Sub(f) CType(f, FRMVESEPA).cmdAnnulla.PerformClick())
    ' With no handle, F1 passes only through the message filters, which must route it to the open
    ' window's help.
    Application.FilterMessage(Message.Create(IntPtr.Zero, &H100, New IntPtr(Keys.F1), IntPtr.Zero))
    Assert.That(oApp.Messaggi, Has.Some.StartsWith("Guida della finestra 'GESTIONE PACKING LIST'"))
  End Sub

  <Test>
  Public Sub GuidaApreLaGuidaDellaFinestra()
    Clic(frm.tlbGuida)
    Assert.That(oApp.Messaggi, Has.Some.StartsWith("Guida della finestra 'GESTIONE PACKING LIST'"))
  End Sub
End Class
