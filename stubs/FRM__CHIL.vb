' Stand-in for the host's base child window (FRM__CHIL): a plain Form with the helpers the module calls; not the real product.
' F1 opens the window's help in its plainest form, a message naming it: no help file ships with the stand-in.
Public Class FRM__CHIL
    Inherits Form

    Public oApp As CLE__APP
    Public oMenu As CLE__MENU
    Public DittaCorrente As String = ""
    Public GctlTipoDoc As String = ""
    Public NTSScript As Object
    Public bRemoting As Boolean
    Public strRemoteServer As String = ""
    Public strRemotePort As String = ""
    Public frmPopup As New ChilLook
    Public frmAuto As New ChilLook
    Public dttSmartArt As New DataTable("SMARTART")
    Protected strFastZoom As String = ""
    Private ReadOnly lstBsLegati As New List(Of BindingSource)

    ' Look settings of the popup/auto windows, set by the designer only.
    Public Class ChilLook
        Public Property Appearance As New ChilAppearance
    End Class
    Public Class ChilAppearance
        Public Property BackColor As Color
        Public Property GradientMode As System.Drawing.Drawing2D.LinearGradientMode
        Public Property Options As New ChilAppearanceOptions
    End Class
    Public Class ChilAppearanceOptions
        Public Property UseBackColor As Boolean
        Public Property UseImage As Boolean
    End Class

    Public Sub InitControlsBeginEndInit(ByVal ctl As Control, ByVal bEnd As Boolean)
        If bEnd Then ctl.ResumeLayout(True) Else ctl.SuspendLayout()
    End Sub

    Public Sub NTSScriptExec(ByVal strNome As String, ByVal oForm As Object, ByVal oPar As Object)
    End Sub

    Public Sub GctlSetRoules()
    End Sub

    ' No rules here: the item (toolbar item, column, control) is put back to enabled.
    Public Sub GctlSetVisEnab(ByVal oItem As Object, ByVal bFlag As Boolean)
        If oItem IsNot Nothing Then oItem.Enabled = True
    End Sub

    Public Sub GctlApplicaDefaultValue(ByVal bFlag As Boolean)
    End Sub

    Public Function GctlControllaOutNotEqual() As Boolean
        Return True
    End Function

    ' Every control of type T under ctl (ctl included), depth first.
    Private Shared Function TrovaControlli(Of T As Control)(ByVal ctl As Control) As List(Of T)
        Dim lst As New List(Of T)
        If TypeOf ctl Is T Then lst.Add(CType(ctl, T))
        For Each c As Control In ctl.Controls
            lst.AddRange(TrovaControlli(Of T)(c))
        Next
        Return lst
    End Function

    ' The innermost control with the focus (walks into nested containers).
    Protected Function ControlloAttivo() As Control
        Dim ctl As Control = Me.ActiveControl
        While TypeOf ctl Is ContainerControl AndAlso CType(ctl, ContainerControl).ActiveControl IsNot Nothing
            ctl = CType(ctl, ContainerControl).ActiveControl
        End While
        Return ctl
    End Function

    ' Commits the edit in progress: the focused control, the grids' cell/row and the bound rows. False: a part refused it.
    Public Function ValidaLastControl() As Boolean
        Dim ctl As Control = ControlloAttivo(), bOk As Boolean = True
        If Type.GetType("Mono.Runtime") Is Nothing Then
            bOk = Me.Validate()
        ElseIf ctl IsNot Nothing Then
            ' Mono's ContainerControl.Validate does nothing: the focused control gets its Validating/Validated here
            Dim eArgs As New System.ComponentModel.CancelEventArgs
            Dim fl As System.Reflection.BindingFlags = System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic
            GetType(Control).GetMethod("OnValidating", fl).Invoke(ctl, New Object() {eArgs})
            bOk = Not eArgs.Cancel
            If bOk Then GetType(Control).GetMethod("OnValidated", fl).Invoke(ctl, New Object() {EventArgs.Empty})
        End If
        For Each grd As NTSGrid In TrovaControlli(Of NTSGrid)(Me)
            If grd.MainView IsNot Nothing AndAlso Not grd.MainView.UpdateCurrentRow() Then bOk = False
            Dim bs As BindingSource = TryCast(grd.DataSource, BindingSource)
            If bs IsNot Nothing Then bs.EndEdit()
        Next
        For Each bs As BindingSource In lstBsLegati
            bs.EndEdit()
        Next
        Return bOk
    End Function

    Public Function NTSNewFormModal(ByVal strNome As String) As Form
        Return CType(Activator.CreateInstance(GetType(FRM__CHIL).Assembly.GetType("SytaVan." & strNome, True, True)), Form)
    End Function

    Public Sub NTSFormClearDataBinding(ByVal ctl As Control)
        For Each ed As NTSTextBox In TrovaControlli(Of NTSTextBox)(ctl)
            ed.NTSUnbind()
        Next
        lstBsLegati.Clear()
    End Sub

    ' Binds every NTSTextBox under ctl whose NTSDbField is "table.column" of the table behind bs.
    Public Sub NTSFormAddDataBinding(ByVal bs As BindingSource, ByVal ctl As Control)
        Dim strTab As String = ""
        If TypeOf bs.DataSource Is DataTable Then
            strTab = CType(bs.DataSource, DataTable).TableName
        ElseIf TypeOf bs.DataSource Is DataSet Then
            strTab = bs.DataMember
        End If
        If strTab = "" Then Return
        If Not lstBsLegati.Contains(bs) Then lstBsLegati.Add(bs)
        For Each ed As NTSTextBox In TrovaControlli(Of NTSTextBox)(ctl)
            Dim aField() As String = If(ed.NTSDbField, "").Split("."c)
            If aField.Length = 2 AndAlso String.Equals(aField(0), strTab, StringComparison.OrdinalIgnoreCase) Then ed.NTSBind(bs, aField(1))
        Next
    End Sub

    Public Sub SetFastZoom(ByVal strText As String, ByVal oPar As CLE__PATB)
        strFastZoom = strText
    End Sub

    ' Zoom of the focused field or grid column by its zoom table number (1 articles, 4 accounts, 8 destinations, 304 carriers).
    Public Sub NTSCallStandardZoom()
        Dim ctl As Control = ControlloAttivo()
        If ctl Is Nothing Then Return
        Dim oPar As New CLE__PATB
        If TypeOf ctl Is NTSTextBox Then
            Dim ed As NTSTextBox = CType(ctl, NTSTextBox)
            If ed.NTSZoomTable = 0 Then Return
            If ed.CliePerDestdiv IsNot Nothing Then oPar.lContoCF = CLN__STD.NTSCInt(ed.CliePerDestdiv.Text)
            NTSZOOM.strIn = ed.Text
            NTSZOOM.ZoomStrIn(NTSZOOM.NomeZoom(ed.NTSZoomTable), DittaCorrente, oPar)
            If NTSZOOM.strIn <> ed.Text Then ed.NTSTextDB = NTSZOOM.strIn
            Return
        End If
        Dim c As Control = ctl
        While c IsNot Nothing AndAlso Not TypeOf c Is NTSGrid
            c = c.Parent
        End While
        If c Is Nothing Then Return
        Dim grv As NTSGridView = CType(c, NTSGrid).MainView
        If grv Is Nothing OrElse grv.FocusedColumn Is Nothing OrElse grv.FocusedColumn.NTSZoomTable = 0 Then Return
        Dim strVal As String = CLN__STD.NTSCStr(grv.EditingValue)
        NTSZOOM.strIn = strVal
        NTSZOOM.ZoomStrIn(NTSZOOM.NomeZoom(grv.FocusedColumn.NTSZoomTable), DittaCorrente, oPar)
        If NTSZOOM.strIn <> strVal Then grv.SetFocusedValue(NTSZOOM.strIn)
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        If keyData <> Keys.F1 Then Return MyBase.ProcessCmdKey(msg, keyData)
        oApp.MsgBoxInfo("Guida della finestra '" & Text & "' (" & Name & "): nessun file di guida installato.")
        Return True
    End Function

    Public Overridable Function ResolveField(ByVal strIn As String) As String
        Return strIn
    End Function

    ' Shows the entity's messages ("ERR", "INFO") and answers its questions ("YESNO": RetValue "S"/"N").
    Public Overridable Sub GestisciEventiEntity(ByVal sender As Object, ByRef e As NTSEventArgs)
        Select Case UCase(e.TipoEvento)
            Case "YESNO"
                e.RetValue = If(oApp.MsgBoxInfoYesNo_DefYes(e.Message) = DialogResult.Yes, "S", "N")
            Case "INFO"
                oApp.MsgBoxInfo(e.Message)
            Case Else
                oApp.MsgBoxErr(e.Message)
        End Select
    End Sub
End Class
