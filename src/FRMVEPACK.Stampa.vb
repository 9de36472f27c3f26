' Prints the packing list identified by lAnnoPack, strSeriePack and lNumPack through the report
' engine reached via oMenu, always saving the form first. Stampa builds a selection formula from
' the company and those keys, applies it to each report returned by ReportPEInit, and runs them.
' StampaPdf fetches a query from oClePack and opens a parameter form with placeholder formulas. If
' that form is confirmed, it falls back on Stampa. ResolveField answers "#" keys with the current
' packing's values and hands any other field to the base class.
Imports SytaVan.CLN__STD


Partial Public Class FRMVEPACK
    Inherits SytaVan.FRM__CHIL

#Region " Stampa "
    ''' <summary>
    ''' strTipo "E" prints only BSVEPKET.RPT from Reports2. "A" prints BSVEPACK.RPT and then
    ''' BSVEPKET.RPT. Any other value, such as "L", prints only BSVEPACK.RPT from Reports1.
    ''' </summary>
    Public Overridable Sub Stampa(ByVal nDestin As Integer, ByVal strTipo As String)

        Dim nInd As Integer
        Dim nField As Integer
        Dim aFormule As Object
        Dim strRep As String = "BSVEPACK.RPT"
        Dim strSelect As String
        Dim NomeReport As String = "Packing List"
        Dim Gruppo As String = "Reports1"

        Try

            ' The reports read saved data, so a failed save prints nothing.
            If Not Salva() Then Exit Sub

            If strTipo = "E" Then
                strRep = "BSVEPKET.RPT"
                Gruppo = "Reports2"
            End If

            ' The returned 2D array holds one column per report from index 1. Row 0 is the report
            ' handle, row 2 is an optional selection formula, rows 3 to 12 are formula names and
            ' rows 13 to 22 are their expressions. Nothing returned ends the print.
            aFormule = oMenu.ReportPEInit(oApp.Ditta, Me, "BSVEPACK", Gruppo, " ", 0, nDestin, strRep, False, NomeReport, False) 'NOME REPORT DA RIEMPIRE 31/05/2006

            If aFormule Is Nothing Then Exit Sub

            ' Company and series are quoted as strings, while year and number go in as bare
            ' numbers. For example, lNumPack = 15 gives "{testpac.tp_numdoc} = 15".
            strSelect = "{testpac.codditt} = '" & DittaCorrente & "'" & _
                        " AND {testpac.tp_anno} = " & lAnnoPack & _
                        " AND {testpac.tp_serie} = '" & strSeriePack & "'" & _
                        " AND {testpac.tp_numdoc} = " & lNumPack & _
                        " AND {movpac.mp_anno}= " & lAnnoPack & _
                        " AND {movpac.mp_serie} = '" & strSeriePack & "'" & _
                        " AND {movpac.mp_numdoc} = " & lNumPack


            ' Column 1 takes strSelect unchanged. Later columns get a selection only when row 2 is
            ' non-blank, and that text is resolved together with strSelect.
            For nInd = 1 To UBound(aFormule, 2)

                If nInd = 1 Then
                    'Report Periferiche v.9.01
                    oMenu.PESetSelectionFormula(NTSCInt(aFormule(0, nInd)), strSelect)
                    oMenu.ReportPEVai(NTSCInt(aFormule(0, nInd)))

                Else

                    If Trim(NTSCStr(aFormule(2, nInd))) <> "" Then
                        'Report Periferiche v.9.01
                        oMenu.PESetSelectionFormula(NTSCInt(aFormule(0, nInd)), CrpeResolveFormula(Me, NTSCStr(aFormule(2, nInd)), strSelect))
                    End If

                    ' Each name row pairs with the row ten below it. Name row 3 goes with
                    ' expression row 13, and name row 12 goes with row 22. Blank names are
                    ' skipped.
                    For nField = 3 To 12

                        'V. 1.91
                        If Trim(NTSCStr(aFormule(nField, nInd))) <> "" Then
                            'Report Periferiche v.9.01
                            oMenu.PESetFormula(NTSCInt(aFormule(0, nInd)), NTSCStr(aFormule(nField, nInd)), CrpeResolveFormula(Me, NTSCStr(aFormule(nField + 10, nInd)), ""))
                        End If
                    Next nField

                    'Report Periferiche v.9.01
                    oMenu.ReportPEVai(NTSCInt(aFormule(0, nInd)))

                End If
            Next nInd

            'INSERITA STAMPA DEL PACKING LIST SEMPLIFICATO SE PREMUTO IL PULSANTE STAMPA
            If strTipo = "A" Then
                ' This second pass reuses the strSelect built above and repeats the same
                ' per-report steps on the Reports2 set.
                strRep = "BSVEPKET.RPT"

                aFormule = oMenu.ReportPEInit(oApp.Ditta, Me, "BSVEPACK", "Reports2", " ", 0, nDestin, strRep, False, "Packing List", False) 'NOME REPORT DA RIEMPIRE 31/05/2006
                ' If this init returns nothing, the first report has already been sent.
                If aFormule Is Nothing Then Exit Sub

                For nInd = 1 To UBound(aFormule, 2)

                    If nInd = 1 Then
                        'Report Periferiche v.9.01
                        oMenu.PESetSelectionFormula(NTSCInt(aFormule(0, nInd)), strSelect)
                        oMenu.ReportPEVai(NTSCInt(aFormule(0, nInd)))

                    Else

                        If Trim(NTSCStr(aFormule(2, nInd))) <> "" Then
                            'Report Periferiche v.9.01
                            oMenu.PESetSelectionFormula(NTSCInt(aFormule(0, nInd)), CrpeResolveFormula(Me, NTSCStr(aFormule(2, nInd)), strSelect))
                        End If

                        For nField = 3 To 12

                            'V. 1.91
                            If Trim(NTSCStr(aFormule(nField, nInd))) <> "" Then
                                'Report Periferiche v.9.01
                                oMenu.PESetFormula(NTSCInt(aFormule(0, nInd)), NTSCStr(aFormule(nField, nInd)), CrpeResolveFormula(Me, NTSCStr(aFormule(nField + 10, nInd)), ""))
                            End If
                        Next nField

                        'Report Periferiche v.9.01
                        oMenu.ReportPEVai(NTSCInt(aFormule(0, nInd)))

                    End If
                Next nInd
            End If
            '********************'
            'FINE MODIFICA 09/04/2009


        Catch Err As Exception

            '-- TRATTAMENTO ERRORE
            GestError(Err, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            '**********************

        End Try
    End Sub
#End Region

#Region " Stampa Pdf "
    Public Overridable Sub StampaPdf()

        ' An empty four-column table (name, num, str, data) with null defaults, handed to the
        ' parameter form as ctlPar2.
        Dim dtb As New DataTable
        Dim oCleRunChild As CLE__CLDP = Nothing
        Dim strParamFoFo As String = ""
        Dim strQuery_DataTable As String = ""

        Try

            'Esco da qui se il salva non va bene
            If Not Salva() Then Exit Sub

            strQuery_DataTable = oClePack.GetQueryStampaPdf(lAnnoPack, strSeriePack, lNumPack)

            ' An empty query means there is nothing to print, so the method ends quietly.
            If strQuery_DataTable = "" Then Exit Sub

            '-- INIT TABELLA
            dtb.Columns.Add("name", GetType(String))
            dtb.Columns.Add("num", GetType(Decimal))
            dtb.Columns.Add("str", GetType(String))
            dtb.Columns.Add("data", GetType(Date))
            '-- SETTO VALORE DI DEFAULT A NULL
            dtb.Columns("name").DefaultValue = Nothing
            dtb.Columns("num").DefaultValue = Nothing
            dtb.Columns("str").DefaultValue = Nothing
            dtb.Columns("data").DefaultValue = Nothing
            '-- ACCETTO LE MODIFICHE
            dtb.AcceptChanges()

            'RICHIAMO LA MASCHERA PER LA STAMPA PDF

            strParamFoFo = "{testpac.codditt} = '" & DittaCorrente & "'" & _
                           " AND {testpac.tp_anno} = |anno|" & _
                           " AND {testpac.tp_serie} = |serie|" & _
                           " AND {testpac.tp_numdoc} = |numdoc|" & _
                           " AND {movpac.mp_anno}= |anno|" & _
                           " AND {movpac.mp_serie} = |serie|" & _
                           " AND {movpac.mp_numdoc} = |numdoc|"

            ' strParamFoFo embeds the company directly but leaves |anno|, |serie| and |numdoc| as
            ' placeholders for the parameter form. The same formula and query go in two parameter
            ' slots each.
            oCleRunChild = New CLE__CLDP

            'POPOLO I DATI PER LA MASCHERA DEI PARAMETRI
            With oCleRunChild
                .Ditta = DittaCorrente
                .strPar1 = "BSVEPACK"
                .strPar2 = strParamFoFo
                .strPar3 = strParamFoFo
                .strPar4 = strQuery_DataTable
                .strPar5 = strQuery_DataTable
                .strParam = "Stampa Packing List"
                .ctlPar1 = Me
                .ctlPar2 = dtb
                .bPar5 = False
                ' bPar4 starts False, so printing follows only if the child form sets it to True.
                .bPar4 = False
            End With
            oMenu.RunChild("SytaVan", "FRMPDGENP", "", DittaCorrente, "", "BNPDGENP", oCleRunChild, "", True, True)

            'SE HO PREMUTO OK STAMPO
            If oCleRunChild.bPar4 Then
                ' Destination 1 with type "L" takes the default path, which prints BSVEPACK.RPT
                ' alone.
                Stampa(1, "L")
            End If

        Catch Err As Exception

            '-- TRATTAMENTO ERRORE
            GestError(Err, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            '**********************

        End Try

    End Sub
#End Region

#Region " ResolveField "
    ''' <summary>
    ''' strIn needs at least one character, since Substring(0, 1) throws on an empty string. The key
    ''' after "#" is compared in upper case, so "#anno" returns lAnnoPack as text. An unknown key
    ''' such as "#foo" returns a message naming foo instead of raising an error.
    ''' </summary>
    Public Overrides Function ResolveField(ByVal strIn As String) As String
        Dim strField As String = strIn.Substring(0, 1)

        If strField = "#" Then
            Dim strKey As String = UCase(Mid(strIn, 2))

            If strKey = "ANNO" Then
                Return lAnnoPack.ToString
            ElseIf strKey = "SERIE" Then
                Return strSeriePack
            ElseIf strKey = "NUMDOC" Then
                Return lNumPack.ToString
            Else
                Return "{Variabile '" & Mid(strIn, 2) & "' sconosciuta}"
            End If
        Else
            Return MyBase.ResolveField(strIn)
        End If
    End Function

#End Region

End Class
