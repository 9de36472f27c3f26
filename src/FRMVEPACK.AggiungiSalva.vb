' Drives the packing-list editor's add, save and screen-state logic. Aggiungi opens a modal picker
' chosen by the pressed source button, has oClePack load rows into dttMovPac, copies them into the
' MOVPAC table of dsPack behind the grid, and then calls SalvaMovpac to check the rows and keep a
' copy in dttMovPacTmp. Salva writes the header and then the rows through oClePack, and may reset
' the form afterwards. NascondiControlli and MostraControlli switch the toolbar and panels between
' the idle state and the editing state. The event handlers look up descriptions, normalise the
' series and recompute totals as fields change.
Imports System.Data
Imports System.Data.SqlClient
Imports SytaVan.CLN__STD
Imports SytaVan.CLU_STRUTTURE
Imports SytaVan.CLDP__STD


Imports DevExpress.XtraGrid
Imports DevExpress.XtraBars

Partial Public Class FRMVEPACK
    Inherits FRM__CHIL

    ''' <summary>
    ''' Each source branch follows the same order: picker dialog, CreaMovPac on dttMovPac,
    ''' TipoRilevaMisure, the matching CaricaDa… load, import into MOVPAC, grid rebind, defaults,
    ''' then SalvaMovpac. TipoRilevaMisure must run before the load so that
    ''' oClePack.strTipoRilevaMisure is already set when the rows are read. Any Exit Sub inside the
    ''' Try still passes through Finally, so whichever picker was created is disposed.
    ''' </summary>
    Public Overridable Sub Aggiungi()
        Dim frmSelTes As FRMVESEB1 = Nothing
        Dim frmSelOrd As FRMVEPROR = Nothing
        Dim frmSelPack As FRMVESEPA = Nothing
        Try
            Dim dttDocu As New DataTable

            Dim j As Integer
            Dim bCopiaDescrizione As Boolean

            ' When rows are being added to an open list, bNuovo keeps its current value. Otherwise
            ' the list is treated as new, and Salva then saves it with bNuovo true.
            If Not oClePack.bAggiungiRighe Then
                bNuovo = True
            End If

            If tlbDaDocu.Down Then
                frmSelTes = DirectCast(NTSNewFormModal("FRMVESEB1"), FRMVESEB1)
                ' A failed Init leaves through Finally. That disposes the form created on the line
                ' above, and nothing has been loaded yet.
                If Not frmSelTes.Init(oMenu, Nothing, DittaCorrente, Nothing) Then Exit Sub
                frmSelTes.InitEntity(oClePack)
                frmSelTes.ShowDialog(Me)

                If frmSelTes.bOk Then
                    ' dttMovPac is passed to CreaMovPac before loading, and the CaricaDaDocu call
                    ' below fills that same table.
                    If Not oClePack.CreaMovPac(dttMovPac) Then Exit Sub
                    TipoRilevaMisure()
                    ' The header key lAnnoPack, strSeriePack and lNumPack goes with the source
                    ' document, so the loaded rows can be tied to the current packing list.
                    ' tlbRileva.Down is passed directly, as well as through strTipoRilevaMisure.
                    If Not oClePack.CaricaDaDocu(frmSelTes.strTipo, frmSelTes.lAnno, frmSelTes.strSerie, _
                                                  frmSelTes.lNumero, lOrdinamentoNuoveRighe, lIncremContatoreRiga, tlbRileva.Down, _
                                                  dttDocu, lAnnoPack, strSeriePack, lNumPack, dttMovPac) Then Exit Sub
                    ' ImportRow copies each loaded row into the grid's table and keeps its row
                    ' state. Rows already in MOVPAC stay, so adding rows appends to the existing
                    ' list.
                    For j = 0 To dttMovPac.Rows.Count - 1
                        dsPack.Tables("MOVPAC").ImportRow(dttMovPac.Rows(j))
                    Next
                    grPack.DataSource = dcMovPac
                    ' The False argument is passed to GctlApplicaDefaultValue after each load,
                    ' once the grid is bound to the new rows.
                    GctlApplicaDefaultValue(False)

                    ' The Boolean result is not checked here. A blank article code only shows the
                    ' error message, and the rows stay in the grid.
                    SalvaMovpac()
                End If

            ElseIf tlbDaOrdine.Down Then
                frmSelOrd = DirectCast(NTSNewFormModal("FRMVEPROR"), FRMVEPROR)
                If Not frmSelOrd.Init(oMenu, Nothing, DittaCorrente, Nothing) Then Exit Sub
                frmSelOrd.InitEntity(oClePack)
                frmSelOrd.ShowDialog(Me)
                If frmSelOrd.bOk Then
                    If Not oClePack.CreaMovPac(dttMovPac) Then Exit Sub
                    TipoRilevaMisure()
                    ' Unlike the document branch, this load also takes bOrdMatrMultiRow, and it
                    ' takes dttDocu after dttMovPac instead of before the pack key.
                    If Not oClePack.CaricaDaOrdine(frmSelOrd.strTipo, frmSelOrd.lAnno, frmSelOrd.strSerie, _
                                               frmSelOrd.lNumero, tlbRileva.Down, bOrdMatrMultiRow, lIncremContatoreRiga, lAnnoPack, strSeriePack, _
                                               lNumPack, dttMovPac, dttDocu) Then Exit Sub
                    For j = 0 To dttMovPac.Rows.Count - 1
                        dsPack.Tables("MOVPAC").ImportRow(dttMovPac.Rows(j))
                    Next
                    grPack.DataSource = dcMovPac
                    GctlApplicaDefaultValue(False)

                    SalvaMovpac()
                End If

            ElseIf tlbDaPacking.Down Then
                frmSelPack = DirectCast(NTSNewFormModal("FRMVESEPA"), FRMVESEPA)
                If Not frmSelPack.Init(oMenu, Nothing, DittaCorrente, Nothing) Then Exit Sub
                frmSelPack.InitEntity(oClePack)
                ' The picker's form type is set to "D" before the dialog is shown.
                frmSelPack.strTipoForm = "D"
                frmSelPack.ShowDialog(Me)
                If frmSelPack.bOk Then
                    If Not oClePack.CreaMovPac(dttMovPac) Then Exit Sub
                    ' Yes is the default answer. The choice reaches CaricaDaPacking as
                    ' bCopiaDescrizione.
                    If oApp.MsgBoxInfoYesNo_DefYes(oApp.Tr(Me, 128698582474314827, "Ereditare nella nuova packing list anche codice/descrizione pacco dalla precedente?")) = DialogResult.Yes Then
                        bCopiaDescrizione = True
                    Else
                        bCopiaDescrizione = False
                    End If
                    TipoRilevaMisure()
                    If Not oClePack.CaricaDaPacking(frmSelPack.lAnno, frmSelPack.strSerie, _
                                               frmSelPack.lNumero, bCopiaDescrizione, lIncremContatoreRiga, tlbRileva.Down, _
                                               dttDocu, lAnnoPack, strSeriePack, lNumPack, dttMovPac) Then Exit Sub
                    For j = 0 To dttMovPac.Rows.Count - 1
                        dsPack.Tables("MOVPAC").ImportRow(dttMovPac.Rows(j))
                    Next
                    grPack.DataSource = dcMovPac
                    GctlApplicaDefaultValue(False)

                    SalvaMovpac()
                End If

            ElseIf tlbDaNiente.Down Then
                ' With no source there is no picker and no load. Only the rows that CreaMovPac
                ' leaves in dttMovPac, if any, are imported.
                If Not oClePack.CreaMovPac(dttMovPac) Then Exit Sub
                For j = 0 To dttMovPac.Rows.Count - 1
                    dsPack.Tables("MOVPAC").ImportRow(dttMovPac.Rows(j))
                Next
                grPack.DataSource = dcMovPac
                GctlApplicaDefaultValue(False)

                SalvaMovpac()
            End If

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            If Not frmSelTes Is Nothing Then frmSelTes.Dispose()
            frmSelTes = Nothing
            If Not frmSelOrd Is Nothing Then frmSelOrd.Dispose()
            frmSelOrd = Nothing
            If Not frmSelPack Is Nothing Then frmSelPack.Dispose()
            frmSelPack = Nothing


        End Try
    End Sub

    ''' <summary>
    ''' Checks the rows in MOVPAC and then snapshots them into dttMovPacTmp. It returns False when a
    ''' row without an article code is found, unless oClePack.bInDuplica is set. It also returns
    ''' False when an exception is handled, because the function value starts as False.
    ''' </summary>
    Public Overridable Function SalvaMovpac() As Boolean
        SalvaMovpac = False

        Try
            Dim rwMovRows() As System.Data.DataRow
            ' Only the first row matching row number 0 with a single-space code is removed.
            ' Example: rows (0,' '), (1,'A') and (2,'') lose row 0, and row 2 then fails the check
            ' below with its number in the message.
            rwMovRows = dsPack.Tables("MOVPAC").Select("mp_riga = 0 and mp_codart = ' '")
            If rwMovRows.Length > 0 Then
                rwMovRows(0).Delete()
                ' AcceptChanges turns the deletion into a real removal. It also commits every
                ' other pending change in MOVPAC, so all surviving rows become Unchanged.
                dsPack.Tables("MOVPAC").AcceptChanges()
            End If

            Dim rwTmp As DataRow
            For Each rwTmp In dsPack.Tables("MOVPAC").Rows
                ' Deleted and detached rows are skipped, because reading a field of a deleted row
                ' raises an exception.
                If rwTmp.RowState <> DataRowState.Deleted And rwTmp.RowState <> DataRowState.Detached Then
                    ' Trim makes codes made only of spaces count as blank. During a duplication,
                    ' blank codes are allowed through.
                    If NTSCStr(rwTmp.Item("mp_codart")).Trim = "" And Not oClePack.bInDuplica Then
                        oApp.MsgBoxErr(oApp.Tr(Me, 129307424663773190, "Il codice articolo non è valido sulla riga '|" & NTSCDec(rwTmp.Item("mp_riga")) & "|'."))
                        Return False
                    End If
                End If
            Next

            ' This assigns a reference, not a copy. dttMovPacTmp and dttMovPac become the same
            ' DataTable, so the Clear below also empties dttMovPac before the MOVPAC rows are
            ' imported into it again.
            dttMovPacTmp = dttMovPac
            dttMovPacTmp.Clear()

            Dim rwMovPac As DataRow
            For Each rwMovPac In dsPack.Tables("MOVPAC").Rows
                dttMovPacTmp.ImportRow(rwMovPac)
                ' Accepting after each import marks every copied row Unchanged, whatever state it
                ' had in MOVPAC.
                dttMovPacTmp.AcceptChanges()
            Next

            Return True
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Saves the open packing list after confirmation. It returns True on Yes when both oClePack
    ''' saves succeed. It returns False on No, when the field check fails, when either save fails,
    ''' or when an exception is handled.
    ''' </summary>
    Public Overridable Function Salva() As Boolean
        Salva = False
        Dim RispSalva As DialogResult
        Try
            ' Commits the value of the control being edited, so it is included in the checks and
            ' the save.
            ValidaLastControl()

            If Not GctlControllaOutNotEqual() Then
                Salva = False
                Exit Function
            End If

            RispSalva = oApp.MsgBoxInfoYesNo_DefYes(oApp.Tr(Me, 128794467447185929, "Salvo la packing list?"))
            Select Case RispSalva
                Case DialogResult.No
                    Exit Function

                Case DialogResult.Yes
                    ' Totals are computed before SalvaTestPac, so the header is written with
                    ' current totals.
                    CalcolaTotali()

                    ' The header is saved before the rows. If the header save fails, no rows are
                    ' written and bNuovo stays as it was.
                    If Not oClePack.SalvaTestPac(False, bNuovo) Then Exit Function
                    If Not oClePack.SalvaMovpac(False) Then Exit Function
                    ' When a new list is saved under a different number than the one shown, the
                    ' form takes the new number and rebuilds its title.
                    If bNuovo And oClePack.bNumChanged Then
                        lNumPack = oClePack.lNumNuovo
                        CreaTitolo()
                    End If
                    ' dtUltAgg is refreshed from ControllaUltAgg for the key just saved, which
                    ' includes any renumbered lNumPack.
                    dtUltAgg = oClePack.ControllaUltAgg(lAnnoPack, strSeriePack, lNumPack)

                    ' From now on this list counts as existing, so a later save passes bNuovo
                    ' False to SalvaTestPac.
                    bNuovo = False
                    GctlSetVisEnab(tlbCancella, False)
                    If bChiudiAlSalvataggio Then
                        lbDescrizione.Text = ""
                        lbDescVet.Text = ""
                        lbDescvett2.Text = ""
                        lbDescdest1.Text = ""
                        lbDescdest2.Text = ""
                        lbDesctipo.Text = ""
                        ' Fresh empty objects replace the table, the dataset and both binding
                        ' sources. The grid is not rebound to them here, and hiding the controls
                        ' returns the form to its idle state.
                        dttMovPac = New DataTable
                        dsPack = New DataSet
                        dcMovPac = New BindingSource
                        dcTestPac = New BindingSource
                        NascondiControlli()
                    End If
            End Select

            Return True

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Function

    ''' <summary>
    ''' Puts the form in its idle state. The new, open and source commands are enabled, and every
    ''' editing, record, print and row command is disabled. All header, body and footer panels,
    ''' fields and labels are hidden. MostraControlli reverses these settings.
    ''' </summary>
    Public Overridable Sub NascondiControlli()
        Try
            tlbNuovo.Enabled = True
            tlbApri.Enabled = True
            tlbDaOrdine.Enabled = True
            tlbDaDocu.Enabled = True
            tlbDaPacking.Enabled = True
            tlbDaNiente.Enabled = True
            tlbRilevaMisure.Enabled = True


            tlbSalva.Enabled = False
            tlbRipristina.Enabled = False
            tlbCancella.Enabled = False
            tlbZoom.Enabled = False
            tlbDividi.Enabled = False
            tlbGenera.Enabled = False
            tlbDuplica.Enabled = False
            tlbImposta.Enabled = False
            tlbStampa.Enabled = False
            tlbStampaVideo.Enabled = False
            tlbStampaPDF.Enabled = False
            tlbRecNuovo.Enabled = False
            tlbRecAggiorna.Enabled = False
            tlbRecCancella.Enabled = False
            tlbRecRipristina.Enabled = False
            tlbSeleziona.Enabled = False
            tlbDeseleziona.Enabled = False
            tlbPrnAll.Enabled = False
            tlbPrnEti.Enabled = False
            tlbPrnscreenAll.Enabled = False
            tlbPrnscreenEti.Enabled = False
            tlbAggiungiRighe.Enabled = False

            pnPack.Visible = False
            pnTestata.Visible = False
            pnCorpo.Visible = False
            pnPiede.Visible = False
            pnNote.Visible = False

            lbTitolo.Visible = False
            lbClifor.Visible = False
            lbDescrizione.Visible = False
            lbDatdoc.Visible = False
            lbRiferimenti.Visible = False
            edTp_datdoc.Visible = False
            edTp_conto.Visible = False
            edTp_riferim.Visible = False

            lbAnno.Visible = False
            lbTipo.Visible = False
            lbSerie.Visible = False
            lbBarra.Visible = False
            edTp_mmanno.Visible = False
            edTp_mmtipork.Visible = False
            edTp_mmserie.Visible = False
            edTp_mmnumdoc.Visible = False

            grPack.Visible = False
            edTp_note.Visible = False

            lbCodVet.Visible = False
            lbCodVett2.Visible = False
            lbDest1.Visible = False
            lbDest2.Visible = False
            edTp_codvett.Visible = False
            edTp_codvett2.Visible = False
            edTp_coddest.Visible = False
            edTp_coddest2.Visible = False
            lbDescVet.Visible = False
            lbDescvett2.Visible = False
            lbDescdest1.Visible = False
            lbDescdest2.Visible = False

            lbColli.Visible = False
            lbNetto.Visible = False
            lbLordo.Visible = False
            lbVolume.Visible = False
            edTp_totcoll.Visible = False
            edTp_peso.Visible = False
            edTp_pesonetto.Visible = False
            edTp_totvolume.Visible = False

            ckTp_sblocca.Visible = False

            ' The grid is scrolled back to its first column. Focus moves to the selection column
            ' only when that column is visible.
            grvPack.LeftCoord = 0
            If xx_selez.Visible Then
                grvPack.FocusedColumn = xx_selez
            End If

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try

    End Sub

    ''' <summary>
    ''' Puts the form in its editing state, the mirror of NascondiControlli. The row-level record
    ''' commands are not enabled here; tsPack_SelectedPageChanged handles them.
    ''' </summary>
    Public Overridable Sub MostraControlli()
        Try
            ' The row counter kept in oClePack is reset for each list that is opened.
            oClePack.dMaxRiga = 0
            tlbNuovo.Enabled = False
            tlbApri.Enabled = False
            tlbSalva.Enabled = True
            tlbDaOrdine.Enabled = False
            tlbDaDocu.Enabled = False
            tlbDaPacking.Enabled = False
            tlbDaNiente.Enabled = False
            tlbRilevaMisure.Enabled = False
            tlbRipristina.Enabled = True
            ' Delete is offered only for a list that already exists. A new, unsaved list keeps it
            ' disabled.
            If Not bNuovo Then
                tlbCancella.Enabled = True
            End If

            tlbStampa.Enabled = True
            tlbStampaVideo.Enabled = True
            tlbStampaPDF.Enabled = True
            tlbZoom.Enabled = True
            tlbPrnAll.Enabled = True
            tlbPrnEti.Enabled = True
            tlbPrnscreenAll.Enabled = True
            tlbPrnscreenEti.Enabled = True
            tlbAggiungiRighe.Enabled = True

            pnPack.Visible = True
            pnTestata.Visible = True
            pnCorpo.Visible = True
            pnPiede.Visible = True
            pnNote.Visible = True

            lbTitolo.Visible = True
            lbClifor.Visible = True
            lbDescrizione.Visible = True
            lbDatdoc.Visible = True
            lbRiferimenti.Visible = True
            edTp_datdoc.Visible = True
            edTp_conto.Visible = True
            edTp_riferim.Visible = True

            lbAnno.Visible = True
            lbTipo.Visible = True
            lbSerie.Visible = True
            lbBarra.Visible = True
            edTp_mmanno.Visible = True
            edTp_mmtipork.Visible = True
            edTp_mmserie.Visible = True
            edTp_mmnumdoc.Visible = True

            grPack.Visible = True
            edTp_note.Visible = True

            lbCodVet.Visible = True
            lbCodVett2.Visible = True
            lbDest1.Visible = True
            lbDest2.Visible = True
            edTp_codvett.Visible = True
            edTp_codvett2.Visible = True
            edTp_coddest.Visible = True
            edTp_coddest2.Visible = True
            lbDescVet.Visible = True
            lbDescvett2.Visible = True
            lbDescdest1.Visible = True
            lbDescdest2.Visible = True

            lbColli.Visible = True
            lbNetto.Visible = True
            lbLordo.Visible = True
            lbVolume.Visible = True
            edTp_totcoll.Visible = True
            edTp_peso.Visible = True
            edTp_pesonetto.Visible = True
            edTp_totvolume.Visible = True

            ckTp_sblocca.Visible = True

            ' Always opens on the first tab page.
            tsPack.SelectedTabPageIndex = 0

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    ''' <summary>
    ''' Converts the measurement toggle buttons into the code string in
    ''' oClePack.strTipoRilevaMisure. Select Case True takes the first pressed button in the order
    ''' tlbRileva, tlbRilevaDaDoc, tlbNonRilevare, and stores "-1", "1" or "2". When none is pressed
    ''' it stores "0".
    ''' </summary>
    Public Overridable Sub TipoRilevaMisure()
        Try
            Select Case True
                Case tlbRileva.Down
                    oClePack.strTipoRilevaMisure = "-1"

                Case tlbRilevaDaDoc.Down
                    oClePack.strTipoRilevaMisure = "1"

                Case tlbNonRilevare.Down
                    oClePack.strTipoRilevaMisure = "2"

                Case Else
                    oClePack.strTipoRilevaMisure = "0"

            End Select
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    'EVENTI
    Public Overridable Sub ckTp_sblocca_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckTp_sblocca.CheckedChanged
        Try
            If ckTp_sblocca.Checked Then
                edTp_totvolume.Enabled = True
                edTp_peso.Enabled = True
                edTp_pesonetto.Enabled = True
                edTp_totcoll.Enabled = True
            Else
                ' Unchecking it recomputes the totals before locking the fields again, so any
                ' values typed by hand are replaced.
                CalcolaTotali()
                edTp_totvolume.Enabled = False
                edTp_peso.Enabled = False
                edTp_pesonetto.Enabled = False
                edTp_totcoll.Enabled = False
            End If
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the carrier code in TABVETT and passes the description label. The result is
    ''' ignored, so an unknown carrier code is not rejected here.
    ''' </summary>
    Public Overridable Sub edTp_codvett_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles edTp_codvett.Validated
        Try
            oClePack.LeggiDescr(edTp_codvett.Text, "TABVETT", lbDescVet.Text, "")
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try
    End Sub

    ''' <summary>
    ''' Does the same lookup as the first carrier field, for the second carrier code.
    ''' </summary>
    Public Overridable Sub edTp_codvett2_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles edTp_codvett2.Validated
        Try
            oClePack.LeggiDescr(edTp_codvett2.Text, "TABVETT", lbDescvett2.Text, "")
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try
    End Sub

    Public Overridable Sub edTp_coddest_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles edTp_coddest.Validated
        Dim strDicitura As String = ""
        Try
            ' The destination is looked up in DESTDIV for the account in edTp_conto, so the same
            ' code can fail under a different account.
            If Not oClePack.LeggiDescr(edTp_coddest.Text, "DESTDIV", strDicitura, edTp_conto.Text) Then
                oApp.MsgBoxInfo(oApp.Tr(Me, 130692578274088411, "Attenzione!" & vbCrLf & "Codice destinazione inesistente."))
                ' On failure the field goes back to its previous value through NTSTextDB, and
                ' lbDescdest1 keeps its old text.
                edTp_coddest.NTSTextDB = edTp_coddest.OldEditValue.ToString
            Else
                lbDescdest1.Text = strDicitura
            End If
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub edTp_coddest2_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles edTp_coddest2.Validated
        Dim strDicitura As String = ""
        Try
            ' This repeats the first destination check for the second destination. It restores the
            ' old value on failure and sets lbDescdest2 only on success.
            If Not oClePack.LeggiDescr(edTp_coddest2.Text, "DESTDIV", strDicitura, edTp_conto.Text) Then
                oApp.MsgBoxInfo(oApp.Tr(Me, 130692588578482763, "Attenzione!" & vbCrLf & "Codice seconda destinazione inesistente."))
                edTp_coddest2.NTSTextDB = edTp_coddest2.OldEditValue.ToString
            Else
                lbDescdest2.Text = strDicitura
            End If
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub edTp_conto_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles edTp_conto.Validated
        Try
            ' NTSCInt converts the typed account, and lCodling is passed along with the
            ' description label. If the lookup fails, the account is reset to "0" and the
            ' description is cleared.
            If Not oClePack.ComponiDescrizione(NTSCInt(edTp_conto.Text), lbDescrizione.Text, lCodling) Then
                edTp_conto.Text = "0"
                lbDescrizione.Text = ""
            End If
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' The outer Finally resets the cursor even when the inner handler has caught an error.
    ''' </summary>
    Public Overridable Sub tsPack_SelectedPageChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles tsPack.SelectedPageChanged
        Try
            Try
                ' On the Corpo page the record and row commands go through GctlSetVisEnab. On
                ' every other page they are only disabled.
                If e.Page.Equals(tsCorpo) Then
                    GctlSetVisEnab(tlbRecAggiorna, False)
                    GctlSetVisEnab(tlbRecNuovo, False)
                    GctlSetVisEnab(tlbRecCancella, False)
                    GctlSetVisEnab(tlbRecRipristina, False)
                    GctlSetVisEnab(tlbDividi, False)
                    GctlSetVisEnab(tlbGenera, False)
                    GctlSetVisEnab(tlbDuplica, False)
                    GctlSetVisEnab(tlbImposta, False)
                    GctlSetVisEnab(tlbSeleziona, False)
                    GctlSetVisEnab(tlbDeseleziona, False)
                Else
                    tlbRecCancella.Enabled = False
                    tlbRecRipristina.Enabled = False
                    tlbRecAggiorna.Enabled = False
                    tlbRecNuovo.Enabled = False
                    tlbDividi.Enabled = False
                    tlbGenera.Enabled = False
                    tlbDuplica.Enabled = False
                    tlbImposta.Enabled = False
                    tlbDeseleziona.Enabled = False
                    tlbSeleziona.Enabled = False
                End If

                ' Totals are recomputed each time the Piede page is opened.
                If e.Page.Equals(tsPiede) Then
                    CalcolaTotali()
                End If
            Catch ex As Exception
                GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            End Try
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    Public Overridable Sub edTp_mmserie_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles edTp_mmserie.Validated
        Dim strSerieSistemata As String = ""
        Try
            ' The series is normalised with TestSerieMaxLen (second argument False). The field is
            ' written only when the result differs, which avoids raising an edit on text that has
            ' not changed.
            strSerieSistemata = TestSerieMaxLen(edTp_mmserie.Text, False)
            If strSerieSistemata <> edTp_mmserie.Text Then
                edTp_mmserie.Text = strSerieSistemata
            End If
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

End Class
