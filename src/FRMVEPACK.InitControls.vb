' Sets up the packing-list form: toolbar glyphs, header edit fields and grid column parameters,
' stored options on load, saved toolbar choices on close, and header data binding. Load runs first
' and reads the company lot option into oClePack.bLottoNew before calling InitControls, because
' InitControls uses that flag to size the lot column. Load then copies Business settings into both
' form fields and oClePack so the two sides agree. Closing may be cancelled through Ripristina and
' writes back the PrelevaDati and RilevaMisVol keys that Load reads on the next open. Bindcontrols
' attaches the header controls to the testpac columns through dcTestPac.
Partial Public Class FRMVEPACK
    Inherits FRM__CHIL

    ''' <summary>
    ''' The whole setup sits between InitControlsBeginEndInit(False) and (True). The closing call is
    ''' placed after the outer Try, so it follows both normal completion and an error handled by
    ''' GestError.
    ''' </summary>
    Public Overridable Sub InitControls()
        Me.InitControlsBeginEndInit(Me, False)

        Try
            ' Glyph errors are swallowed here so the field setup below still runs. If one
            ' assignment throws, the later glyph assignments in this block are skipped.
            Try
                Me.tlbNuovo.GlyphPath = Me.oApp.ChildImageDir & "\new.gif"
                Me.tlbApri.GlyphPath = Me.oApp.ChildImageDir & "\open.gif"
                Me.tlbCancella.GlyphPath = Me.oApp.ChildImageDir & "\delete.gif"
                Me.tlbSalva.GlyphPath = Me.oApp.ChildImageDir & "\save.gif"
                Me.tlbRipristina.GlyphPath = Me.oApp.ChildImageDir & "\restore.gif"
                Me.tlbZoom.GlyphPath = Me.oApp.ChildImageDir & "\zoom.gif"
                Me.tlbGuida.GlyphPath = Me.oApp.ChildImageDir & "\help.gif"
                Me.tlbEsci.GlyphPath = Me.oApp.ChildImageDir & "\exit.gif"
                Me.tlbStrumenti.GlyphPath = Me.oApp.ChildImageDir & "\options.gif"
                Me.tlbDividi.GlyphPath = Me.oApp.ChildImageDir & "\dividi.gif"
                Me.tlbRecNuovo.GlyphPath = Me.oApp.ChildImageDir & "\recnew.gif"
                Me.tlbRecAggiorna.GlyphPath = Me.oApp.ChildImageDir & "\recagg.gif"
                Me.tlbRecCancella.GlyphPath = Me.oApp.ChildImageDir & "\recdelete.gif"
                Me.tlbRecRipristina.GlyphPath = Me.oApp.ChildImageDir & "\recrestore.gif"
                Me.tlbStampa.GlyphPath = Me.oApp.ChildImageDir & "\print.gif"
                Me.tlbStampaVideo.GlyphPath = Me.oApp.ChildImageDir & "\prnscreen.gif"
                Me.tlbStampaPDF.GlyphPath = Me.oApp.ChildImageDir & "\pdf.gif"
                Me.tlbImposta.GlyphPath = Me.oApp.ChildImageDir & "\elabora.gif"
                Me.tlbGenera.GlyphPath = Me.oApp.ChildImageDir & "\conai.gif"
                Me.tlbDuplica.GlyphPath = Me.oApp.ChildImageDir & "\duplica.gif"
            Catch ex As Exception
            End Try
            ' Runs after the glyph block, whether that block completed or stopped partway.
            Me.tlbMain.NTSSetToolTip()

            '***************************************************************************************************************
            '************** Documento Testata
            Me.edTp_mmnumdoc.NTSSetParam(Me.oMenu, Me.oApp.Tr(Me, 128695949933875362, "Numero documento"), "0", 9, 0, 999999999)
            Me.edTp_mmserie.NTSSetParam(Me.oMenu, Me.oApp.Tr(Me, 128695949934031613, "Serie documento"), CLN__STD.SerieMaxLen)
            Me.edTp_mmtipork.NTSSetParam(Me.oMenu, Me.oApp.Tr(Me, 128695949934187864, "Tipo documento"), 1)
            Me.edTp_mmanno.NTSSetParam(Me.oMenu, Me.oApp.Tr(Me, 128695949934344115, "Anno documento"), "0", 4, 0, 9999)
            Me.edTp_riferim.NTSSetParam(Me.oMenu, Me.oApp.Tr(Me, 128695949934969119, "Riferimento"), 50, True)
            Me.edTp_conto.NTSSetParamTabe(Me.oMenu, Me.oApp.Tr(Me, 128695949935125370, "Cliente/Fornitore"), 4)
            Me.edTp_datdoc.NTSSetParam(Me.oMenu, Me.oApp.Tr(Me, 128695949935281621, "Data documento"), False)
            Me.ckTp_sblocca.NTSSetParam(Me.oMenu, Me.oApp.Tr(Me, 128695949936219127, "Sblocca"), "S", "N")
            Me.edTp_totvolume.NTSSetParam(Me.oMenu, Me.oApp.Tr(Me, 128695949936375378, "Volume totale"), Me.oApp.FormatQta, 9, 0, 999999999)
            Me.edTp_peso.NTSSetParam(Me.oMenu, Me.oApp.Tr(Me, 128695949936531629, "Peso lordo totale"), Me.oApp.FormatQta, 9, 0, 999999999)
            Me.edTp_pesonetto.NTSSetParam(Me.oMenu, Me.oApp.Tr(Me, 128695949936687880, "Peso netto totale"), Me.oApp.FormatQta, 9, 0, 999999999)
            Me.edTp_totcoll.NTSSetParam(Me.oMenu, Me.oApp.Tr(Me, 128695949936844131, "Totale colli"), Me.oApp.FormatQta, 9, 0, 999999999)
            Me.edTp_coddest2.NTSSetParamTabe(Me.oMenu, Me.oApp.Tr(Me, 128695949938094139, "Destinazione Diversa 2"), 8)
            ' Both destination lookups point at the same customer/supplier control, edTp_conto,
            ' rather than at a value copied from it.
            Me.edTp_coddest2.CliePerDestdiv = Me.edTp_conto
            Me.edTp_coddest.NTSSetParamTabe(Me.oMenu, Me.oApp.Tr(Me, 128695949938250390, "Destinazione Diversa 1"), 8)
            Me.edTp_coddest.CliePerDestdiv = Me.edTp_conto
            Me.edTp_codvett2.NTSSetParamTabe(Me.oMenu, Me.oApp.Tr(Me, 128695949938406641, "Codice vettore 2"), 304)
            Me.edTp_codvett.NTSSetParamTabe(Me.oMenu, Me.oApp.Tr(Me, 128695949938562892, "Codice vettore"), 304)
            Me.edTp_note.NTSSetParam(Me.oMenu, Me.oApp.Tr(Me, 128695949939187896, "Note"), 0, True)

            '***************************************************************************************************************
            '*********** Unita' Di Misura
            Me.dttUm = Me.oClePack.CaricaUnMis()
            Me.dttUm.AcceptChanges()

            Me.grvPack.NTSSetParam(oMenu, oApp.Tr(Me, 128699350863463843, "Gestione Packing List"))
            Me.xx_selez.NTSSetParamCHK(oMenu, oApp.Tr(Me, 128701953128290396, "Selezionato"), "S", "N")
            Me.mp_riga.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128701990904874982, "Riga"), "#,##0.00", 15)
            Me.mp_numpack.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128699350863932590, "Codice pacco"), 20, False)
            Me.mp_despack.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128699350864088839, "Descrizione pacco"), 50, True)
            Me.mp_codart.NTSSetParamSTRTabe(oMenu, oApp.Tr(Me, 128699350864245088, "Codice articolo"), 1, False)
            Me.mp_descr.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128699350864401337, "Descrizione"), 40, True)
            Me.mp_unmis.NTSSetParamCMB(oMenu, oApp.Tr(Me, 128708025253792763, "U.M."), dttUm, "tb_codumis", "tb_codumis")
            Me.mp_colli.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128699350864713835, "Colli"), oApp.FormatQta, 15)
            Me.mp_quant.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128699350864870084, "Quantità"), oApp.FormatQta, 15)
            Me.mp_matric.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128699350865026333, "Matricola"), 18, True)
            Me.mp_peso.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128699350865182582, "Peso"), oApp.FormatQta, 15)
            Me.mp_pesonetto.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128699350865338831, "Peso netto"), oApp.FormatQta, 15)
            ' bLottoNew is set in FRMVEPACK_Load just before this method is called. With the flag
            ' False the lot column gets length 9; with it True, length 50. If Load found no
            ' company row, the flag keeps whatever value oClePack already held.
            If Not oClePack.bLottoNew Then
                Me.xx_lottox.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129520241870050023, "Lotto"), 9, True)
            Else
                Me.xx_lottox.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128699350865495080, "Lotto"), 50, True)
            End If
            Me.mp_codvuo.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128699350865651329, "Cod. cont."), "0", 4, 0, 9999)
            Me.mp_note.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128699350865807578, "Note"), 0, True)
            Me.mp_misura1.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128699350865963827, "Misura 1"), oApp.FormatQta, 15)
            Me.mp_misura2.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128699350866120076, "Misura 2"), oApp.FormatQta, 15)
            Me.mp_misura3.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128699350866276325, "Misura 3"), oApp.FormatQta, 15)
            Me.mp_ultagg.NTSSetParamDATA(oMenu, oApp.Tr(Me, 128699350866432574, "Data ult. agg."), False)

            ' These mp_mm* columns use their raw column names as captions. They carry the document
            ' keys that match the header fields above.
            Me.mp_mmtipork.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128699350866588823, "mp_mmtipork"), 1, False)
            Me.mp_mmanno.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128699350866745072, "mp_mmanno"), "0", 4, 0, 9999)
            Me.mp_mmserie.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128699350866901321, "mp_mmserie"), CLN__STD.SerieMaxLen, False)
            Me.mp_mmnumdoc.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128699350867057570, "mp_mmnumdoc"), "0", 9, 0, 999999999)
            Me.mp_mmriga.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128699350867213819, "mp_mmriga"), "0", 9, 0, 999999999)

            Me.mp_volume.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128699350867370068, "Volume"), oApp.FormatQta, 15)
            Me.mp_desint.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128699350867526317, "Descrizione interna"), 40, True)
            Me.mp_code.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128699350868151313, "Barcode"), 255, False)
            Me.mp_datscad.NTSSetParamDATA(oMenu, oApp.Tr(Me, 128699350868307562, "Data scadenza"), True)
            Me.mp_anno.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128707859241941072, "Anno"), "0", 4, 0, 9999)
            Me.mp_serie.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128707859242097324, "Serie"), CLN__STD.SerieMaxLen, False)
            Me.mp_numdoc.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128707859242253576, "Numero doc."), "0", 9, 0, 999999999)
            Me.mp_ump.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128710447775337919, "U.M.P."), 3, False)
            Me.mp_tctaglia.NTSSetParamSTR(oMenu, oApp.Tr(Me, 130408414412089563, "Taglia"), 5, False)
            Me.mp_indtagl.NTSSetParamNUM(oMenu, oApp.Tr(Me, 130408414412245817, "Indice taglia"), "0", 4, 0, 9999)
            Me.mp_idpallet.NTSSetParamSTR(oMenu, oApp.Tr(Me, 130408414412402071, "Id pallet"), 18, True)

            ' The zoom is attached after the lot column's parameters are set, in either branch.
            Me.xx_lottox.NTSSetParamZoom("ZOOMLOTTI")

            ' The script hook runs last, so any script sees every control already configured.
            Me.NTSScriptExec("InitControls", Me, Nothing)

        Catch ex As Exception
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
        Me.InitControlsBeginEndInit(Me, True)
    End Sub

    Public Overridable Sub FRMVEPACK_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dttAziende As New DataTable
        Try
            ' Fills dttAziende with the current company's row from ANADITAC, looked up by
            ' DittaCorrente.
            oMenu.ValCodiceDb(DittaCorrente, DittaCorrente, "ANADITAC", "S", "", dttAziende, "", "", "")
            If dttAziende.Rows.Count > 0 Then
                ' Only the exact text "S" in ac_lotti2 gives True; any other value, including
                ' empty, gives False.
                oClePack.bLottoNew = IIf(CLN__STD.NTSCStr(dttAziende.Rows(0)("ac_lotti2")) = "S", True, False)
            End If

            ' The table is cleared once its single value has been read; the Finally block clears
            ' it again on the error path.
            dttAziende.Clear()

            ' Order matters: bLottoNew must be set before InitControls, and NascondiControlli runs
            ' on the already configured controls.
            InitControls()
            Me.NascondiControlli()

            Me.tsPack.SelectedTabPageIndex = 0

            ' CType from a String to Boolean accepts numeric text, so "-1" gives True and "0"
            ' gives False. Here OrdMatrMultiRow and ChiudiAlSalvataggio default to True and
            ' DopoDividiMantieniSelezione defaults to False. A non-numeric value other than
            ' True/False throws, and the Catch then skips every setting after it.
            bOrdMatrMultiRow = CType(oMenu.GetSettingBus("BSVEPACK", "OPZIONI", ".", "OrdMatrMultiRow", "-1", " ", "-1"), Boolean)
            oClePack.lNoModifQuantSuColli = CLN__STD.NTSCInt(oMenu.GetSettingBus("BSVEPACK", "OPZIONI", ".", "NoModifQuantSuColli", "0", " ", "0"))
            bNoModifQuantSuColli = oClePack.lNoModifQuantSuColli <> 0
            bChiudiAlSalvataggio = CType(oMenu.GetSettingBus("BSVEPACK", "OPZIONI", ".", "ChiudiAlSalvataggio", "-1", ".", "-1"), Boolean)
            oClePack.bDopoDividiMantieniSelezione = CType(oMenu.GetSettingBus("BSVEPACK", "OPZIONI", ".", "DopoDividiMantieniSelezione", "0", ".", "0"), Boolean)
            oClePack.bNoModifQuantSuColli = bNoModifQuantSuColli

            ' The letters D, O, N and L select exactly one source button. Any other stored value
            ' leaves all four buttons in their designer state. The default is "D".
            Dim PrelevaDati As String = oMenu.GetSettingBus("BSVEPACK", "RECENT", ".", "PrelevaDati", "D", " ", "D")
            If PrelevaDati = "D" Then
                tlbDaDocu.Down = True
                tlbDaOrdine.Down = False
                tlbDaNiente.Down = False
                tlbDaPacking.Down = False
            ElseIf PrelevaDati = "O" Then
                tlbDaDocu.Down = False
                tlbDaOrdine.Down = True
                tlbDaNiente.Down = False
                tlbDaPacking.Down = False
            ElseIf PrelevaDati = "N" Then
                tlbDaDocu.Down = False
                tlbDaOrdine.Down = False
                tlbDaNiente.Down = True
                tlbDaPacking.Down = False
            ElseIf PrelevaDati = "L" Then
                tlbDaDocu.Down = False
                tlbDaOrdine.Down = False
                tlbDaNiente.Down = False
                tlbDaPacking.Down = True
            End If

            ' The values "-1", "1" and "2" select their own buttons, and every other value,
            ' including the default "0", presses tlbMisurea1. Only one button is set Down here;
            ' the others are left untouched.
            Dim strRilevaMisVol As String = oMenu.GetSettingBus("BSVEPACK", "RECENT", ".", "RilevaMisVol", "0", " ", "0")
            If strRilevaMisVol = "-1" Then
                tlbRileva.Down = True
            ElseIf strRilevaMisVol = "1" Then
                tlbRilevaDaDoc.Down = True
            ElseIf strRilevaMisVol = "2" Then
                tlbNonRilevare.Down = True
            Else
                Me.tlbMisurea1.Down = True
            End If
            ' The default increment is 1. The value is kept on both the form and oClePack.
            lIncremContatoreRiga = CLN__STD.NTSCDec(oMenu.GetSettingBus("BSVEPACK", "OPZIONI", ".", "IncremContatoreRiga", "1", " ", "1"))
            oClePack.lIncremContatoreRiga = lIncremContatoreRiga

            ' PREFISSO PER IL NUMERO ASSEGNATO AUTOMATICAMENTE ALLA RIGA (Codice pacco)
            strPrefissoNumeroPacco = oMenu.GetSettingBus("BSVEPACK", "OPZIONI", ".", "PrefissoNumeroPacco", "", " ", "")
            ' Example: a 10-character prefix shows the warning and is replaced with an empty
            ' string, so no prefix is used.
            If strPrefissoNumeroPacco.Length > 9 Then
                oApp.MsgBoxErr(oApp.Tr(Me, 128696756079400508, "Attenzione!" & vbCrLf & "Il prefisso numero pacco impostato nel registro di Business supera i 9 caratteri." & vbCrLf & "Pertanto non sarà utilizzato nell'eventuale generazione automatica del codice pacco."))
                strPrefissoNumeroPacco = ""
            End If

            ' VALORE DAL BEGIN PER L'ORDINAMENTO DELLE RIGHE IN INSERIMENTO NELLA GRIGLIA
            ' 0 -> Se confermo una nuova riga l'ordine è incrementale (default)
            ' 1 -> Se confermo una nuova riga i righe vengono ordinate per codice pacco 
            lOrdinamentoNuoveRighe = CLN__STD.NTSCInt(oMenu.GetSettingBus("BSVEPACK", "OPZIONI", ".", "OrdinamentoNuoveRighe", "0", " ", "0"))

            'CONFIGURAZIONE DEL MODULO
            GctlSetRoules()
        Catch ex As Exception
            ' An exception anywhere above skips all remaining settings and GctlSetRoules.
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            dttAziende.Clear()
        End Try
    End Sub

    Public Overridable Sub FRMVEPACK_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' When the print button is enabled, Ripristina is asked first, and a False result
            ' cancels the close. The settings below are saved even when the close is cancelled.
            If tlbStampa.Enabled Then
                If Not Ripristina() Then
                    e.Cancel = True
                End If
            End If
            ' SALVO LA SELEZIONE DEL PRELEVA DATI A TERMINE DEL BUSINESS
            If tlbDaDocu.Down Then
                oMenu.SaveSettingBus("BSVEPACK", "RECENT", ".", "PrelevaDati", "D", " ", "NS.", "...", "...")
            ElseIf tlbDaOrdine.Down Then
                oMenu.SaveSettingBus("BSVEPACK", "RECENT", ".", "PrelevaDati", "O", " ", "NS.", "...", "...")
            ElseIf tlbDaPacking.Down Then
                oMenu.SaveSettingBus("BSVEPACK", "RECENT", ".", "PrelevaDati", "L", " ", "NS.", "...", "...")
            ElseIf tlbDaNiente.Down Then
                oMenu.SaveSettingBus("BSVEPACK", "RECENT", ".", "PrelevaDati", "N", " ", "NS.", "...", "...")
            End If
            ' SALVO LA SELEZIONE DEL TIPO DI RILEVAMENTO VOLUMI E PESO
            TipoRilevaMisure()
            oMenu.SaveSettingBus("BSVEPACK", "RECENT", ".", "RilevaMisVol", oClePack.strTipoRilevaMisure, " ", "NS.", "...", "...")
        Catch ex As Exception
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub FRMVEPACK_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Errors while disposing are ignored, so the form can close regardless.
            dcTestPac.Dispose()
            dcMovPac.Dispose()
            dsPack.Dispose()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Binds the header controls to testpac columns.
    ''' </summary>
    Public Overridable Sub Bindcontrols()
        Try
            ' Existing bindings are removed first so that calling this again does not add
            ' duplicates.
            NTSFormClearDataBinding(Me)
            '***************************************************************************************************************
            '************** Documento Testata
            edTp_mmnumdoc.NTSDbField = "testpac.tp_mmnumdoc"
            edTp_mmserie.NTSDbField = "testpac.tp_mmserie"
            edTp_mmtipork.NTSDbField = "testpac.tp_mmtipork"
            edTp_mmanno.NTSDbField = "testpac.tp_mmanno"
            edTp_riferim.NTSDbField = "testpac.tp_riferim"
            edTp_conto.NTSDbField = "testpac.tp_conto"
            edTp_datdoc.NTSDbField = "testpac.tp_datdoc"
            ' The checkbox is bound through its NTSText control, not the checkbox itself.
            ckTp_sblocca.NTSText.NTSDbField = "testpac.tp_sblocca"
            edTp_totvolume.NTSDbField = "testpac.tp_totvolume"
            edTp_peso.NTSDbField = "testpac.tp_peso"
            edTp_pesonetto.NTSDbField = "testpac.tp_pesonetto"
            edTp_totcoll.NTSDbField = "testpac.tp_totcoll"
            edTp_coddest2.NTSDbField = "testpac.tp_coddest2"
            edTp_coddest.NTSDbField = "testpac.tp_coddest"
            edTp_codvett2.NTSDbField = "testpac.tp_codvett2"
            edTp_codvett.NTSDbField = "testpac.tp_codvett"
            edTp_note.NTSDbField = "testpac.tp_note"
            ' The bindings are added only after every NTSDbField is assigned, with dcTestPac as
            ' the source for the testpac fields.
            NTSFormAddDataBinding(dcTestPac, Me)
        Catch ex As Exception
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

End Class
