''' <summary>
''' Entity of the packing list window: reads and writes testpac/movpac, loads rows from documents,
''' orders and other packing lists, and keeps the rules of the rows of the list being edited.
''' </summary>
Public Class CLEVEPACK
  Public Event RemoteEvent(ByVal sender As Object, ByRef e As NTSEventArgs)

  Public oApp As CLE__APP
  Public strDittaCorrente As String = ""
  Public dsShared As DataSet

  ''' <summary>
  ''' Chooses the lot column: when True the lot is the text column mp_lottox, otherwise the integer
  ''' column mp_lotto. LottoVisto and SalvaMovpac both follow this flag.
  ''' </summary>
  Public bLottoNew As Boolean
  ''' <summary>
  ''' When True, changing mp_colli no longer rescales mp_quant in MovPac_ColumnChanging.
  ''' </summary>
  Public bNoModifQuantSuColli As Boolean
  Public lNoModifQuantSuColli As Integer
  Public bDopoDividiMantieniSelezione As Boolean
  ''' <summary>
  ''' While True, the colli rule in MovPac_ColumnChanging leaves mp_quant alone. Dividi does not set
  ''' this flag itself.
  ''' </summary>
  Public bInDividi As Boolean
  Public bInDuplica As Boolean
  ''' <summary>
  ''' When True, loaded rows are numbered after the rows already in the open list, and they stay
  ''' pending changes instead of being accepted (PrimaRiga, Caricate).
  ''' </summary>
  Public bAggiungiRighe As Boolean
  ''' <summary>
  ''' Step between consecutive mp_riga values for rows added in the grid or by Dividi. With 10 and a
  ''' highest row of 30, the next row is 40.
  ''' </summary>
  Public lIncremContatoreRiga As Decimal = 1
  Public dMaxRiga As Decimal
  ''' <summary>
  ''' Picks how NuovaRiga fills weights, volume and measures: "-1" from the article, "1" from the
  ''' source row, "0" sets the measures to 1. Any other value leaves them at their defaults.
  ''' </summary>
  Public strTipoRilevaMisure As String = "0"
  ''' <summary>
  ''' With value 1, Ordina sorts the grid view by package code and then by row number.
  ''' </summary>
  Public lOrdinamentoNuoveRighe As Integer

  ''' <summary>
  ''' Key of the list being edited. MovPac_TableNewRow stamps it on every row created in the grid.
  ''' </summary>
  Public lNumPack As Integer
  Public lAnnoPack As Integer
  Public strSeriePack As String = " "
  Public dtDataPack As Date
  Public strTp_mmtipork As String = " "
  Public nTp_mmanno As Integer
  Public strTp_mmserie As String = " "
  Public lTp_mmnumdoc As Integer

  ''' <summary>
  ''' Set by SalvaTestPac when a new list had to take a different number; lNumNuovo holds that
  ''' number.
  ''' </summary>
  Public bNumChanged As Boolean
  Public lNumNuovo As Integer

  Public Overridable Function Init(ByRef App As CLE__APP, ByRef oScript As Object, ByRef oCleComm As Object, ByVal strTabella As String,
                                   ByVal bRemoting As Boolean, ByVal strRemoteServer As String, ByVal strRemotePort As String) As Boolean
    oApp = App
    strDittaCorrente = oApp.Ditta
    Return True
  End Function

#Region " Database "
  Protected Function Leggi(ByVal strSql As String, ByVal ParamArray aValori() As Object) As DataTable
    Dim dtt As New DataTable
    Using conn As Npgsql.NpgsqlConnection = oApp.NTSDbConnection(), cmd As Npgsql.NpgsqlCommand = Comando(conn, Nothing, strSql, aValori)
      Using da As New Npgsql.NpgsqlDataAdapter(cmd)
        da.Fill(dtt)
      End Using
    End Using
    Return dtt
  End Function

  Protected Function Comando(ByVal conn As Npgsql.NpgsqlConnection, ByVal tr As Npgsql.NpgsqlTransaction, ByVal strSql As String, ByVal aValori() As Object) As Npgsql.NpgsqlCommand
    Dim cmd As New Npgsql.NpgsqlCommand(strSql, conn, tr)
    ' Parameter i is named "p" & i, which matches the @pN placeholders in the SQL. Nothing is sent
    ' as DBNull.
    For i As Integer = 0 To aValori.Length - 1
      cmd.Parameters.AddWithValue("p" & i, If(aValori(i), DBNull.Value))
    Next
    Return cmd
  End Function

  ''' <summary>Inserts every row of dtt that is not deleted into the table of the same name, only the columns the table has.</summary>
  Protected Sub Inserisci(ByVal conn As Npgsql.NpgsqlConnection, ByVal tr As Npgsql.NpgsqlTransaction, ByVal strTabella As String, ByVal dtt As DataTable)
    ' Columns starting with xx_ exist only for the grid. They are left out of the statement, so
    ' the table need not have them.
    Dim lCol As New List(Of DataColumn)
    For Each dc As DataColumn In dtt.Columns
      If Not dc.ColumnName.StartsWith("xx_") Then lCol.Add(dc)
    Next
    ' Each placeholder takes the index of its column in lCol. The values array built below is in
    ' the same order.
    Dim strSql As String = "INSERT INTO " & strTabella & " (" & String.Join(", ", lCol.ConvertAll(Function(c) c.ColumnName)) &
      ") VALUES (" & String.Join(", ", lCol.ConvertAll(Function(c) "@p" & lCol.IndexOf(c))) & ")"
    For Each dr As DataRow In dtt.Rows
      ' Rows marked for deletion are skipped; reading their values would raise an error.
      If dr.RowState = DataRowState.Deleted Then Continue For
      Comando(conn, tr, strSql, lCol.ConvertAll(Function(c) dr(c)).ToArray).ExecuteNonQuery()
    Next
  End Sub

  ''' <summary>An empty table with the columns of strTabella, each defaulting to the blank value of its type.</summary>
  Protected Function Struttura(ByVal strTabella As String, ByVal strNome As String) As DataTable
    ' "WHERE false" returns no rows but still yields the table's column schema.
    Dim dtt As DataTable = Leggi("SELECT * FROM " & strTabella & " WHERE false")
    dtt.TableName = strNome
    For Each dc As DataColumn In dtt.Columns
      ' Strings default to "" and other non-date columns to 0, so new rows have no nulls there.
      ' Date columns keep no default.
      If dc.DataType Is GetType(String) Then
        dc.DefaultValue = ""
      ElseIf dc.DataType IsNot GetType(Date) Then
        dc.DefaultValue = 0
      End If
    Next
    ' Every new row gets the current company, so the table must have a codditt column.
    dtt.Columns("codditt").DefaultValue = strDittaCorrente
    Return dtt
  End Function

  Protected Sub Messaggio(ByVal strTipo As String, ByVal strMsg As String)
    Dim e As New NTSEventArgs(strTipo, strMsg)
    RaiseEvent RemoteEvent(Me, e)
  End Sub

  Protected Function Domanda(ByVal strMsg As String) As Boolean
    Dim e As New NTSEventArgs("YESNO", strMsg)
    RaiseEvent RemoteEvent(Me, e)
    ' The handler of RemoteEvent answers through RetValue; only "S" counts as yes.
    Return e.RetValue = "S"
  End Function
#End Region

#Region " Tabelle e descrizioni "
  Public Overridable Function CaricaUnMis() As DataTable
    Return Leggi("SELECT tb_codumis, tb_desumis FROM tabumis WHERE codditt = @p0 ORDER BY tb_codumis", strDittaCorrente)
  End Function

  Public Overridable Function GetArticoUnMis(ByVal strCodart As String) As String
    Dim dtt As DataTable = Leggi("SELECT ar_unmis, ar_unmis2 FROM artico WHERE codditt = @p0 AND ar_codart = @p1", strDittaCorrente, strCodart)
    If dtt.Rows.Count = 0 Then Return ""
    Dim lUm As New List(Of String)
    ' Both unit columns are read from the one row found. Blank codes and repeats are dropped, so
    ' units PZ and KG give "PZ§KG", while PZ twice gives "PZ".
    For Each oUm As Object In dtt.Rows(0).ItemArray
      If CLN__STD.NTSCStr(oUm).Trim <> "" AndAlso Not lUm.Contains(CLN__STD.NTSCStr(oUm).Trim) Then lUm.Add(CLN__STD.NTSCStr(oUm).Trim)
    Next
    Return String.Join("§", lUm)
  End Function

  ''' <summary>Description of a carrier (TABVETT) or of a destination of the account (DESTDIV). Code 0 means none.</summary>
  Public Overridable Function LeggiDescr(ByVal strCodice As String, ByVal strTabella As String, ByRef strDescr As String, ByVal strConto As String) As Boolean
    strDescr = ""
    ' A code of 0 means no carrier or destination: the result is True with an empty description.
    If CLN__STD.NTSCInt(strCodice) = 0 Then Return True
    Dim dtt As DataTable
    If strTabella = "TABVETT" Then
      dtt = Leggi("SELECT tb_desvett FROM tabvett WHERE codditt = @p0 AND tb_codvett = @p1", strDittaCorrente, CLN__STD.NTSCInt(strCodice))
    Else
      dtt = Leggi("SELECT dd_nomdest FROM destdiv WHERE codditt = @p0 AND dd_conto = @p1 AND dd_coddest = @p2",
                  strDittaCorrente, CLN__STD.NTSCInt(strConto), CLN__STD.NTSCInt(strCodice))
    End If
    ' An unknown code gives False and leaves the description empty.
    If dtt.Rows.Count = 0 Then Return False
    strDescr = CLN__STD.NTSCStr(dtt.Rows(0)(0))
    Return True
  End Function

  Protected Function LeggiConto(ByVal lConto As Integer) As DataRow
    Dim dtt As DataTable = Leggi("SELECT an_descr1, an_indir, an_citta, an_codling FROM anagra WHERE codditt = @p0 AND an_conto = @p1", strDittaCorrente, lConto)
    If dtt.Rows.Count = 0 Then Return Nothing
    Return dtt.Rows(0)
  End Function

  Public Overridable Function LeggiDescrizioneConto(ByVal lConto As Integer, ByRef strDescr As String) As Boolean
    Dim dr As DataRow = LeggiConto(lConto)
    strDescr = If(dr Is Nothing, "", CLN__STD.NTSCStr(dr("an_descr1")))
    Return dr IsNot Nothing
  End Function

  ''' <summary>Name, address and town of the account for the description label, and its language code.</summary>
  Public Overridable Function ComponiDescrizione(ByVal lConto As Integer, ByRef strDescr As String, ByRef lCodling As Integer) As Boolean
    Dim dr As DataRow = LeggiConto(lConto)
    strDescr = ""
    If dr Is Nothing Then Return False
    Dim lParti As New List(Of String)
    ' Blank parts are skipped so the label never shows an empty segment between separators. Name
    ' A, blank address and town C give "A - C".
    For Each strCol As String In New String() {"an_descr1", "an_indir", "an_citta"}
      If CLN__STD.NTSCStr(dr(strCol)).Trim <> "" Then lParti.Add(CLN__STD.NTSCStr(dr(strCol)).Trim)
    Next
    strDescr = String.Join(" - ", lParti)
    ' When the account does not exist, lCodling is left as the caller passed it.
    lCodling = CLN__STD.NTSCInt(dr("an_codling"))
    Return True
  End Function

  ''' <summary>Whether a packing list (TESTPAC), a document (TESTMAG) or an order (TESTORD) exists.</summary>
  Public Overridable Function Esiste(ByVal strTabella As String, ByVal strTipo As String, ByVal lAnno As Integer, ByVal strSerie As String, ByVal lNumero As Integer) As Boolean
    Select Case strTabella
      Case "TESTMAG"
        Return Leggi("SELECT 1 FROM testmag WHERE codditt = @p0 AND tm_tipork = @p1 AND tm_anno = @p2 AND tm_serie = @p3 AND tm_numdoc = @p4",
                     strDittaCorrente, strTipo, lAnno, strSerie, lNumero).Rows.Count > 0
      Case "TESTORD"
        Return Leggi("SELECT 1 FROM testord WHERE codditt = @p0 AND td_tipork = @p1 AND td_anno = @p2 AND td_serie = @p3 AND td_numord = @p4",
                     strDittaCorrente, strTipo, lAnno, strSerie, lNumero).Rows.Count > 0
      ' Any table name other than TESTMAG or TESTORD checks testpac, and strTipo is ignored there.
      Case Else
        Return Leggi("SELECT 1 FROM testpac WHERE codditt = @p0 AND tp_anno = @p1 AND tp_serie = @p2 AND tp_numdoc = @p3",
                     strDittaCorrente, lAnno, strSerie, lNumero).Rows.Count > 0
    End Select
  End Function

  Public Overridable Function ProssimoNumeroPac(ByVal lAnno As Integer, ByVal strSerie As String) As Integer
    ' Highest number of the year and series plus one, or 1 when the series has no list yet.
    Return CLN__STD.NTSCInt(Leggi("SELECT COALESCE(MAX(tp_numdoc), 0) + 1 FROM testpac WHERE codditt = @p0 AND tp_anno = @p1 AND tp_serie = @p2",
                                  strDittaCorrente, lAnno, strSerie).Rows(0)(0))
  End Function

  ''' <summary>Next package number from the counter in the database; the increment is atomic, so no number is given twice.</summary>
  Public Overridable Function NumaImpa(ByRef lNumero As Integer) As Boolean
    Try
      ' The first call for a company inserts the counter at 1. Each later call raises it by one
      ' and returns the new value in the same statement.
      lNumero = CLN__STD.NTSCInt(Leggi("INSERT INTO contpacchi (codditt, cp_ultnum) VALUES (@p0, 1) ON CONFLICT (codditt) " &
                                       "DO UPDATE SET cp_ultnum = contpacchi.cp_ultnum + 1 RETURNING cp_ultnum", strDittaCorrente).Rows(0)(0))
      Return True
    Catch ex As Exception
      Messaggio("ERR", ex.Message)
      Return False
    End Try
  End Function

  ''' <summary>The query of one packing list for the PDF print; the values stay parameters (@codditt, @anno, @serie, @numdoc).</summary>
  Public Overridable Function GetQueryStampaPdf(ByVal lAnno As Integer, ByVal strSerie As String, ByVal lNumero As Integer) As String
    ' Number 0 means no list is loaded, so no query is returned. Otherwise the caller must bind
    ' the four named parameters.
    If lNumero = 0 Then Return ""
    Return "SELECT * FROM testpac INNER JOIN movpac ON testpac.codditt = movpac.codditt AND tp_anno = mp_anno AND tp_serie = mp_serie " &
           "AND tp_numdoc = mp_numdoc WHERE testpac.codditt = @codditt AND tp_anno = @anno AND tp_serie = @serie AND tp_numdoc = @numdoc ORDER BY mp_riga"
  End Function
#End Region

#Region " Apertura, salvataggio, cancellazione "
  ''' <summary>The empty MOVPAC table: the columns of movpac, the selection flag and the lot shown in the grid.</summary>
  Public Overridable Function CreaMovPac(ByRef dttMovPac As DataTable) As Boolean
    Try
      dttMovPac = Struttura("movpac", "MOVPAC")
      ' Both xx_ columns are shown in the grid only. Inserisci leaves them out when saving.
      dttMovPac.Columns.Add("xx_selez", GetType(String)).DefaultValue = "N"
      dttMovPac.Columns.Add("xx_lottox", GetType(String)).DefaultValue = ""
      Return True
    Catch ex As Exception
      Messaggio("ERR", ex.Message)
      Return False
    End Try
  End Function

  Public Overridable Function ApriNuovoPac(ByVal strDitta As String, ByRef ds As DataSet) As Boolean
    strDittaCorrente = strDitta
    Dim dttTest As DataTable = Struttura("testpac", "TESTPAC")
    ' ds must already contain a MOVPAC table, since Aggancia attaches the row rules to it.
    dttTest.Columns("tp_sblocca").DefaultValue = "N"
    ds.Tables.Add(dttTest)
    Aggancia(ds)
    Return True
  End Function

  Public Overridable Function ApriPac(ByVal strDitta As String, ByVal lAnno As Integer, ByVal strSerie As String, ByVal lNumero As Integer, ByRef ds As DataSet) As Boolean
    strDittaCorrente = strDitta
    Dim dttTest As DataTable = Struttura("testpac", "TESTPAC")
    ' Merging into the table built by Struttura keeps the blank-value defaults for rows added
    ' later.
    dttTest.Merge(Leggi("SELECT * FROM testpac WHERE codditt = @p0 AND tp_anno = @p1 AND tp_serie = @p2 AND tp_numdoc = @p3", strDitta, lAnno, strSerie, lNumero))
    If dttTest.Rows.Count = 0 Then
      Messaggio("ERR", "Packing list inesistente.")
      Return False
    End If
    Dim dttMov As DataTable = Nothing
    If Not CreaMovPac(dttMov) Then Return False
    dttMov.Merge(Leggi("SELECT * FROM movpac WHERE codditt = @p0 AND mp_anno = @p1 AND mp_serie = @p2 AND mp_numdoc = @p3 ORDER BY mp_riga",
                       strDitta, lAnno, strSerie, lNumero), False, MissingSchemaAction.Ignore)
    For Each dr As DataRow In dttMov.Rows
      dr("xx_selez") = "N"
      dr("xx_lottox") = LottoVisto(dr, "mp_")
    Next
    ' Marks the loaded rows, with their filled xx_ values, as unchanged. RipristinaMov can then go
    ' back to exactly this state.
    dttMov.AcceptChanges()
    lAnnoPack = lAnno
    strSeriePack = strSerie
    lNumPack = lNumero
    ' ds is replaced only after the list is found. On error the caller's dataset stays as it was.
    ds = New DataSet
    ds.Tables.Add(dttTest)
    ds.Tables.Add(dttMov)
    Aggancia(ds)
    Return True
  End Function

  Public Overridable Function ControllaUltAgg(ByVal lAnno As Integer, ByVal strSerie As String, ByVal lNumero As Integer) As Date
    Dim dtt As DataTable = Leggi("SELECT tp_ultagg FROM testpac WHERE codditt = @p0 AND tp_anno = @p1 AND tp_serie = @p2 AND tp_numdoc = @p3",
                                 strDittaCorrente, lAnno, strSerie, lNumero)
    Return CLN__STD.NTSCDate(If(dtt.Rows.Count = 0, Nothing, dtt.Rows(0)(0)))
  End Function

  ''' <summary>Runs azione in one transaction; an error is told through RemoteEvent and gives False.</summary>
  Protected Function Transazione(ByVal azione As Action(Of Npgsql.NpgsqlConnection, Npgsql.NpgsqlTransaction)) As Boolean
    Try
      ' Commit runs only when azione finishes without error. Otherwise the transaction is disposed
      ' uncommitted, which Npgsql rolls back.
      Using conn As Npgsql.NpgsqlConnection = oApp.NTSDbConnection(), tr As Npgsql.NpgsqlTransaction = conn.BeginTransaction
        azione(conn, tr)
        tr.Commit()
      End Using
      Return True
    Catch ex As Exception
      Messaggio("ERR", ex.Message)
      Return False
    End Try
  End Function

  ''' <summary>Saves the header. A new list whose number was taken meanwhile takes the next free number (bNumChanged, lNumNuovo).</summary>
  Public Overridable Function SalvaTestPac(ByVal bCancella As Boolean, ByVal bNuovo As Boolean) As Boolean
    Dim dttTest As DataTable = dsShared.Tables("TESTPAC")
    If bCancella Then Return CancellaPac(dttTest)
    Dim dr As DataRow = dttTest.Rows(0)
    ' Ends any edit still pending on the header, for example from the bound controls, before its
    ' values are read.
    dr.EndEdit()
    bNumChanged = False
    If Not Transazione(Sub(conn, tr)
                         ' A new list whose number now exists takes the highest number plus one.
                         ' lNumPack follows it, so later grid rows and SalvaMovpac use the new
                         ' number.
                         If bNuovo AndAlso Esiste("TESTPAC", "", CInt(dr("tp_anno")), CStr(dr("tp_serie")), CInt(dr("tp_numdoc"))) Then
                           lNumNuovo = ProssimoNumeroPac(CInt(dr("tp_anno")), CStr(dr("tp_serie")))
                           dr("tp_numdoc") = lNumNuovo
                           lNumPack = lNumNuovo
                           bNumChanged = True
                           Messaggio("INFO", "Il numero della packing list è stato usato da un altro utente: la packing list prende il numero " & lNumNuovo & ".")
                         End If
                         ' The update stamp is written into the row before the insert, so the
                         ' saved header carries it.
                         dr("tp_ultagg") = Now
                         ' An existing header is replaced: deleted by its key, then inserted again
                         ' from the row.
                         If Not bNuovo Then
                           Comando(conn, tr, "DELETE FROM testpac WHERE codditt = @p0 AND tp_anno = @p1 AND tp_serie = @p2 AND tp_numdoc = @p3",
                                   New Object() {strDittaCorrente, dr("tp_anno"), dr("tp_serie"), dr("tp_numdoc")}).ExecuteNonQuery()
                         End If
                         Inserisci(conn, tr, "testpac", dttTest)
                       End Sub) Then Return False
    ' Runs only after the commit. On failure the header keeps its pending changes.
    dttTest.AcceptChanges()
    Return True
  End Function

  ''' <summary>Saves the rows: those stored for the list are replaced by the rows of MOVPAC, with the header's keys.</summary>
  Public Overridable Function SalvaMovpac(ByVal bCancella As Boolean) As Boolean
    Dim drTest As DataRow = dsShared.Tables("TESTPAC").Rows(0)
    Dim dttMov As DataTable = dsShared.Tables("MOVPAC")
    For Each dr As DataRow In dttMov.Rows
      If dr.RowState = DataRowState.Deleted Then Continue For
      ' Every row gets the header's key, so rows follow a number changed by SalvaTestPac.
      dr("codditt") = strDittaCorrente
      dr("mp_anno") = drTest("tp_anno")
      dr("mp_serie") = drTest("tp_serie")
      dr("mp_numdoc") = drTest("tp_numdoc")
      dr("mp_ultagg") = Now
      ' The lot typed in the grid is copied to the column bLottoNew selects. In the integer
      ' column, an empty lot becomes 0.
      If bLottoNew Then dr("mp_lottox") = CLN__STD.NTSCStr(dr("xx_lottox")) Else dr("mp_lotto") = CLN__STD.NTSCInt(dr("xx_lottox"))
    Next
    If Not Transazione(Sub(conn, tr)
                         ' All stored rows of the list are deleted, then every non-deleted row of
                         ' MOVPAC is inserted. Rows count whatever their state, so rows accepted
                         ' at load are saved too.
                         Comando(conn, tr, "DELETE FROM movpac WHERE codditt = @p0 AND mp_anno = @p1 AND mp_serie = @p2 AND mp_numdoc = @p3",
                                 New Object() {strDittaCorrente, drTest("tp_anno"), drTest("tp_serie"), drTest("tp_numdoc")}).ExecuteNonQuery()
                         ' With bCancella only the delete runs, leaving the list without rows.
                         If Not bCancella Then Inserisci(conn, tr, "movpac", dttMov)
                       End Sub) Then Return False
    dttMov.AcceptChanges()
    Return True
  End Function

  Public Overridable Function CancellaPac(ByVal dttTestPac As DataTable) As Boolean
    Dim dr As DataRow = dttTestPac.Rows(0)
    Dim aChiave() As Object = {strDittaCorrente, dr("tp_anno"), dr("tp_serie"), dr("tp_numdoc")}
    Return Transazione(Sub(conn, tr)
                         ' Rows are deleted before the header, in the same transaction, so a
                         ' failure keeps both.
                         Comando(conn, tr, "DELETE FROM movpac WHERE codditt = @p0 AND mp_anno = @p1 AND mp_serie = @p2 AND mp_numdoc = @p3", aChiave).ExecuteNonQuery()
                         Comando(conn, tr, "DELETE FROM testpac WHERE codditt = @p0 AND tp_anno = @p1 AND tp_serie = @p2 AND tp_numdoc = @p3", aChiave).ExecuteNonQuery()
                       End Sub)
  End Function

  Public Overridable Sub Ripristina(ByVal nPosition As Integer, ByVal strFilter As String)
    ' Reverts the header to its last accepted state, which is the one loaded or last saved.
    If dsShared IsNot Nothing AndAlso dsShared.Tables.Contains("TESTPAC") Then dsShared.Tables("TESTPAC").RejectChanges()
  End Sub

  Public Overridable Sub RipristinaMov(ByVal nPosition As Integer, ByVal strFilter As String)
    If dsShared IsNot Nothing AndAlso dsShared.Tables.Contains("MOVPAC") Then dsShared.Tables("MOVPAC").RejectChanges()
  End Sub
#End Region

#Region " Regole delle righe "
  ''' <summary>Keeps ds as the dataset the window edits and attaches the row rules to its MOVPAC table.</summary>
  Protected Sub Aggancia(ByVal ds As DataSet)
    dsShared = ds
    ' The handlers fire for grid rows and for rows added by the loaders and Dividi alike.
    AddHandler ds.Tables("MOVPAC").TableNewRow, AddressOf MovPac_TableNewRow
    AddHandler ds.Tables("MOVPAC").ColumnChanging, AddressOf MovPac_ColumnChanging
    Ordina()
  End Sub

  ''' <summary>With OrdinamentoNuoveRighe = 1 the rows of the list are shown by package code, a row confirmed taking its place.</summary>
  Protected Sub Ordina()
    ' An empty sort shows the rows in the order they were added.
    If dsShared IsNot Nothing AndAlso dsShared.Tables.Contains("MOVPAC") Then dsShared.Tables("MOVPAC").DefaultView.Sort = If(lOrdinamentoNuoveRighe = 1, "mp_numpack, mp_riga", "")
  End Sub

  Protected Function MaxRiga(ByVal dtt As DataTable) As Decimal
    ' The highest row number is stored in dMaxRiga as well as returned.
    dMaxRiga = CLN__STD.NTSCDec(dtt.Compute("MAX(mp_riga)", ""))
    Return dMaxRiga
  End Function

  Protected Overridable Sub MovPac_TableNewRow(ByVal sender As Object, ByVal e As DataTableNewRowEventArgs)
    e.Row("codditt") = strDittaCorrente
    e.Row("mp_anno") = lAnnoPack
    e.Row("mp_serie") = strSeriePack
    e.Row("mp_numdoc") = lNumPack
    ' A new row is numbered after the current highest. For rows made by NuovaRiga and Dividi, the
    ' values set here are then overwritten by theirs.
    e.Row("mp_riga") = MaxRiga(e.Row.Table) + lIncremContatoreRiga
    e.Row("xx_selez") = "N"
  End Sub

  Protected Overridable Sub MovPac_ColumnChanging(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
    Select Case e.Column.ColumnName
      Case "mp_codart"
        Dim strCodart As String = CLN__STD.NTSCStr(e.ProposedValue).Trim
        ' Ignores a blank code or an unchanged code, so descriptions already typed are kept.
        If strCodart = "" OrElse strCodart = CLN__STD.NTSCStr(e.Row("mp_codart")).Trim Then Return
        Dim dtt As DataTable = Leggi("SELECT ar_descr, ar_unmis FROM artico WHERE codditt = @p0 AND ar_codart = @p1", strDittaCorrente, strCodart)
        If dtt.Rows.Count = 0 Then
          Messaggio("ERR", "Codice articolo '" & strCodart & "' inesistente.")
          ' An unknown article is rejected by putting back the old code as the proposed value,
          ' which keeps the row unchanged.
          e.ProposedValue = e.Row("mp_codart")
        Else
          e.Row("mp_descr") = dtt.Rows(0)("ar_descr")
          e.Row("mp_unmis") = dtt.Rows(0)("ar_unmis")
        End If
      Case "mp_colli"
        Dim dOld As Decimal = CLN__STD.NTSCDec(e.Row("mp_colli"))
        Dim dNew As Decimal = CLN__STD.NTSCDec(e.ProposedValue)
        ' Old colli 0 is skipped to avoid dividing by zero.
        If bNoModifQuantSuColli OrElse bInDividi OrElse dOld = 0 OrElse dOld = dNew Then Return
        ' The quantity keeps its ratio to the colli, rounded to 3 decimals: quantity 10 with colli
        ' going from 2 to 5 becomes 25.
        e.Row("mp_quant") = Math.Round(CLN__STD.NTSCDec(e.Row("mp_quant")) * dNew / dOld, 3)
    End Select
  End Sub

  ''' <summary>Splits every selected row with more than one collo into one row per collo, sharing quantity, weights and volume.</summary>
  Public Overridable Sub Dividi()
    Dim dttMov As DataTable = dsShared.Tables("MOVPAC")
    Dim aValori() As String = {"mp_quant", "mp_peso", "mp_pesonetto", "mp_volume"}
    ' Select returns a fixed array, so rows added in the loop are not visited again, even if they
    ' keep the selection.
    For Each dr As DataRow In dttMov.Select("xx_selez = 'S'")
      ' Fractional colli are truncated: 2.5 colli gives 2 rows.
      Dim nColli As Integer = CInt(Math.Floor(CLN__STD.NTSCDec(dr("mp_colli"))))
      If nColli > 1 Then
        Dim aTot(aValori.Length - 1) As Decimal, aQuota(aValori.Length - 1) As Decimal
        For i As Integer = 0 To aValori.Length - 1
          aTot(i) = CLN__STD.NTSCDec(dr(aValori(i)))
          ' Each share is truncated to 3 decimals. For quantity 10 and 3 colli the share is 3.333.
          aQuota(i) = Math.Truncate(aTot(i) / nColli * 1000) / 1000
        Next
        Dim drPezzo As DataRow = dr
        For n As Integer = 1 To nColli
          If n > 1 Then
            ' Pieces after the first are copies of the original with a new row number. The first
            ' piece reuses the original row.
            drPezzo = dttMov.NewRow
            drPezzo.ItemArray = dr.ItemArray
            drPezzo("mp_riga") = MaxRiga(dttMov) + lIncremContatoreRiga
            dttMov.Rows.Add(drPezzo)
          End If
          ' Colli is set before the values below, so any rescaling from the colli rule is
          ' overwritten.
          drPezzo("mp_colli") = 1
          For i As Integer = 0 To aValori.Length - 1
            ' The last piece takes the remainder so the total stays exact: 10 over 3 colli gives
            ' 3.333, 3.333 and 3.334.
            drPezzo(aValori(i)) = If(n = nColli, aTot(i) - aQuota(i) * (nColli - 1), aQuota(i))
          Next
          If Not bDopoDividiMantieniSelezione Then drPezzo("xx_selez") = "N"
        Next
      End If
    Next
  End Sub
#End Region

#Region " Caricamento da documenti, ordini, packing list "
  Protected Function LottoVisto(ByVal dr As DataRow, ByVal strPref As String) As String
    ' The grid shows the text lot, or the integer lot with 0 shown as empty.
    If bLottoNew Then Return CLN__STD.NTSCStr(dr(strPref & "lottox"))
    Return If(CLN__STD.NTSCInt(dr(strPref & "lotto")) = 0, "", CLN__STD.NTSCStr(dr(strPref & "lotto")))
  End Function

  ''' <summary>Number of the first row to load: after the rows of the open list when rows are added to it.</summary>
  Protected Function PrimaRiga(ByVal dIncrem As Decimal) As Decimal
    ' With rows being added, numbering continues after the list's highest row: highest 40 and step
    ' 10 start at 50. Otherwise it starts at the step itself.
    If bAggiungiRighe AndAlso dsShared IsNot Nothing AndAlso dsShared.Tables.Contains("MOVPAC") Then Return MaxRiga(dsShared.Tables("MOVPAC")) + dIncrem
    Return dIncrem
  End Function

  ''' <summary>One packing row from a source row whose columns carry strPref (mm_, mo_, mp_); nParti divides weights and volume.</summary>
  Protected Function NuovaRiga(ByVal dttMovPac As DataTable, ByVal drSrc As DataRow, ByVal strPref As String, ByVal dRiga As Decimal,
                               ByVal lAnnoPack As Integer, ByVal strSeriePack As String, ByVal lNumPack As Integer, ByVal nParti As Integer) As DataRow
    Dim dr As DataRow = dttMovPac.NewRow
    ' The key is set explicitly and wins over what MovPac_TableNewRow stamped from the open list.
    dr("mp_anno") = lAnnoPack
    dr("mp_serie") = strSeriePack
    dr("mp_numdoc") = lNumPack
    dr("mp_riga") = dRiga
    ' The source must have every one of these columns under its prefix, or the copy fails.
    For Each strCol As String In New String() {"codart", "descr", "unmis", "colli", "quant", "lotto", "lottox", "matric", "tctaglia", "indtagl"}
      dr("mp_" & strCol) = drSrc(strPref & strCol)
    Next
    dr("xx_lottox") = LottoVisto(drSrc, strPref)
    dr("xx_selez") = "N"
    ' A row that is one of several parts carries one unit and one collo.
    If nParti > 1 Then
      dr("mp_quant") = 1
      dr("mp_colli") = 1
    End If
    Select Case strTipoRilevaMisure
      Case "-1"
        Dim dtt As DataTable = Leggi("SELECT ar_pesolor, ar_pesonet, ar_volume, ar_misura1, ar_misura2, ar_misura3 FROM artico WHERE codditt = @p0 AND ar_codart = @p1",
                                     strDittaCorrente, CLN__STD.NTSCStr(dr("mp_codart")))
        If dtt.Rows.Count > 0 Then
          Dim dQuant As Decimal = CLN__STD.NTSCDec(dr("mp_quant"))
          ' Article weights and volume are per unit and scale with the row quantity: gross weight
          ' 2.5 with quantity 4 gives 10.
          dr("mp_peso") = CLN__STD.NTSCDec(dtt.Rows(0)("ar_pesolor")) * dQuant
          dr("mp_pesonetto") = CLN__STD.NTSCDec(dtt.Rows(0)("ar_pesonet")) * dQuant
          dr("mp_volume") = CLN__STD.NTSCDec(dtt.Rows(0)("ar_volume")) * dQuant
          For i As Integer = 1 To 3
            dr("mp_misura" & i) = dtt.Rows(0)("ar_misura" & i)
          Next
        End If
      Case "1"
        For Each strCol As String In New String() {"peso", "pesonetto", "volume"}
          ' The source's totals are split evenly among the parts: weight 12 over 3 parts gives 4
          ' per row.
          dr("mp_" & strCol) = CLN__STD.NTSCDec(drSrc(strPref & strCol)) / nParti
        Next
        For i As Integer = 1 To 3
          dr("mp_misura" & i) = drSrc(strPref & "misura" & i)
        Next
      Case "0"
        For i As Integer = 1 To 3
          ' Measures are set to 1; weights and volume keep their defaults.
          dr("mp_misura" & i) = 1
        Next
    End Select
    dttMovPac.Rows.Add(dr)
    Return dr
  End Function

  Protected Sub Riferimento(ByVal dr As DataRow, ByVal strTipo As String, ByVal lAnno As Integer, ByVal strSerie As String, ByVal lNumero As Integer, ByVal lRiga As Integer)
    ' Links the packing row back to the source row it came from.
    dr("mp_mmtipork") = strTipo
    dr("mp_mmanno") = lAnno
    dr("mp_mmserie") = strSerie
    dr("mp_mmnumdoc") = lNumero
    dr("mp_mmriga") = lRiga
  End Sub

  ''' <summary>The rows a new list is loaded with are its starting state; rows added to an open list stay changes.</summary>
  Protected Function Caricate(ByVal dttMovPac As DataTable) As Boolean
    If Not bAggiungiRighe Then dttMovPac.AcceptChanges()
    Return True
  End Function

  Protected Function SenzaRighe(ByVal dttDocu As DataTable, ByVal dttRighe As DataTable) As Boolean
    ' The header is checked first, so a missing document is reported as missing, not as having no
    ' rows.
    If dttDocu.Rows.Count = 0 Then
      Messaggio("ERR", "Documento di origine inesistente.")
      Return True
    End If
    If dttRighe.Rows.Count = 0 Then
      Messaggio("ERR", "Il documento di origine non ha righe da prelevare.")
      Return True
    End If
    Return False
  End Function

  Public Overridable Function CaricaDaDocu(ByVal strTipo As String, ByVal lAnno As Integer, ByVal strSerie As String, ByVal lNumero As Integer,
                                           ByVal lOrdinamentoNuoveRighe As Integer, ByVal dIncrem As Decimal, ByVal bRileva As Boolean, ByRef dttDocu As DataTable,
                                           ByVal lAnnoPack As Integer, ByVal strSeriePack As String, ByVal lNumPack As Integer, ByRef dttMovPac As DataTable) As Boolean
    Dim aChiave() As Object = {strDittaCorrente, strTipo, lAnno, strSerie, lNumero}
    ' The same five-value key selects both the header and its rows.
    dttDocu = Leggi("SELECT * FROM testmag WHERE codditt = @p0 AND tm_tipork = @p1 AND tm_anno = @p2 AND tm_serie = @p3 AND tm_numdoc = @p4", aChiave)
    Dim dttRighe As DataTable = Leggi("SELECT * FROM movmag WHERE codditt = @p0 AND mm_tipork = @p1 AND mm_anno = @p2 AND mm_serie = @p3 AND mm_numdoc = @p4 ORDER BY mm_riga", aChiave)
    If SenzaRighe(dttDocu, dttRighe) Then Return False
    Dim dRiga As Decimal = PrimaRiga(dIncrem)
    For Each drSrc As DataRow In dttRighe.Rows
      ' The reference keeps the source row number, while the packing row is numbered from dRiga in
      ' steps of dIncrem.
      Riferimento(NuovaRiga(dttMovPac, drSrc, "mm_", dRiga, lAnnoPack, strSeriePack, lNumPack, 1), strTipo, lAnno, strSerie, lNumero, CInt(drSrc("mm_riga")))
      dRiga += dIncrem
    Next
    ' Only this loader stores the sort option and reorders the view.
    Me.lOrdinamentoNuoveRighe = lOrdinamentoNuoveRighe
    Ordina()
    Return Caricate(dttMovPac)
  End Function

  Public Overridable Function CaricaDaOrdine(ByVal strTipo As String, ByVal lAnno As Integer, ByVal strSerie As String, ByVal lNumero As Integer,
                                             ByVal bRileva As Boolean, ByVal bOrdMatrMultiRow As Boolean, ByVal dIncrem As Decimal,
                                             ByVal lAnnoPack As Integer, ByVal strSeriePack As String, ByVal lNumPack As Integer,
                                             ByRef dttMovPac As DataTable, ByRef dttDocu As DataTable) As Boolean
    Dim aChiave() As Object = {strDittaCorrente, strTipo, lAnno, strSerie, lNumero}
    dttDocu = Leggi("SELECT * FROM testord WHERE codditt = @p0 AND td_tipork = @p1 AND td_anno = @p2 AND td_serie = @p3 AND td_numord = @p4", aChiave)
    Dim dttRighe As DataTable = Leggi("SELECT movord.*, COALESCE(ar_gesmatr, 'N') AS xx_gesmatr FROM movord LEFT JOIN artico ON artico.codditt = movord.codditt " &
      "AND ar_codart = mo_codart WHERE movord.codditt = @p0 AND mo_tipork = @p1 AND mo_anno = @p2 AND mo_serie = @p3 AND mo_numord = @p4 ORDER BY mo_riga", aChiave)
    If SenzaRighe(dttDocu, dttRighe) Then Return False
    Dim dRiga As Decimal = PrimaRiga(dIncrem)
    For Each drSrc As DataRow In dttRighe.Rows
      ' an article with serial numbers gives one row of quantity 1 per unit, so each can get its own
      Dim nParti As Integer = 1
      ' Fractional quantities are truncated, and a quantity below 1 still gives one row: 3.7 gives
      ' 3 rows, 0.5 gives one row that keeps 0.5.
      If bOrdMatrMultiRow AndAlso CLN__STD.NTSCStr(drSrc("xx_gesmatr")) = "S" Then nParti = Math.Max(1, CInt(Math.Floor(CLN__STD.NTSCDec(drSrc("mo_quant")))))
      For n As Integer = 1 To nParti
        ' Every part refers to the same order row but gets its own row number.
        Riferimento(NuovaRiga(dttMovPac, drSrc, "mo_", dRiga, lAnnoPack, strSeriePack, lNumPack, nParti), strTipo, lAnno, strSerie, lNumero, CInt(drSrc("mo_riga")))
        dRiga += dIncrem
      Next
    Next
    Return Caricate(dttMovPac)
  End Function

  Public Overridable Function CaricaDaPacking(ByVal lAnno As Integer, ByVal strSerie As String, ByVal lNumero As Integer, ByVal bCopiaDescrizione As Boolean,
                                              ByVal dIncrem As Decimal, ByVal bRileva As Boolean, ByRef dttDocu As DataTable,
                                              ByVal lAnnoPack As Integer, ByVal strSeriePack As String, ByVal lNumPack As Integer, ByRef dttMovPac As DataTable) As Boolean
    Dim aChiave() As Object = {strDittaCorrente, lAnno, strSerie, lNumero}
    dttDocu = Leggi("SELECT * FROM testpac WHERE codditt = @p0 AND tp_anno = @p1 AND tp_serie = @p2 AND tp_numdoc = @p3", aChiave)
    Dim dttRighe As DataTable = Leggi("SELECT * FROM movpac WHERE codditt = @p0 AND mp_anno = @p1 AND mp_serie = @p2 AND mp_numdoc = @p3 ORDER BY mp_riga", aChiave)
    If SenzaRighe(dttDocu, dttRighe) Then Return False
    Dim dRiga As Decimal = PrimaRiga(dIncrem)
    For Each drSrc As DataRow In dttRighe.Rows
      Dim dr As DataRow = NuovaRiga(dttMovPac, drSrc, "mp_", dRiga, lAnnoPack, strSeriePack, lNumPack, 1)
      ' Packing-only columns that NuovaRiga does not copy are taken from the source list row.
      For Each strCol As String In New String() {"ump", "codvuo", "note", "desint", "code", "datscad", "idpallet"}
        dr("mp_" & strCol) = drSrc("mp_" & strCol)
      Next
      ' The package code and its description are copied only on request; otherwise the new rows
      ' have none.
      If bCopiaDescrizione Then
        dr("mp_numpack") = drSrc("mp_numpack")
        dr("mp_despack") = drSrc("mp_despack")
      End If
      ' Type " " marks the reference as coming from another packing list rather than a document.
      Riferimento(dr, " ", lAnno, strSerie, lNumero, CInt(drSrc("mp_riga")))
      dRiga += dIncrem
    Next
    Return Caricate(dttMovPac)
  End Function
#End Region

End Class
