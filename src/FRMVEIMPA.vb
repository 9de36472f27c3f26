''' <summary>
''' Package code, description and pallet id to write on the selected rows. Genera fills the code with the
''' prefix and the next package number of the entity, as FRMVEPACK.Genera does on one row.
''' </summary>
Public Class FRMVEIMPA
  Inherits FRMVEDLG

  Public strPrefissoNumeroPacco As String = ""
  Public strCodicePacco As String = ""
  Public strDescPacco As String = ""
  Public strIdPallet As String = ""
  Public edCodice As New NTSTextBoxStr
  Public edDescr As New NTSTextBoxStr
  Public edIdPallet As New NTSTextBoxStr
  Public WithEvents cmdGenera As New Button With {.Text = "Genera"}

  Public Overrides Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
    MyBase.Init(Menu, Param, Ditta, SharedControls)
    Text = oApp.Tr(Me, 0, "Imposta codice/numero pacco")
    edCodice.NTSSetParam(oMenu, oApp.Tr(Me, 0, "Codice pacco"), 20)
    edDescr.NTSSetParam(oMenu, oApp.Tr(Me, 0, "Descrizione pacco"), 50, True)
    edIdPallet.NTSSetParam(oMenu, oApp.Tr(Me, 0, "Id pallet"), 18, True)
    AggiungiCampo(oApp.Tr(Me, 0, "Codice pacco"), edCodice, 150)
    ' Placed right of the code field, which the first AggiungiCampo has just positioned.
    cmdGenera.Location = New Point(edCodice.Right + 6, edCodice.Top - 1)
    Controls.Add(cmdGenera)
    AggiungiCampo(oApp.Tr(Me, 0, "Descrizione pacco"), edDescr, 250)
    AggiungiCampo(oApp.Tr(Me, 0, "Id pallet"), edIdPallet, 150)
    Return True
  End Function

  Public Sub Genera()
    Dim lNumImp As Integer = 0
    ' The counter advances in the database at each click, even if the dialog is then cancelled.
    ' Prefix "P" and number 42 give "P000000042".
    If oClePack.NumaImpa(lNumImp) Then edCodice.Text = strPrefissoNumeroPacco & CLN__STD.NTSCStr(lNumImp).PadLeft(9, "0"c)
  End Sub

  Private Sub cmdGenera_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdGenera.Click
    Genera()
  End Sub

  Public Overrides Function Conferma() As Boolean
    ' The typed texts are copied to the public fields for the caller to read after bOk.
    strCodicePacco = edCodice.Text
    strDescPacco = edDescr.Text
    strIdPallet = edIdPallet.Text
    Return True
  End Function
End Class
