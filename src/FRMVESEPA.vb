''' <summary>
''' Year, series and number of a packing list: strTipoForm "N" a new one (proposes the next free number of that
''' year and series and refuses a number already used), "A" one to open, "D" one to copy from (both refuse a
''' list that does not exist). FRMVESEB1 and FRMVEPROR ask the same of a document or an order, with its type.
''' </summary>
Public Class FRMVESEPA
  Inherits FRMVEDLG

  Public strTipoForm As String = "N"
  Public strTipo As String = ""
  Public lAnno As Integer = 0
  Public strSerie As String = " "
  Public lNumero As Integer = 0
  Public edTipo As New NTSTextBoxStr
  Public WithEvents edAnno As New NTSTextBoxNum
  Public WithEvents edSerie As New NTSTextBoxStr
  Public edNumero As New NTSTextBoxNum
  Protected strTabella As String = "TESTPAC"

  Public Overrides Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
    MyBase.Init(Menu, Param, Ditta, SharedControls)
    edTipo.NTSSetParam(oMenu, oApp.Tr(Me, 0, "Tipo documento"), 1)
    edAnno.NTSSetParam(oMenu, oApp.Tr(Me, 0, "Anno"), "0", 4, 0, 9999)
    edSerie.NTSSetParam(oMenu, oApp.Tr(Me, 0, "Serie"), CLN__STD.SerieMaxLen)
    edNumero.NTSSetParam(oMenu, oApp.Tr(Me, 0, "Numero"), "0", 9, 0, 999999999)
    If strTabella <> "TESTPAC" Then AggiungiCampo(oApp.Tr(Me, 0, "Tipo"), edTipo, 40)
    AggiungiCampo(oApp.Tr(Me, 0, "Anno"), edAnno, 60)
    AggiungiCampo(oApp.Tr(Me, 0, "Serie"), edSerie, 40)
    AggiungiCampo(oApp.Tr(Me, 0, "Numero"), edNumero)
    edAnno.Text = CStr(Now.Year)
    edSerie.Text = ""
    Return True
  End Function

  Protected Overrides Sub OnLoad(ByVal e As EventArgs)
    Select Case True
      Case strTabella = "TESTMAG" : Text = oApp.Tr(Me, 0, "Preleva da documento")
      Case strTabella = "TESTORD" : Text = oApp.Tr(Me, 0, "Preleva da ordine")
      Case strTipoForm = "N" : Text = oApp.Tr(Me, 0, "Nuova packing list")
      Case strTipoForm = "D" : Text = oApp.Tr(Me, 0, "Preleva da altra packing list")
      Case Else : Text = oApp.Tr(Me, 0, "Apri packing list")
    End Select
    ProponiNumero()
    MyBase.OnLoad(e)
  End Sub

  Protected Sub ProponiNumero()
    If strTabella = "TESTPAC" AndAlso strTipoForm = "N" Then
      edNumero.Text = CStr(oClePack.ProssimoNumeroPac(CLN__STD.NTSCInt(edAnno.Text), CLN__STD.TestSerieMaxLen(edSerie.Text, False)))
    End If
  End Sub

  Private Sub edAnnoSerie_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles edAnno.Validated, edSerie.Validated
    ProponiNumero()
  End Sub

  Public Overrides Function Conferma() As Boolean
    strTipo = edTipo.Text.Trim.ToUpper
    lAnno = CLN__STD.NTSCInt(edAnno.Text)
    strSerie = CLN__STD.TestSerieMaxLen(edSerie.Text, False)
    lNumero = CLN__STD.NTSCInt(edNumero.Text)
    Dim bEsiste As Boolean = lNumero <> 0 AndAlso oClePack.Esiste(strTabella, strTipo, lAnno, strSerie, lNumero)
    If strTabella = "TESTPAC" AndAlso strTipoForm = "N" Then
      If lNumero = 0 Or bEsiste Then
        oApp.MsgBoxErr(oApp.Tr(Me, 0, "Numero di packing list non valido o già utilizzato."))
        Return False
      End If
    ElseIf Not bEsiste Then
      oApp.MsgBoxErr(oApp.Tr(Me, 0, If(strTabella = "TESTMAG", "Documento inesistente.", If(strTabella = "TESTORD", "Ordine inesistente.", "Packing list inesistente."))))
      Return False
    End If
    Return True
  End Function
End Class
