' Drives the packing-list form's create, open and restore workflow, plus the measurement-mode
' toolbar group and bulk row selection. Nuovo and Apri both start from a modal FRMVESEPA prompt
' for year, series and number. They then fill dsPack through oClePack, point dcMovPac and
' dcTestPac at its MOVPAC and TESTPAC tables, bind the editors and grid, and finish with
' SalvaMovpac. The numbering fields lAnnoPack, strSeriePack, lNumPack and dtDataPack, and the flag
' bNuovo, are form state, and each successful path copies them into oClePack as well. Ripristina
' hands the restore to oClePack and then replaces the form's data objects with empty ones.
Imports SytaVan.CLN__STD

Partial Public Class FRMVEPACK
  Inherits FRM__CHIL

  ''' <summary>
  ''' First of four handlers that treat tlbRilevaDaDoc, tlbRileva, tlbNonRilevare and tlbMisurea1 as
  ''' one exclusive group. Each handler writes all four Down flags, so after any click exactly one
  ''' of them is down.
  ''' </summary>
  Public Overridable Sub tlbMisurea1_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbMisurea1.ItemClick
    Try
      tlbRilevaDaDoc.Down = False
      tlbRileva.Down = False
      tlbNonRilevare.Down = False
      tlbMisurea1.Down = True
    Catch ex As Exception
      CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub
  ''' <summary>
  ''' Nuovo reads tlbRileva.Down and passes it to every loader, so this button's state decides how
  ''' imported rows are measured.
  ''' </summary>
  Public Overridable Sub tlbRileva_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRileva.ItemClick
    Try
      tlbRilevaDaDoc.Down = False
      tlbRileva.Down = True
      tlbNonRilevare.Down = False
      tlbMisurea1.Down = False
    Catch ex As Exception
      CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub
  Public Overridable Sub tlbRilevaDaDoc_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRilevaDaDoc.ItemClick
    Try
      tlbRilevaDaDoc.Down = True
      tlbRileva.Down = False
      tlbNonRilevare.Down = False
      tlbMisurea1.Down = False
    Catch ex As Exception
      CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub
  Public Overridable Sub tlbNonRilevare_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbNonRilevare.ItemClick
    Try
      tlbRilevaDaDoc.Down = False
      tlbRileva.Down = False
      tlbNonRilevare.Down = True
      tlbMisurea1.Down = False
    Catch ex As Exception
      CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub
  ''' <summary>
  ''' The flag is set only while Aggiungi runs. The Finally block clears it even if Aggiungi throws,
  ''' so a later ordinary Aggiungi call does not see a stale true.
  ''' </summary>
  Public Overridable Sub tlbAggiungiRighe_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbAggiungiRighe.ItemClick
    Try
      oClePack.bAggiungiRighe = True
      Aggiungi()
    Catch ex As Exception
      CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    Finally
      oClePack.bAggiungiRighe = False
    End Try
  End Sub

  ''' <summary>
  ''' Rows keep the change state they had before the select flag was written, so selecting or
  ''' clearing every row does not turn Unchanged rows into edits. Added and Modified rows keep
  ''' their original values, so they are still inserted or can still be restored. Deleted rows
  ''' are left as they are.
  ''' </summary>
  Public Overridable Sub SelDeselTutto(ByVal strValore As String)
    Try
      For Each dr As DataRow In dsPack.Tables("MOVPAC").Rows
        ' The state must be read before the write, because assigning a column on an Unchanged row
        ' turns it into Modified.
        Dim stato As DataRowState = dr.RowState
        ' A Deleted row has no current version, and assigning one of its fields would throw.
        If stato = DataRowState.Deleted Then Continue For
        dr("xx_selez") = strValore
        ' Accepting only previously Unchanged rows makes the new flag their original value. For
        ' example, an Unchanged row becomes Modified on the write and goes back to Unchanged here,
        ' while an Added row is left Added.
        If stato = DataRowState.Unchanged Then dr.AcceptChanges()
      Next
    Catch ex As Exception
      CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub
  Public Overridable Sub Nuovo()
    ' Receives the source header from whichever loader runs. Each branch reads only Rows(0), using
    ' that source's column prefix: tm_ for documents, td_ for orders and tp_ for packing lists.
    Dim dttDocu As New DataTable
    Dim frmAsk As FRMVESEPA = Nothing
    Dim frmDocumenti As FRMVESEB1 = Nothing
    Dim frmOrdini As FRMVEPROR = Nothing
    Dim frmPacking As FRMVESEPA = Nothing
    ' Only the import-from-packing branch sets this.
    Dim bCopiaDescrizione As Boolean
    Try
      'apertura maschera di richiesta dati(anno/serie/numero nuovo packing)
      frmAsk = NTSNewFormModal("FRMVESEPA")
      If frmAsk.Init(oMenu, Nothing, DittaCorrente, Nothing) = False Then
        Exit Sub
      End If
      frmAsk.InitEntity(oClePack)
      frmAsk.strTipoForm = "N"
      frmAsk.ShowDialog(Me)
      ' Nothing changes if the prompt is cancelled. Once it is confirmed, the new number is taken
      ' and the packing date is today's date without a time.
      If frmAsk.bOk = True Then
        bNuovo = True
        lNumPack = frmAsk.lNumero
        strSeriePack = frmAsk.strSerie
        lAnnoPack = frmAsk.lAnno
        dtDataPack = Now.Date
        'creo il nuovo packing
        If tlbDaDocu.Down = True Then
          'importazione da Documenti
          frmDocumenti = NTSNewFormModal("FRMVESEB1")
          If frmDocumenti.Init(oMenu, Nothing, DittaCorrente, Nothing) = False Then
            Exit Sub
          End If
          frmDocumenti.InitEntity(oClePack)
          frmDocumenti.ShowDialog(Me)
          If frmDocumenti.bOk = True Then
            'inizializzo il dtMovPac
            If Not oClePack.CreaMovPac(dttMovPac) Then
              Exit Sub
            End If
            ' TipoRilevaMisure runs before the loader, which also receives tlbRileva.Down.
            TipoRilevaMisure()
            If Not oClePack.CaricaDaDocu(frmDocumenti.strTipo, frmDocumenti.lAnno, frmDocumenti.strSerie, frmDocumenti.lNumero, lOrdinamentoNuoveRighe, lIncremContatoreRiga, tlbRileva.Down, dttDocu, lAnnoPack, strSeriePack, lNumPack, dttMovPac) Then
              Exit Sub
            End If
            MostraControlli()
            dcMovPac = New BindingSource
            dcTestPac = New BindingSource
            dsPack = New DataSet
            ' A copy is added because a DataTable can belong to only one DataSet, and the copy
            ' makes dsPack's MOVPAC independent of dttMovPac.
            dsPack.Tables.Add(dttMovPac.Copy)
            ' Only MOVPAC is added to dsPack here, yet TESTPAC is read right after. That table
            ' therefore has to come out of this call.
            If Not oClePack.ApriNuovoPac(DittaCorrente, dsPack) Then
              Exit Sub
            End If
            dcMovPac.DataSource = dsPack.Tables("MOVPAC")
            dcTestPac.DataSource = dsPack.Tables("TESTPAC")
            ' A single header row is created, and its key fields are set before Bindcontrols so
            ' that the bound editors start from them.
            dsPack.Tables("TESTPAC").Rows.Add()
            dsPack.Tables("TESTPAC").Rows(0).Item("tp_anno") = lAnnoPack
            dsPack.Tables("TESTPAC").Rows(0).Item("tp_serie") = strSeriePack
            dsPack.Tables("TESTPAC").Rows(0).Item("tp_numdoc") = lNumPack
            Bindcontrols()
            ' Conto, carriers, reference, destinations and notes are copied from the source
            ' document. The document date becomes the packing date instead of the source's date.
            With dttDocu.Rows(0)
              edTp_conto.NTSTextDB = NTSCStr(.Item("tm_conto"))
              edTp_codvett.NTSTextDB = NTSCStr(.Item("tm_vettor"))
              edTp_codvett2.NTSTextDB = NTSCStr(.Item("tm_vettor2"))
              edTp_riferim.NTSTextDB = NTSCStr(.Item("tm_riferim"))
              edTp_coddest.NTSTextDB = NTSCStr(.Item("tm_coddest"))
              edTp_coddest2.NTSTextDB = NTSCStr(.Item("tm_coddest2"))
              edTp_note.NTSTextDB = NTSCStr(.Item("tm_note"))
              edTp_datdoc.NTSTextDB = dtDataPack.ToShortDateString
            End With
            ' The mm fields record which source document the packing came from. oClePack receives
            ' the same values below so that its state matches the editors.
            edTp_mmanno.NTSTextDB = NTSCStr(frmDocumenti.lAnno)
            edTp_mmtipork.NTSTextDB = frmDocumenti.strTipo
            edTp_mmserie.NTSTextDB = frmDocumenti.strSerie
            edTp_mmnumdoc.NTSTextDB = NTSCStr(frmDocumenti.lNumero)
            oClePack.lNumPack = lNumPack
            oClePack.lAnnoPack = lAnnoPack
            oClePack.strSeriePack = strSeriePack
            oClePack.dtDataPack = dtDataPack
            oClePack.strTp_mmtipork = frmDocumenti.strTipo
            oClePack.nTp_mmanno = frmDocumenti.lAnno
            oClePack.strTp_mmserie = frmDocumenti.strSerie
            oClePack.lTp_mmnumdoc = frmDocumenti.lNumero
            CreaTitolo()
            DecodificaTipo()
            ' Grid binding, default values and SalvaMovpac come last, after the header and all
            ' oClePack fields are set. The other three branches end the same way.
            grPack.DataSource = dcMovPac
            GctlApplicaDefaultValue(False)
            SalvaMovpac()
          End If
        ElseIf tlbDaOrdine.Down = True Then
          'importazione da Ordini
          frmOrdini = NTSNewFormModal("FRMVEPROR")
          If frmOrdini.Init(oMenu, Nothing, DittaCorrente, Nothing) = False Then
            Exit Sub
          End If
          frmOrdini.InitEntity(oClePack)
          frmOrdini.ShowDialog(Me)
          If frmOrdini.bOk = True Then
            'inizializzo il dtMovPac
            If Not oClePack.CreaMovPac(dttMovPac) Then
              Exit Sub
            End If
            TipoRilevaMisure()
            ' Unlike the document loader, this call takes bOrdMatrMultiRow and no
            ' lOrdinamentoNuoveRighe. It also passes dttMovPac before dttDocu.
            If Not oClePack.CaricaDaOrdine(frmOrdini.strTipo, frmOrdini.lAnno, frmOrdini.strSerie, frmOrdini.lNumero, tlbRileva.Down, bOrdMatrMultiRow, lIncremContatoreRiga, lAnnoPack, strSeriePack, lNumPack, dttMovPac, dttDocu) Then
              Exit Sub
            End If
            MostraControlli()
            dcMovPac = New BindingSource
            dcTestPac = New BindingSource
            dsPack = New DataSet
            dsPack.Tables.Add(dttMovPac.Copy)
            If Not oClePack.ApriNuovoPac(DittaCorrente, dsPack) Then
              Exit Sub
            End If
            dcMovPac.DataSource = dsPack.Tables("MOVPAC")
            dcTestPac.DataSource = dsPack.Tables("TESTPAC")
            dsPack.Tables("TESTPAC").Rows.Add()
            dsPack.Tables("TESTPAC").Rows(0).Item("tp_anno") = lAnnoPack
            dsPack.Tables("TESTPAC").Rows(0).Item("tp_serie") = strSeriePack
            dsPack.Tables("TESTPAC").Rows(0).Item("tp_numdoc") = lNumPack
            Bindcontrols()
            With dttDocu.Rows(0)
              ' Order headers use the td_ prefix, but the editors receive the same set of fields
              ' as in the document branch.
              edTp_conto.NTSTextDB = NTSCStr(.Item("td_conto"))
              edTp_codvett.NTSTextDB = NTSCStr(.Item("td_vettor"))
              edTp_codvett2.NTSTextDB = NTSCStr(.Item("td_vettor2"))
              edTp_riferim.NTSTextDB = NTSCStr(.Item("td_riferim"))
              edTp_datdoc.NTSTextDB = dtDataPack.ToShortDateString
              edTp_coddest.NTSTextDB = NTSCStr(.Item("td_coddest"))
              edTp_coddest2.NTSTextDB = NTSCStr(.Item("td_coddest2"))
              edTp_note.NTSTextDB = NTSCStr(.Item("td_note"))
            End With
            edTp_mmanno.NTSTextDB = NTSCStr(frmOrdini.lAnno)
            edTp_mmtipork.NTSTextDB = frmOrdini.strTipo
            edTp_mmserie.NTSTextDB = frmOrdini.strSerie
            edTp_mmnumdoc.NTSTextDB = NTSCStr(frmOrdini.lNumero)
            oClePack.lNumPack = lNumPack
            oClePack.lAnnoPack = lAnnoPack
            oClePack.strSeriePack = strSeriePack
            oClePack.dtDataPack = dtDataPack
            oClePack.strTp_mmtipork = frmOrdini.strTipo
            oClePack.nTp_mmanno = frmOrdini.lAnno
            oClePack.strTp_mmserie = frmOrdini.strSerie
            oClePack.lTp_mmnumdoc = frmOrdini.lNumero
            CreaTitolo()
            DecodificaTipo()
            grPack.DataSource = dcMovPac
            GctlApplicaDefaultValue(False)
            SalvaMovpac()
          End If
        ElseIf tlbDaPacking.Down = True Then
          'importazione da Packing
          frmPacking = NTSNewFormModal("FRMVESEPA")
          If frmPacking.Init(oMenu, Nothing, DittaCorrente, Nothing) = False Then
            Exit Sub
          End If
          frmPacking.InitEntity(oClePack)
          ' Mode "D" reuses the same prompt form to choose an existing packing list to import
          ' from.
          frmPacking.strTipoForm = "D" 'importa packing
          frmPacking.ShowDialog(Me)
          If frmPacking.bOk = True Then
            'inizializzo il dtMovPac
            If Not oClePack.CreaMovPac(dttMovPac) Then
              Exit Sub
            End If
            ' The question is asked before loading because its answer goes to CaricaDaPacking as
            ' bCopiaDescrizione. Yes is the default answer.
            bCopiaDescrizione = oApp.MsgBoxInfoYesNo_DefYes(oApp.Tr(Me, 130548211552751666, "Ereditare nella nuova packing list anche codice/descrizione pacco dalla precedente?")) = Windows.Forms.DialogResult.Yes
            TipoRilevaMisure() 'per rileva/misura
            If Not oClePack.CaricaDaPacking(frmPacking.lAnno, frmPacking.strSerie, frmPacking.lNumero, bCopiaDescrizione, lIncremContatoreRiga, tlbRileva.Down, dttDocu, lAnnoPack, strSeriePack, lNumPack, dttMovPac) Then
              Exit Sub
            End If
            MostraControlli()
            dcMovPac = New BindingSource
            dcTestPac = New BindingSource
            dsPack = New DataSet
            dsPack.Tables.Add(dttMovPac.Copy)
            If Not oClePack.ApriNuovoPac(DittaCorrente, dsPack) Then
              Exit Sub
            End If
            dcMovPac.DataSource = dsPack.Tables("MOVPAC")
            dcTestPac.DataSource = dsPack.Tables("TESTPAC")
            dsPack.Tables("TESTPAC").Rows.Add()
            dsPack.Tables("TESTPAC").Rows(0).Item("tp_anno") = lAnnoPack
            dsPack.Tables("TESTPAC").Rows(0).Item("tp_serie") = strSeriePack
            dsPack.Tables("TESTPAC").Rows(0).Item("tp_numdoc") = lNumPack
            Bindcontrols()
            With dttDocu.Rows(0)
              edTp_conto.NTSTextDB = NTSCStr(.Item("tp_conto"))
              edTp_codvett.NTSTextDB = NTSCStr(.Item("tp_codvett"))
              edTp_codvett2.NTSTextDB = NTSCStr(.Item("tp_codvett2"))
              edTp_riferim.NTSTextDB = NTSCStr(.Item("tp_riferim"))
              edTp_datdoc.NTSTextDB = dtDataPack.ToShortDateString
              edTp_coddest.NTSTextDB = NTSCStr(.Item("tp_coddest"))
              edTp_coddest2.NTSTextDB = NTSCStr(.Item("tp_coddest2"))
              edTp_note.NTSTextDB = NTSCStr(.Item("tp_note"))

              ' In this branch the mm editors take year, number and series from the source
              ' packing's own header. The type is a single space, because the source is a packing
              ' list and not a typed document.
              edTp_mmanno.NTSTextDB = NTSCStr(.Item("tp_anno"))
              edTp_mmnumdoc.NTSTextDB = NTSCStr(.Item("tp_numdoc"))
              edTp_mmtipork.NTSTextDB = " "
              edTp_mmserie.NTSTextDB = NTSCStr(.Item("tp_serie"))
            End With
            oClePack.lNumPack = lNumPack
            oClePack.lAnnoPack = lAnnoPack
            oClePack.strSeriePack = strSeriePack
            oClePack.dtDataPack = dtDataPack
            oClePack.strTp_mmtipork = " "
            ' oClePack takes the source reference from the prompt's values, not from the dttDocu
            ' row that the editors used.
            oClePack.nTp_mmanno = frmPacking.lAnno
            oClePack.strTp_mmserie = frmPacking.strSerie
            oClePack.lTp_mmnumdoc = frmPacking.lNumero
            CreaTitolo()
            DecodificaTipo()
            grPack.DataSource = dcMovPac
            GctlApplicaDefaultValue(False)
            SalvaMovpac()
          End If
        ElseIf tlbDaNiente.Down = True Then
          ' nuovo Packing senza riferimenti
          If Not oClePack.CreaMovPac(dttMovPac) Then 'inizializzo il dtMovPac
            Exit Sub
          End If
          ' MostraControlli runs before TipoRilevaMisure here, which is the reverse of the import
          ' branches.
          MostraControlli()
          TipoRilevaMisure() 'per rileva/misura
          dcMovPac = New BindingSource
          dcTestPac = New BindingSource
          dsPack = New DataSet
          dsPack.Tables.Add(dttMovPac.Copy)
          If Not oClePack.ApriNuovoPac(DittaCorrente, dsPack) Then
            Exit Sub
          End If
          dcMovPac.DataSource = dsPack.Tables("MOVPAC")
          dcTestPac.DataSource = dsPack.Tables("TESTPAC")
          dsPack.Tables("TESTPAC").Rows.Add()
          dsPack.Tables("TESTPAC").Rows(0).Item("tp_anno") = lAnnoPack
          dsPack.Tables("TESTPAC").Rows(0).Item("tp_serie") = strSeriePack
          dsPack.Tables("TESTPAC").Rows(0).Item("tp_numdoc") = lNumPack
          Bindcontrols()
          ' Numeric code editors get "0" and text editors get an empty string. The document type
          ' and series get a single space, matching what oClePack receives below.
          edTp_conto.NTSTextDB = "0"
          edTp_codvett.NTSTextDB = "0"
          edTp_codvett2.NTSTextDB = "0"
          edTp_riferim.NTSTextDB = ""
          edTp_datdoc.NTSTextDB = dtDataPack.ToShortDateString
          edTp_coddest.NTSTextDB = "0"
          edTp_coddest2.NTSTextDB = "0"
          edTp_note.NTSTextDB = ""
          edTp_mmnumdoc.NTSTextDB = "0"
          edTp_mmtipork.NTSTextDB = " "
          edTp_mmserie.NTSTextDB = " "
          ' DecodificaTipo is not called in this branch, so the type description is cleared
          ' directly.
          lbDesctipo.Text = ""
          oClePack.lNumPack = lNumPack
          oClePack.lAnnoPack = lAnnoPack
          oClePack.strSeriePack = strSeriePack
          oClePack.dtDataPack = dtDataPack
          oClePack.strTp_mmtipork = " "
          oClePack.nTp_mmanno = 0
          oClePack.strTp_mmserie = " "
          oClePack.lTp_mmnumdoc = 0
          CreaTitolo()
          grPack.DataSource = dcMovPac
          GctlApplicaDefaultValue(False)
          SalvaMovpac()
        End If
      End If
    Catch ex As Exception
      CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    Finally
      ' Each prompt form is created only inside its own branch. The null checks let one Finally
      ' block dispose whichever ones exist, whether the method ends normally, through Exit Sub or
      ' through an exception.
      If frmAsk Is Nothing = False Then
        frmAsk.Dispose()
      End If
      frmAsk = Nothing
      If frmDocumenti Is Nothing = False Then
        frmDocumenti.Dispose()
      End If
      frmDocumenti = Nothing
      If frmOrdini Is Nothing = False Then
        frmOrdini.Dispose()
      End If
      frmOrdini = Nothing
      If frmPacking Is Nothing = False Then
        frmPacking.Dispose()
      End If
      frmPacking = Nothing
    End Try
  End Sub

  Public Overridable Sub Apri()
    Dim frmAsk As FRMVESEPA = Nothing
    Try
      'apertura maschera di richiesta dati(anno/serie/numero packing da aprire)
      frmAsk = NTSNewFormModal("FRMVESEPA")
      If frmAsk.Init(oMenu, Nothing, DittaCorrente, Nothing) = False Then
        Exit Sub
      End If
      frmAsk.InitEntity(oClePack)
      ' Mode "A" asks for an existing packing list. Cancelling leaves the current data untouched.
      frmAsk.strTipoForm = "A"
      frmAsk.ShowDialog(Me)
      If frmAsk.bOk = True Then
        ' The numbers are stored before ApriPac, so a failed load still leaves them set and bNuovo
        ' false.
        bNuovo = False
        lAnnoPack = frmAsk.lAnno
        strSeriePack = frmAsk.strSerie
        lNumPack = frmAsk.lNumero
        MostraControlli()
        ' Unlike Nuovo, this path keeps the existing dcMovPac and dcTestPac binding sources and
        ' only repoints them at the tables ApriPac provides.
        If Not oClePack.ApriPac(DittaCorrente, lAnnoPack, strSeriePack, lNumPack, dsPack) Then
          Exit Sub
        End If
        dcMovPac.DataSource = dsPack.Tables("MOVPAC")
        dcTestPac.DataSource = dsPack.Tables("TESTPAC")
        Bindcontrols()
        grPack.DataSource = dcMovPac
        CreaTitolo()
        DecodificaTipo()
        ' The conto is read from the editor text after Bindcontrols and converted to an integer.
        ' The composed description goes into lbDescrizione.
        oClePack.ComponiDescrizione(CLN__STD.NTSCInt(edTp_conto.Text), lbDescrizione.Text, lCodling)
        ' Accepting here turns anything written while loading, binding and decoding into the
        ' baseline. Only later user edits then count as changes.
        dsPack.AcceptChanges()
        'prendo data e ora ultimo aggiornamento
        dtUltAgg = oClePack.ControllaUltAgg(lAnnoPack, strSeriePack, lNumPack)
        SalvaMovpac()
      End If
    Catch ex As Exception
      CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    Finally
      If frmAsk Is Nothing = False Then
        frmAsk.Dispose()
      End If
      frmAsk = Nothing
    End Try
  End Sub

  Public Overridable Function Ripristina() As Boolean
    Dim nAns As Windows.Forms.DialogResult
    Try
      ' Runs before the question so that the focused editor's value is validated first.
      ValidaLastControl()
      nAns = oApp.MsgBoxInfoYesNo_DefYes(oApp.Tr(Me, 128606880861093750, "Ripristinare le modifiche apportate al record?"))
      Select Case nAns
        ' Returning False tells the caller that nothing was restored and the data is still in
        ' place.
        Case Windows.Forms.DialogResult.No
          Ripristina = False
          Exit Function
        Case Windows.Forms.DialogResult.Yes
          'ripristino la tabella principale
          oClePack.RipristinaMov(dcMovPac.Position, dcMovPac.Filter)
          oClePack.Ripristina(dcTestPac.Position, dcTestPac.Filter)
          lbDescrizione.Text = ""
          lbDescVet.Text = ""
          lbDescvett2.Text = ""
          lbDescdest1.Text = ""
          lbDescdest2.Text = ""
          lbDesctipo.Text = ""
          ' After the restore, the form's table, dataset and binding sources are replaced with
          ' empty objects, and the controls are hidden until the next Nuovo or Apri.
          dttMovPac = New DataTable
          dsPack = New DataSet
          dcMovPac = New BindingSource
          dcTestPac = New BindingSource
          NascondiControlli()
      End Select
      ' Returning True means the restore was carried out. If an exception reaches the Catch, the
      ' function returns False, because that is a Boolean function's default value.
      Ripristina = True
    Catch ex As Exception
      CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Function

End Class
