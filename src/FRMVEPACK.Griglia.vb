' Partial form code that drives the packing grid and builds the header labels of a packing
' document. Before a row is committed, the grid calls SalvaMovpac and cancels the update if it
' fails. Row and column focus changes both go through GrvPack_RowColChange. It disables the unit
' and selection columns, and on the unit column of a row with an article code it narrows the unit
' dropdown to that article's units. CalcolaTotali sums grid columns into the header totals, and
' DecodificaTipo and CreaTitolo fill descriptive labels from header fields. Imposta and Genera
' write pack codes, the first into selected MOVPAC rows after a modal dialog, the second into the
' focused row.
Imports SytaVan.CLN__STD


Partial Public Class FRMVEPACK
	Inherits FRM__CHIL


	Public WithEvents mp_idpallet As SytaVan.NTSGridColumn

	Public Overridable Sub grvPack_NTSBeforeRowUpdate(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) Handles grvPack.NTSBeforeRowUpdate
		Try
			' Setting e.Allow to False keeps the grid on the row instead of committing it, so a
			' row that SalvaMovpac could not save is not left behind.
			If Not SalvaMovpac() Then e.Allow = False
		Catch ex As Exception
			GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
		End Try
	End Sub

	Public Overridable Sub grvPack_NTSFocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles grvPack.NTSFocusedRowChanged
		Try
			GrvPack_RowColChange()

			' An empty pack number with no data row behind the focus marks the new-item row, so
			' the view scrolls fully left and puts the cursor on the pack number column.
			If NTSCStr(grvPack.GetFocusedRowCellValue(mp_numpack)) = "" And grvPack.NTSGetCurrentDataRow Is Nothing Then
				grvPack.LeftCoord = 0
				grvPack.FocusedColumn = mp_numpack
			End If

		Catch ex As Exception
			GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
		End Try
	End Sub

	Public Overridable Sub grvPack_NTSFocusedColumnChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedColumnChangedEventArgs) Handles grvPack.NTSFocusedColumnChanged
		Try
			GrvPack_RowColChange()
		Catch ex As Exception
			GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
		End Try
	End Sub

	Public Overridable Function GrvPack_RowColChange() As Boolean
		Try
			'True = R/W, False = R/O
			If oClePack Is Nothing Then Return True
			If dttUm Is Nothing Then Return True

			Dim strUnMis As String = ""
			Dim dttUnMisArt As New DataTable
			Dim dcUnMisArt As New BindingSource

			' On the new-item row the unit combo is reset to the full unit table and both columns
			' are disabled directly, while existing rows go through GctlSetVisEnab.
			If grvPack.NTSGetCurrentDataRow Is Nothing Then
				If Not mp_unmis.ColumnEdit Is Nothing Then
					CType(mp_unmis.ColumnEdit, NTSRepositoryItemComboBox).DataSource = dttUm
				End If
				mp_unmis.Enabled = False
				xx_selez.Enabled = False
			Else
				GctlSetVisEnab(mp_unmis, False)
				GctlSetVisEnab(xx_selez, False)
			End If


			' The combo is reset to the full table on every focus change, so the narrower list
			' from a previous article does not carry over. It is narrowed again only on the unit
			' column of a row with an article code.
			If Not mp_unmis.ColumnEdit Is Nothing Then
				CType(mp_unmis.ColumnEdit, NTSRepositoryItemComboBox).DataSource = dttUm

				' The trimmed test rejects article codes made only of spaces, which the first test
				' alone would let through.
				If grvPack.FocusedColumn.Name = "mp_unmis" AndAlso NTSCStr(grvPack.GetFocusedRowCellValue(mp_codart)) <> "" AndAlso NTSCStr(grvPack.GetFocusedRowCellValue(mp_codart)).Trim <> "" Then

					grvPack.liListCmb.Visible = False
					grPack.Refresh()

					strUnMis = oClePack.GetArticoUnMis(NTSCStr(grvPack.GetFocusedRowCellValue(mp_codart)))
					' The units come back joined by "§", so "PZ§KG" gives two rows, PZ and KG. An
					' empty result gives a single row with an empty unit.
					Dim aUnMis() As String = strUnMis.Split("§"c)
					dttUnMisArt.Columns.Add("tb_codumis", GetType(String))
					For x As Integer = 0 To aUnMis.Length - 1
						dttUnMisArt.Rows.Add(aUnMis(x))
					Next
					dttUnMisArt.AcceptChanges()
					CType(mp_unmis.ColumnEdit, NTSRepositoryItemComboBox).DataSource = dttUnMisArt
					dcUnMisArt.DataSource = dttUnMisArt
					' Positions dcUnMisArt on the unit that matches the cell, ignoring case. If none
					' matches, dcUnMisArt stays on the last unit, because BindingSource.MoveNext does
					' not go past the end.
					For x As Integer = 0 To dcUnMisArt.List.Count - 1
						If NTSCStr(CType(dcUnMisArt.Current, System.Data.DataRowView).Row("tb_codumis")).ToUpper <> NTSCStr(grvPack.GetFocusedRowCellValue(mp_unmis)).ToUpper Then
							dcUnMisArt.MoveNext()
						Else
							Exit For
						End If
					Next
					' liListCmb then shows the article's units, positioned on the current unit
					' when one matches.
					grvPack.liListCmb.DataSource = dcUnMisArt
					grvPack.liListCmb.Visible = True
				End If

			End If

			Return True
		Catch ex As Exception
			' After an exception the function reaches End Function and returns False.
			GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
		End Try

	End Function

	Public Overridable Function CalcolaRiga() As Decimal
		' Returns 0 here, and a derived form can override it.
		Return 0
	End Function

	Public Overridable Sub CalcolaTotali()
		Dim i As Integer = 0
		Dim NetWeight As Decimal = 0
		Dim GrWeight As Decimal = 0
		Dim NumPack As Decimal = 0
		Dim Volume As Decimal = 0
		Try

			' While ckTp_sblocca is checked the header totals are left untouched, so their current
			' values are kept.
			If Not ckTp_sblocca.Checked Then
				' Cells are read by row index up to RowCount and converted with NTSCDec. For
				' example, net weights 1.5 and 2.25 add up to 3.75.
				For i = 0 To grvPack.RowCount - 1
					NetWeight += NTSCDec(grvPack.GetRowCellValue(i, mp_pesonetto))
					GrWeight += NTSCDec(grvPack.GetRowCellValue(i, mp_peso))
					NumPack += NTSCDec(grvPack.GetRowCellValue(i, mp_colli))
					Volume += NTSCDec(grvPack.GetRowCellValue(i, mp_volume))
				Next
				edTp_pesonetto.NTSTextDB = NTSCStr(NetWeight)
				edTp_peso.NTSTextDB = NTSCStr(GrWeight)
				edTp_totcoll.NTSTextDB = NTSCStr(NumPack)
				edTp_totvolume.NTSTextDB = NTSCStr(Volume)
			End If
		Catch ex As Exception
			GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
		End Try

	End Sub

	Public Overridable Sub DecodificaTipo()
		Dim strTipo As String

		Try

			strTipo = edTp_mmtipork.Text
			' Maps the one-letter document type to a translated label. An unknown code shows
			' "Packing List" only while tlbDaPacking is pressed, and a blank label otherwise.
			Select Case strTipo
				Case "A" : lbDesctipo.Text = oApp.Tr(Me, 129080467085983630, "Fatture imm. emessa")
				Case "B" : lbDesctipo.Text = oApp.Tr(Me, 129080467108797006, "D.D.T. emesso")
				Case "C" : lbDesctipo.Text = oApp.Tr(Me, 129080467141767022, "Corrispettivo emesso")
				Case "D" : lbDesctipo.Text = oApp.Tr(Me, 129080467168955566, "Fatture diff. emesse")
				Case "E" : lbDesctipo.Text = oApp.Tr(Me, 129080467199581742, "Note di addeb. emessa")
				Case "F" : lbDesctipo.Text = oApp.Tr(Me, 129080467224270190, "Ric. fiscale emessa")
				Case "I" : lbDesctipo.Text = oApp.Tr(Me, 129080467248177358, "Riemissione ric. fiscale")
				Case "J" : lbDesctipo.Text = oApp.Tr(Me, 129080467272709550, "Nota accr. ricevuta")
				Case "L" : lbDesctipo.Text = oApp.Tr(Me, 129080467298648046, "Fattura imm. ricevuta")
				Case "M" : lbDesctipo.Text = oApp.Tr(Me, 129080467318492558, "D.D.T. ricevuto")
				Case "N" : lbDesctipo.Text = oApp.Tr(Me, 129080467339587118, "Nota accr. emessa")
				Case "S" : lbDesctipo.Text = oApp.Tr(Me, 129080467360837934, "Fat. ric. fisc. emessa")
				Case "T" : lbDesctipo.Text = oApp.Tr(Me, 129080467383338798, "Carico di produzione")
				Case "U" : lbDesctipo.Text = oApp.Tr(Me, 129080467405058382, "Scarico di produzione")
				Case "W" : lbDesctipo.Text = oApp.Tr(Me, 129080467429590574, "Nota di prelievo")
				Case "Z" : lbDesctipo.Text = oApp.Tr(Me, 129080467453966510, "Bolla di mov. interna")
				Case "R" : lbDesctipo.Text = oApp.Tr(Me, 129080467946172910, "Impegno cliente")
				Case "V" : lbDesctipo.Text = oApp.Tr(Me, 129080467978674158, "Imp. cli. aperto")
				Case "Q" : lbDesctipo.Text = oApp.Tr(Me, 129080467998987438, "Preventivo")
				Case "X" : lbDesctipo.Text = oApp.Tr(Me, 129080468018519438, "Imp. di trasferimento")
				Case "H" : lbDesctipo.Text = oApp.Tr(Me, 129080468038832718, "Ordine di produzione")
				Case Else
					If tlbDaPacking.Down Then
						lbDesctipo.Text = oApp.Tr(Me, 129080468061177326, "Packing List")
					Else
						lbDesctipo.Text = ""
					End If
			End Select

			oClePack.LeggiDescr(edTp_codvett.Text, "TABVETT", lbDescVet.Text, "")
			oClePack.LeggiDescr(edTp_codvett2.Text, "TABVETT", lbDescvett2.Text, "")

			' Destinations are looked up in DESTDIV with the header account as an extra key,
			' whereas carriers use TABVETT with no account.
			oClePack.LeggiDescr(edTp_coddest.Text, "DESTDIV", lbDescdest1.Text, edTp_conto.Text)
			oClePack.LeggiDescr(edTp_coddest2.Text, "DESTDIV", lbDescdest2.Text, edTp_conto.Text)

		Catch ex As Exception
			GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
		End Try
	End Sub

	Public Overridable Sub CreaTitolo()
		Dim strDescConto As String = ""

		Try

			lbTitolo.Text = oApp.Tr(Me, 129080464440882062, "Packing list n° ") & NTSCStr(lNumPack)
			' A series of a single space adds no slash. Number 12 with series B gives "Packing
			' list n° 12/B del " followed by the document date.
			If Not strSeriePack = " " Then lbTitolo.Text = lbTitolo.Text & "/" & strSeriePack
			lbTitolo.Text = lbTitolo.Text & " del " & edTp_datdoc.Text

			' For account "0" no account description is looked up or appended to the title.
			If edTp_conto.Text <> "0" Then
				oClePack.LeggiDescrizioneConto(NTSCInt(edTp_conto.Text), strDescConto)
				lbTitolo.Text = lbTitolo.Text & " - " & edTp_conto.Text & ": " & strDescConto
			End If
		Catch ex As Exception
			GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
		End Try
	End Sub

	Public Overridable Sub Imposta()
		'Imposta cod. e descr. tipo pacco
		Dim strCodPacco As String
		Dim strDescpacco As String, i As Integer, bExi As Boolean = False
		Dim strIdPallet As String
		Dim oFrm As FRMVEIMPA = Nothing
		i = 0
		strCodPacco = ""
		strDescpacco = ""
		strIdPallet = ""

		Try
			' At least one MOVPAC row must have xx_selez = "S". Otherwise an error is shown and
			' the dialog is never opened.
			For i = 0 To dsPack.Tables("MOVPAC").Rows.Count - 1
				If NTSCStr(dsPack.Tables("MOVPAC").Rows(i)("xx_selez")) = "S" Then
					bExi = True
					Exit For
				End If
			Next

			If Not bExi Then
				oApp.MsgBoxErr(oApp.Tr(Me, 128713936771280369, "Non sono state selezionate righe sulle quali" &
									   " impostare codice/descrizione pacco."))
				Exit Sub
			End If

			oFrm = NTSNewFormModal("FRMVEIMPA")

			' If Init fails the sub exits, and the Finally block still disposes the dialog.
			If Not oFrm.Init(oMenu, Nothing, DittaCorrente, Nothing) Then Exit Sub

			oFrm.InitEntity(oClePack)
			oFrm.strPrefissoNumeroPacco = strPrefissoNumeroPacco


			oFrm.ShowDialog(Me)

			' Only a dialog closed with bOk changes data. Code, description and pallet id are then
			' written to every selected row in the MOVPAC table, overwriting what was there.
			If oFrm.bOk Then
				strCodPacco = oFrm.strCodicePacco
				strDescpacco = oFrm.strDescPacco
				strIdPallet = oFrm.strIdPallet
				For i = 0 To dsPack.Tables("MOVPAC").Rows.Count - 1
					If NTSCStr(dsPack.Tables("MOVPAC").Rows(i)("xx_selez")) = "S" Then

						dsPack.Tables("MOVPAC").Rows(i)("mp_numpack") = strCodPacco
						dsPack.Tables("MOVPAC").Rows(i)("mp_despack") = strDescpacco
						dsPack.Tables("MOVPAC").Rows(i)("mp_idpallet") = strIdPallet
					End If
				Next
			End If

		Catch ex As Exception
			GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
		Finally
			' Runs on every path out of the Try, including the early Exit Sub, so the modal form
			' is always released.
			If Not oFrm Is Nothing Then oFrm.Dispose()
			oFrm = Nothing
		End Try
	End Sub

	Public Overridable Sub Genera()
		Dim lNumImp As Integer = 0
		Try
			' NumaImpa fills lNumImp, and when it returns False the focused row keeps its pack
			' number.
			If Not oClePack.NumaImpa(lNumImp) Then
				Exit Sub
			End If

			' The number is zero-padded to nine digits after the prefix, so prefix "PK" and 42
			' give "PK000000042".
			grvPack.SetFocusedRowCellValue(mp_numpack, strPrefissoNumeroPacco & NTSCStr(lNumImp).PadLeft(9, "0"c))
		Catch ex As Exception
			GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
		End Try
	End Sub


End Class
