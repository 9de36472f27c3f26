' Stand-in for the host's PDF print parameters window: shows the call's title and parameters, OK confirms (bPar4); not the real product.
Public Class FRMPDGENP
    Inherits Form

    Private oCallParams As CLE__CLDP
    Public WithEvents edParametri As New TextBox
    Public WithEvents cmdOk As New Button
    Public WithEvents cmdAnnulla As New Button

    Public Function Init(ByRef oMenu As CLE__MENU, ByRef oParam As CLE__CLDP, Optional ByVal strDitta As String = "", Optional ByRef oShared As CLE__EVNT = Nothing) As Boolean
        If oParam Is Nothing Then Return False
        oCallParams = oParam
        oParam.bPar4 = False
        Me.Text = oParam.strParam
        Me.FormBorderStyle = FormBorderStyle.FixedDialog : Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False : Me.MaximizeBox = False : Me.ShowInTaskbar = False : Me.ClientSize = New Size(460, 200)
        edParametri.SetBounds(10, 10, 440, 150) : edParametri.Multiline = True : edParametri.ReadOnly = True : edParametri.ScrollBars = ScrollBars.Vertical
        edParametri.Text = "Ditta: " & strDitta & vbCrLf & "Report: " & oParam.strPar1 & vbCrLf & "Selezione: " & oParam.strPar2
        cmdOk.SetBounds(290, 168, 75, 24) : cmdOk.Text = "OK"
        cmdAnnulla.SetBounds(375, 168, 75, 24) : cmdAnnulla.Text = "Annulla" : cmdAnnulla.DialogResult = DialogResult.Cancel
        Me.Controls.AddRange(New Control() {edParametri, cmdOk, cmdAnnulla})
        Me.AcceptButton = cmdOk : Me.CancelButton = cmdAnnulla : Me.ActiveControl = cmdOk
        Return True
    End Function

    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOk.Click
        oCallParams.bPar4 = True
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
