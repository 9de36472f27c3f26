' Toolbar handlers for the packing-list form: each button's ItemClick either delegates to a form
' method (Nuovo, Apri, Salva, Ripristina, Stampa, Genera and others) or works directly on the grid
' grvPack, the DataSet dsPack with its "TESTPAC" and "MOVPAC" tables, and the binding sources
' dcTestPac and dcMovPac. Data-layer work goes through oClePack, which gets the binding position
' and filter whenever it has to restore header or detail rows. All handlers except tlbGuida wrap
' their work in Try and pass any exception to GestError, so a failure is reported and does not
' escape the event. The four tlbDa* buttons form one group, and the selection-based actions
' (Dividi, Duplica) act only on MOVPAC rows whose xx_selez is 'S'.
Imports SytaVan.CLN__STD
Imports SytaVan.CLN__FO
Imports SytaVan.CLN_VETTOR
Imports SytaVan.CLE__MAG
Imports SytaVan.COSTCOL
Imports SytaVan.CLE__PATB
Imports SytaVan.CLE__CLDP
Imports SytaVan.NTSEnum

Partial Public Class FRMVEPACK
    Inherits FRM__CHIL

#Region " Windows Form Designer generated code "
    'Variabili libere per la form

#End Region

    Public Overridable Sub tlbNuovo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles tlbNuovo.ItemClick
        Try
            ' Any exception raised while creating the new record is reported through GestError
            ' with the form as owner.
            Nuovo()

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbApri_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles tlbApri.ItemClick
        Try
            Apri()
            ' After opening, the grid scrolls back to its leftmost column, and the selection
            ' column gets focus if it is shown, so the user starts on the checkbox column.
            grvPack.LeftCoord = 0
            If xx_selez.Visible Then grvPack.FocusedColumn = xx_selez

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbSalva_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles tlbSalva.ItemClick
        Try
            Salva()

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbCancella_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles tlbCancella.ItemClick
        Dim bRiagganciaBinding As Boolean = False
        Dim msgRes As DialogResult
        Dim ex As Exception
        Try
            ' Only Yes and No are handled; any other dialog result falls through the Select
            ' without doing anything.
            msgRes = oApp.MsgBoxInfoYesNo_DefYes(oApp.Tr(Me, 128605257529062500, "Confermare la cancellazione del record?"))
            Select Case msgRes
                Case DialogResult.No
                    Exit Sub
                Case DialogResult.Yes
                    ' Only a record that already exists (bNuovo False) is deleted through
                    ' oClePack; a new, unsaved record is just discarded by the reset below.
                    If bNuovo = False Then
                        ' The form's dtUltAgg is compared with the last-update timestamp that
                        ' ControllaUltAgg returns for the same year, series and number key. Any
                        ' difference means another user or session changed the packing list, so
                        ' deletion stops and only a restore is left.
                        If DateTime.Compare(dtUltAgg, oClePack.ControllaUltAgg(lAnnoPack, strSeriePack, lNumPack)) <> 0 Then
                            oApp.MsgBoxErr(oApp.Tr(Me, 128708082764092911, "La Packing List che si cerca di cancellare è stata modificata da un altro utente o sessione. E' possibile solo ripristinare."))
                            Exit Sub
                        Else
                            oClePack.CancellaPac(dsPack.Tables("TESTPAC"))
                        End If
                    End If

                    ' The form drops its references to the loaded data before the restore calls.
                    ' dcMovPac and dcTestPac are still the old binding sources here, so their
                    ' Position and Filter are read before they are replaced below.
                    Me.dsPack = Nothing
                    Me.dttMovPac = Nothing
                    oClePack.RipristinaMov(dcMovPac.Position, dcMovPac.Filter)
                    oClePack.Ripristina(dcTestPac.Position, dcTestPac.Filter)

                    ' Description labels are cleared by hand because they are not reset along with
                    ' the data.
                    lbDescrizione.Text = ""
                    lbDescVet.Text = ""
                    lbDescvett2.Text = ""
                    lbDescdest1.Text = ""
                    lbDescdest2.Text = ""
                    lbDesctipo.Text = ""

                    ' Fresh empty containers replace the old ones, so later code finds non-null
                    ' objects instead of the discarded data.
                    dttMovPac = New DataTable
                    dsPack = New DataSet
                    dcMovPac = New BindingSource
                    dcTestPac = New BindingSource

                    NascondiControlli()

            End Select
        Catch ex
            If bRiagganciaBinding Then
                NTSFormAddDataBinding(dcTestPac, Me)
            End If
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbRipristina_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles tlbRipristina.ItemClick
        Try
            Ripristina()

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbZoom_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles tlbZoom.ItemClick
        ' oClePatb carries the parameters (article code, year, account) that the named zooms below
        ' read.
        Dim oClePatb As New CLE__PATB 'x gestione Analisi Lotti

        Try
            ' Three cases: the lot column in the grid, one of the two destination fields, and
            ' everything else through the standard zoom.
            If grvPack.FocusedColumn.Equals(xx_lottox) Then
                ' A lot search needs the article code of the focused row; with a blank code the
                ' user is warned and no zoom opens.
                If NTSCStr(grvPack.GetRowCellValue(grvPack.FocusedRowHandle, mp_codart)).Trim = "" Then
                    'Non è stato indicato nessun codice articolo
                    oApp.MsgBoxInfo(oApp.Tr(Me, 128569627222968750, "Indicare prima il codice articolo"))
                    Exit Sub
                Else
                    'In base al CodArt. zoommo x la ricerca del Lotto in Anagrafica Lotti
                    NTSZOOM.strIn = NTSCStr(grvPack.EditingValue)
                    oClePatb.strTipo = NTSCStr(grvPack.GetRowCellValue(grvPack.FocusedRowHandle, mp_codart))
                    oClePatb.nAnno = Me.lAnnoPack

                    NTSZOOM.ZoomStrIn("ZOOMANALOTTI", DittaCorrente, oClePatb)
                    If NTSZOOM.strIn <> NTSCStr(grvPack.EditingValue) Then grvPack.SetFocusedValue(NTSZOOM.strIn)
                End If

            ElseIf edTp_coddest.Focused Or Me.edTp_coddest2.Focused Then
                ' One routine serves both destination fields; Focused decides which field's text
                ' feeds SetFastZoom and the zoom's starting value.
                If Me.edTp_coddest.Focused Then
                    SetFastZoom(edTp_coddest.Text, oClePatb)
                    NTSZOOM.strIn = edTp_coddest.Text
                Else
                    SetFastZoom(edTp_coddest2.Text, oClePatb)
                    NTSZOOM.strIn = Me.edTp_coddest2.Text
                End If

                'Applico uno zoom x i dettagli Destinazioni diverse del Cliente
                oClePatb.lContoCF = NTSCInt(edTp_conto.Text)
                NTSZOOM.ZoomStrIn("ZOOMDESTDIV", DittaCorrente, oClePatb)
                ' Focus is checked again after the zoom so the result goes back to the field it
                ' came from, through NTSTextDB and only when it differs.
                If edTp_coddest.Focused = True Then
                    If NTSZOOM.strIn <> edTp_coddest.Text Then edTp_coddest.NTSTextDB = NTSZOOM.strIn
                Else
                    If NTSZOOM.strIn <> edTp_coddest2.Text Then edTp_coddest2.NTSTextDB = NTSZOOM.strIn
                End If
            Else
                ' Any other focused control uses the standard zoom.
                NTSCallStandardZoom()
            End If

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbRecAggiorna_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles tlbRecAggiorna.ItemClick
        Try
            ' Saves the detail rows of the packing list; errors are reported through GestError.
            SalvaMovpac()

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbRecNuovo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles tlbRecNuovo.ItemClick
        Try
            ' Adds a new detail row to the grid.
            grvPack.NTSNuovo("")

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbRecCancella_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles tlbRecCancella.ItemClick
        Dim nCanc As Integer
        Dim ex As Exception
        Try
            ' With no current row there is nothing to delete, so the question is not asked.
            If grvPack.NTSGetCurrentDataRow Is Nothing Then Exit Sub
            If oApp.MsgBoxInfoYesNo_DefYes(oApp.Tr(Me, 128710447775337910, "Eliminare la riga corrente?")) = DialogResult.Yes Then
                ' The row count is taken before the delete. If it is unchanged afterwards, no row
                ' was removed, and the detail is restored through RipristinaMov instead. Example:
                ' 5 rows before and still 5 after leads to the restore.
                nCanc = grvPack.RowCount
                grvPack.NTSDeleteRigaCorrente(dcMovPac, False, Nothing)
                If nCanc = grvPack.RowCount Then oClePack.RipristinaMov(dcMovPac.Position, dcMovPac.Filter)
            End If

            ' The grid is repositioned whether the user answered Yes or No.
            grvPack.LeftCoord = 0
            If xx_selez.Visible Then grvPack.FocusedColumn = xx_selez

        Catch ex
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    Public Overridable Sub tlbRecRipristina_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles tlbRecRipristina.ItemClick
        Dim drView() As DataRow
        Dim drTmp As DataRow
        Dim i As Integer
        Try
            If grvPack.NTSGetCurrentDataRow Is Nothing Then Exit Sub
            drTmp = grvPack.NTSGetCurrentDataRow
            If oApp.MsgBoxInfoYesNo_DefYes(oApp.Tr(Me, 128695949938250391, "Ripristinare la riga corrente?")) = DialogResult.Yes Then
                ' The current row is restored from dttMovPacTmp by matching mp_riga. For a row
                ' with mp_riga 20 the filter is "mp_riga = 20". If the column is missing or
                ' nothing matches, the whole detail falls back to RipristinaMov.
                If dttMovPacTmp.Columns.Contains("mp_riga") = True Then
                    drView = dttMovPacTmp.Select("mp_riga = " & NTSCDec(drTmp("mp_riga")))
                    If drView.Length = 0 Then
                        oClePack.RipristinaMov(dcMovPac.Position, dcMovPac.Filter)
                    Else
                        ' Values are copied by column position from the first match only, so
                        ' dttMovPacTmp must keep the same column order as the grid's table.
                        For i = 0 To drView(0).ItemArray.Length - 1
                            drTmp(i) = drView(0)(i)
                        Next
                    End If
                Else
                    oClePack.RipristinaMov(dcMovPac.Position, dcMovPac.Filter)
                End If
            End If

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbGuida_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles tlbGuida.ItemClick
        ' Help is triggered by sending the F1 keystroke, as if the user had pressed it. This
        ' handler has no error trap.
        SendKeys.SendWait("{F1}")
    End Sub

    Public Overridable Sub tlbEsci_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles tlbEsci.ItemClick
        Try
            ' Closing goes through the normal form close path; an exception raised during it is
            ' reported instead of propagated.
            Me.Close()
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbDaDocu_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles tlbDaDocu.ItemClick
        Try
            ' The four tlbDa* buttons act as a radio group: pressing one releases the other three.
            ' If the click left the button up, it is pressed again, so clicking the active button
            ' cannot leave the group with none selected.
            If tlbDaDocu.Down = True Then
                tlbDaOrdine.Down = False
                tlbDaPacking.Down = False
                tlbDaNiente.Down = False
            Else
                tlbDaDocu.Down = True
            End If

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbDaOrdine_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles tlbDaOrdine.ItemClick
        Try
            ' Same exclusive-group rule as tlbDaDocu, with tlbDaOrdine as the pressed button.
            If tlbDaOrdine.Down = True Then
                tlbDaDocu.Down = False
                tlbDaPacking.Down = False
                tlbDaNiente.Down = False
            Else
                tlbDaOrdine.Down = True
            End If

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbDaPacking_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles tlbDaPacking.ItemClick
        Try
            ' Same exclusive-group rule, with tlbDaPacking as the pressed button.
            If tlbDaPacking.Down = True Then
                tlbDaOrdine.Down = False
                tlbDaDocu.Down = False
                tlbDaNiente.Down = False
            Else
                tlbDaPacking.Down = True
            End If

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbDaNiente_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
         Handles tlbDaNiente.ItemClick
        Try
            ' Same exclusive-group rule, with tlbDaNiente as the pressed button.
            If tlbDaNiente.Down = True Then
                tlbDaOrdine.Down = False
                tlbDaPacking.Down = False
                tlbDaDocu.Down = False
            Else
                tlbDaNiente.Down = True
            End If

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbSeleziona_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles tlbSeleziona.ItemClick
        Try
            ' "S" marks every row as selected; the Deseleziona handler passes "N" to clear them.
            SelDeselTutto("S")

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbDeseleziona_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles tlbDeseleziona.ItemClick
        Try
            SelDeselTutto("N")

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbImpostaStp_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles tlbImpostaStp.ItemClick
        Try
            ' Opens the report settings through oMenu for this form.
            oMenu.ReportImposta(Me)

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbDividi_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles tlbDividi.ItemClick
        Dim drView() As DataRow

        Try
            ' bInDividi stays True for the whole split. The Finally block resets it to False even
            ' when the early Exit Sub is taken or Dividi throws.
            oClePack.bInDividi = True


            ' Only rows whose xx_selez is 'S' count as selected; with none, the user is told and
            ' nothing is split.
            drView = dsPack.Tables("MOVPAC").Select("xx_selez = 'S'")
            If drView.Length = 0 Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129593435103261719, "Attenzione!" & vbCrLf & "Selezionare almeno una riga da dividere."))
                Exit Sub
            Else
                oClePack.Dividi()
            End If

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            oClePack.bInDividi = False

        End Try


    End Sub

    Public Overridable Sub tlbImposta_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles tlbImposta.ItemClick
        Try
            Imposta()
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbGenera_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles tlbGenera.ItemClick
        Try
            Genera()
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbStampa_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles tlbStampa.ItemClick
        Try
            ' The print handlers differ only in their arguments. tlbStampa, tlbPrnEti and
            ' tlbPrnAll pass 1, while the Video and screen variants pass 0. The letter "L", "E" or
            ' "A" follows the button.
            Stampa(1, "L")

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbStampaVideo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles tlbStampaVideo.ItemClick
        Try
            Stampa(0, "L")

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbStampaPDF_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles tlbStampaPDF.ItemClick
        Try
            ' PDF output has its own routine, separate from Stampa.
            StampaPdf()

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbPrnEti_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles tlbPrnEti.ItemClick
        Try
            Stampa(1, "E")

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbPrnAll_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles tlbPrnAll.ItemClick
        Try
            Stampa(1, "A")

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbPrnscreenEti_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles tlbPrnscreenEti.ItemClick
        Try
            Stampa(0, "E")

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbPrnscreenAll_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles tlbPrnscreenAll.ItemClick
        Try
            Stampa(0, "A")

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbDuplica_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles tlbDuplica.ItemClick
        Dim nNumPacco As Integer
        Dim i, n, nNumPacDup As Integer
        Dim drView() As DataRow
        Dim strNumPac As String
        Dim decRiga As Decimal
        Try
            ' The rows to duplicate are taken once, before any copies are added, so new rows are
            ' never copied again within the same run.
            drView = dsPack.Tables("MOVPAC").Select("xx_selez = 'S'")
            If drView.Length = 0 Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129240218991406250, "Selezionare almeno una riga da duplicare in un nuovo pacco."))
                Exit Sub
            End If
            ' The number of packages defaults to "1". A zero or negative entry ends the handler
            ' with no change.
            nNumPacDup = NTSCInt(oApp.InputBoxNew(oApp.Tr(Me, 129240219704218750, "Selezionare il numero di pacchi da creare"), "1", "N", False))
            If nNumPacDup <= 0 Then Exit Sub

            ' Row numbering continues from the current highest mp_riga, and each copy adds
            ' lIncremContatoreRiga. Example: with a maximum of 30 and an increment of 10, two
            ' selected rows copied into two packages get 40, 50, 60 and 70.
            decRiga = NTSCDec(dsPack.Tables("MOVPAC").Compute("MAX(mp_riga)", ""))

            For n = 0 To nNumPacDup - 1
                ' NumaImpa fills nNumPacco with the next package number. A False result stops the
                ' whole operation, and packages already added in earlier passes stay in the table.
                If oClePack.NumaImpa(nNumPacco) = False Then
                    Exit Sub
                Else
                    ' The package code is the prefix plus the number zero-padded to nine digits;
                    ' for example, 42 becomes the prefix followed by "000000042".
                    strNumPac = strPrefissoNumeroPacco & NTSCStr(nNumPacco).PadLeft(9).Replace(" ", "0")
                End If
                For i = 0 To drView.Length - 1
                    With dsPack.Tables("MOVPAC")
                        ' Rows.Add copies the source row's values into a new row, which is then
                        ' always the last row. Its line number, package and selection are
                        ' overwritten at that last index.
                        .Rows.Add(drView(i).ItemArray)

                        decRiga = decRiga + lIncremContatoreRiga
                        .Rows(.Rows.Count - 1)("mp_riga") = decRiga
                        .Rows(.Rows.Count - 1)("mp_numpack") = strNumPac
                        ' Copies are added unselected, so later selection-based actions such as
                        ' Dividi or another Duplica do not pick them up unless the user marks
                        ' them.
                        .Rows(.Rows.Count - 1)("xx_selez") = "N"
                    End With
                Next
            Next

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

End Class
