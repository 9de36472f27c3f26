' Stand-in for the host's zoom (lookup) window: a plain list of codes and descriptions of one table; not the real product.
Public Class NTSZOOM
    Public Shared strIn As String = ""
    Public Shared oApp As CLE__APP

    ' Zoom name of a standard zoom table number (as set by NTSSetParamTabe).
    Public Shared Function NomeZoom(ByVal nTabella As Integer) As String
        Select Case nTabella
            Case 1 : Return "ZOOMARTICO"
            Case 4 : Return "ZOOMANAGRA"
            Case 8 : Return "ZOOMDESTDIV"
            Case 304 : Return "ZOOMTABVETT"
            Case Else : Return "ZOOM" & nTabella
        End Select
    End Function

    ' Rows (codice, descrizione) of the zoom for the company, at most 200; Nothing for an unknown zoom.
    Public Shared Function LeggiRighe(ByVal strZoom As String, ByVal strDitta As String, ByVal oPar As CLE__PATB) As DataTable
        Dim strSql As String
        Select Case UCase(strZoom)
            Case "ZOOMARTICO" : strSql = "SELECT ar_codart AS codice, ar_descr AS descrizione FROM artico WHERE codditt = @ditta ORDER BY ar_codart"
            Case "ZOOMANAGRA" : strSql = "SELECT an_conto AS codice, an_descr1 AS descrizione FROM anagra WHERE codditt = @ditta ORDER BY an_conto"
            Case "ZOOMDESTDIV" : strSql = "SELECT dd_coddest AS codice, dd_nomdest AS descrizione FROM destdiv WHERE codditt = @ditta AND dd_conto = @conto ORDER BY dd_coddest"
            Case "ZOOMTABVETT" : strSql = "SELECT tb_codvett AS codice, tb_desvett AS descrizione FROM tabvett WHERE codditt = @ditta ORDER BY tb_codvett"
            Case "ZOOMANALOTTI", "ZOOMLOTTI"
                ' text lot when the company has ac_lotti2 = 'S', else the numeric lot
                strSql = "SELECT CASE WHEN a.ac_lotti2 = 'S' THEN l.alo_lottox ELSE CAST(l.alo_lotto AS varchar) END AS codice, l.alo_descr AS descrizione " &
                         "FROM analotti l LEFT JOIN anaditac a ON a.codditt = l.codditt WHERE l.codditt = @ditta AND l.alo_codart = @codart ORDER BY 1"
            Case Else : Return Nothing
        End Select
        If oPar Is Nothing Then oPar = New CLE__PATB
        Dim dtt As New DataTable("ZOOM")
        If oApp Is Nothing Then oApp = New CLE__APP
        Using dbConn As Npgsql.NpgsqlConnection = oApp.NTSDbConnection(), da As New Npgsql.NpgsqlDataAdapter(strSql & " LIMIT 200", dbConn)
            da.SelectCommand.Parameters.AddWithValue("ditta", If(strDitta, ""))
            da.SelectCommand.Parameters.AddWithValue("conto", oPar.lContoCF)
            da.SelectCommand.Parameters.AddWithValue("codart", If(oPar.strTipo, ""))
            da.Fill(dtt)
        End Using
        Return dtt
    End Function

    ' The innermost control holding the keyboard focus in the open windows (Form.ActiveForm is not reliable without a window manager).
    Private Shared Function ControlloConFocus() As Control
        For Each frm As Form In Application.OpenForms
            Dim ctl As Control = frm
            Do While ctl.ContainsFocus
                Dim ctlFiglio As Control = Nothing
                For Each c As Control In ctl.Controls
                    If c.ContainsFocus Then ctlFiglio = c : Exit For
                Next
                If ctlFiglio Is Nothing Then Exit Do
                ctl = ctlFiglio
            Loop
            If ctl IsNot frm Then Return ctl
        Next
        Return Nothing
    End Function

    ' Modal list of the zoom's rows; the picked code goes into strIn (unchanged on cancel).
    Public Shared Sub ZoomStrIn(ByVal strZoom As String, ByVal strDitta As String, ByVal oPar As CLE__PATB)
        Dim dtt As DataTable = LeggiRighe(strZoom, strDitta, oPar)
        If dtt Is Nothing Then Return
        Using frm As New Form, lv As New ListView, cmdOk As New Button, cmdAnnulla As New Button
            frm.Text = strZoom : frm.StartPosition = FormStartPosition.CenterParent : frm.ShowInTaskbar = False
            frm.MinimizeBox = False : frm.ClientSize = New Size(420, 320)
            lv.SetBounds(8, 8, 404, 270) : lv.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            lv.View = View.Details : lv.FullRowSelect = True : lv.MultiSelect = False : lv.HideSelection = False
            lv.Columns.Add("Codice", 120) : lv.Columns.Add("Descrizione", 260)
            Dim itSel As ListViewItem = Nothing
            For Each dr As DataRow In dtt.Rows
                Dim it As ListViewItem = lv.Items.Add(CLN__STD.NTSCStr(dr("codice")))
                it.SubItems.Add(CLN__STD.NTSCStr(dr("descrizione")))
                If itSel Is Nothing AndAlso it.Text = strIn Then itSel = it
            Next
            If itSel Is Nothing AndAlso lv.Items.Count > 0 Then itSel = lv.Items(0)
            If itSel IsNot Nothing Then itSel.Selected = True : itSel.Focused = True
            cmdOk.SetBounds(256, 288, 75, 24) : cmdOk.Text = "OK" : cmdOk.DialogResult = DialogResult.OK
            cmdAnnulla.SetBounds(337, 288, 75, 24) : cmdAnnulla.Text = "Annulla" : cmdAnnulla.DialogResult = DialogResult.Cancel
            cmdOk.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right : cmdAnnulla.Anchor = cmdOk.Anchor
            AddHandler lv.DoubleClick, Sub() If lv.SelectedItems.Count > 0 Then frm.DialogResult = DialogResult.OK
            frm.Controls.AddRange(New Control() {lv, cmdOk, cmdAnnulla})
            frm.AcceptButton = cmdOk : frm.CancelButton = cmdAnnulla
            ' the field that had the focus gets it back at once, as callers test .Focused right after the zoom
            Dim ctlFocus As Control = ControlloConFocus()
            Dim frmOwner As Form = If(ctlFocus Is Nothing, Nothing, ctlFocus.FindForm())
            If frm.ShowDialog(frmOwner) = DialogResult.OK AndAlso lv.SelectedItems.Count > 0 Then strIn = lv.SelectedItems(0).Text
            If ctlFocus IsNot Nothing AndAlso ctlFocus.CanFocus Then ctlFocus.Focus()
        End Using
    End Sub
End Class
