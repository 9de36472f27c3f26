''' <summary>
''' Common part of the small dialogs of the packing list window: Init and InitEntity as FRMVEPACK calls them,
''' one caption and edit a line, OK and Annulla. OK closes the dialog with bOk only when Conferma accepts.
''' </summary>
Public Class FRMVEDLG
  Inherits FRM__CHIL

  Public bOk As Boolean = False
  Public oClePack As CLEVEPACK
  Public WithEvents cmdOk As New Button With {.Text = "OK"}
  Public WithEvents cmdAnnulla As New Button With {.Text = "Annulla"}
  ''' <summary>
  ''' Counts the fields placed so far; each field sits 28 pixels below the previous one.
  ''' </summary>
  Protected nRiga As Integer = 0

  Public Overridable Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
    oMenu = Menu
    oApp = oMenu.App
    DittaCorrente = If(Ditta <> "", Ditta, oApp.Ditta)
    FormBorderStyle = FormBorderStyle.FixedDialog
    MaximizeBox = False
    MinimizeBox = False
    StartPosition = FormStartPosition.CenterParent
    AcceptButton = cmdOk
    CancelButton = cmdAnnulla
    Return True
  End Function

  Public Overridable Sub InitEntity(ByRef oCle As CLEVEPACK)
    oClePack = oCle
  End Sub

  Protected Sub AggiungiCampo(ByVal strCaption As String, ByVal ctl As Control, Optional ByVal nLarghezza As Integer = 120)
    ' The caption goes at the left and the control at x 130, on the same line.
    Controls.Add(New NTSLabel With {.Text = strCaption, .Location = New Point(12, 15 + nRiga * 28), .AutoSize = True})
    ctl.Location = New Point(130, 12 + nRiga * 28)
    ctl.Width = nLarghezza
    Controls.Add(ctl)
    nRiga += 1
  End Sub

  Protected Overrides Sub OnLoad(ByVal e As EventArgs)
    ' The buttons go under the last field, so fields must be added before the form loads. With
    ' three fields the buttons sit at y 104 and the client height is 144.
    cmdOk.Location = New Point(130, 20 + nRiga * 28)
    cmdAnnulla.Location = New Point(215, 20 + nRiga * 28)
    Controls.AddRange(New Control() {cmdOk, cmdAnnulla})
    ClientSize = New Size(420, 60 + nRiga * 28)
    MyBase.OnLoad(e)
  End Sub

  Public Overridable Function Conferma() As Boolean
    Return True
  End Function

  Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOk.Click
    ' The dialog stays open when the last control does not validate or Conferma refuses.
    If Not ValidaLastControl() OrElse Not Conferma() Then Return
    bOk = True
    DialogResult = DialogResult.OK
    Close()
  End Sub

  ''' <summary>
  ''' bOk stays False, so the caller reads no values.
  ''' </summary>
  Private Sub cmdAnnulla_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAnnulla.Click
    DialogResult = DialogResult.Cancel
    Close()
  End Sub
End Class
