' Stand-in for the host framework's plain controls (NTSLabel, NTSPanel, NTSGroupBox, NTSTabControl, NTSTextBox*, NTSCheckBox): Windows Forms controls, not the real product.
Public Class NTSLabel
    Inherits Label
    ''' <summary>
    ''' NTSDbField and Tooltip are only stored on the label; nothing here reads them or shows the
    ''' tooltip.
    ''' </summary>
    Public Property NTSDbField As String = ""
    Public Property Tooltip As String = ""
End Class

Public Class NTSPanel
    Inherits Panel
    Implements System.ComponentModel.ISupportInitialize
    ''' <summary>
    ''' Appearance and LookAndFeel are kept but never applied, so colours and fonts set on them do
    ''' not show, unlike a DevExpress panel, which paints itself with them.
    ''' </summary>
    Public ReadOnly Property Appearance As New DevExpress.Utils.AppearanceObject
    Public ReadOnly Property LookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel
    Public Property NTSActiveTrasparency As Boolean
    ''' <summary>
    ''' The border style is only stored: the panel keeps its Windows Forms border, unlike a
    ''' DevExpress PanelControl, where BorderStyle chooses the border that is drawn.
    ''' </summary>
    Public Shadows Property BorderStyle As DevExpress.XtraEditors.Controls.BorderStyles

    Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub
    Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    End Sub
End Class

Public Class NTSGroupBox
    Inherits GroupBox
    Implements System.ComponentModel.ISupportInitialize
    Public ReadOnly Property Appearance As New DevExpress.Utils.AppearanceObject

    Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub
    Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    End Sub
End Class

Public Class NTSTabPage
    Inherits DevExpress.XtraTab.XtraTabPage
    Public Property Enable As Boolean = True
End Class

Public Class NTSTabControl
    Inherits TabControl
    Implements System.ComponentModel.ISupportInitialize
    Public Event SelectedPageChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTab.TabPageChangedEventArgs)
    Private oPrev As DevExpress.XtraTab.XtraTabPage, bInit As Boolean

    Public Property SelectedTabPage As DevExpress.XtraTab.XtraTabPage
        Get
            Return TryCast(SelectedTab, DevExpress.XtraTab.XtraTabPage)
        End Get
        Set(ByVal value As DevExpress.XtraTab.XtraTabPage)
            If value IsNot Nothing AndAlso TabPages.Contains(value) Then SelectedTab = value
        End Set
    End Property

    Public Property SelectedTabPageIndex As Integer
        Get
            Return SelectedIndex
        End Get
        Set(ByVal value As Integer)
            SelectedIndex = value
        End Set
    End Property

    Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
        MyBase.OnSelectedIndexChanged(e)
        Dim oPage As DevExpress.XtraTab.XtraTabPage = SelectedTabPage
        If bInit OrElse oPage Is Nothing OrElse oPage Is oPrev Then Return
        Dim oOld As DevExpress.XtraTab.XtraTabPage = oPrev
        oPrev = oPage
        RaiseEvent SelectedPageChanged(Me, New DevExpress.XtraTab.TabPageChangedEventArgs(oOld, oPage))
    End Sub

    Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        bInit = True
    End Sub
    Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        bInit = False
        oPrev = SelectedTabPage
    End Sub
End Class

' Text box bound by itself (NTSBind) to one column of the current row of a BindingSource.
Public Class NTSTextBox
    Inherits TextBox
    Public Property NTSDbField As String = ""
    Public Property NTSFormat As String = ""
    Public Property NTSOldValue As String = ""
    Public Property NTSForzaVisZoom As Boolean
    Public Property NTSZoomTable As Integer
    Public Property CliePerDestdiv As NTSTextBox
    Public Property OldEditValue As Object = ""
    Public ReadOnly Property Properties As DevExpress.XtraEditors.EditProperties
    Private bsBind As BindingSource, strColumn As String = ""
    Private bPull, bPush, bNumero As Boolean, dMinimo, dMassimo As Decimal

    Public Sub New()
        Properties = New DevExpress.XtraEditors.EditProperties()
    End Sub

    ''' <summary>
    ''' EditValue is always the text here, so a number or date set into it is read back as a string,
    ''' unlike a DevExpress TextEdit, whose EditValue keeps the object it was given.
    ''' </summary>
    Public Property EditValue As Object
        Get
            Return Text
        End Get
        Set(ByVal value As Object)
            Text = Convert.ToString(value)
        End Set
    End Property

    ' Num: caption, format, length, min, max.
    Public Sub NTSSetParam(ByVal oMenu As CLE__MENU, ByVal strCaption As String, ByVal strFormat As String, ByVal nLen As Integer, ByVal dMin As Decimal, ByVal dMax As Decimal)
        NTSFormat = strFormat
        bNumero = True
        dMinimo = dMin
        dMassimo = dMax
        Pull(False)
    End Sub

    ' Str / memo: caption, length (0 = free) and a flag.
    Public Sub NTSSetParam(ByVal oMenu As CLE__MENU, ByVal strCaption As String, ByVal nLen As Integer, Optional ByVal bFlag As Boolean = False)
        If nLen > 0 Then MaxLength = nLen
    End Sub

    ' Data: caption and a flag.
    Public Sub NTSSetParam(ByVal oMenu As CLE__MENU, ByVal strCaption As String, ByVal bFlag As Boolean)
    End Sub

    Public Sub NTSSetParamTabe(ByVal oMenu As CLE__MENU, ByVal strCaption As String, ByVal nZoomTable As Integer)
        NTSZoomTable = nZoomTable
    End Sub

    ' Set from code: the value goes into the bound row at once.
    Public Property NTSTextDB As String
        Get
            Return Text
        End Get
        Set(ByVal value As String)
            bPull = True
            Try
                Text = value
            Finally
                bPull = False
            End Try
            Push()
            Pull(False)
        End Set
    End Property

    Public Sub NTSBind(ByVal bs As BindingSource, ByVal strCol As String)
        NTSUnbind()
        If bs Is Nothing Then Return
        bsBind = bs
        strColumn = strCol.Substring(strCol.LastIndexOf("."c) + 1)
        AddHandler bs.CurrentChanged, AddressOf Bs_CurrentChanged
        AddHandler bs.ListChanged, AddressOf Bs_ListChanged
        Pull(True)
    End Sub

    Public Sub NTSUnbind()
        If bsBind Is Nothing Then Return
        RemoveHandler bsBind.CurrentChanged, AddressOf Bs_CurrentChanged
        RemoveHandler bsBind.ListChanged, AddressOf Bs_ListChanged
        bsBind = Nothing
    End Sub

    Private Sub Bs_CurrentChanged(ByVal sender As Object, ByVal e As EventArgs)
        Pull(True)
    End Sub

    Private Sub Bs_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs)
        If Not bPush Then Pull(True)
    End Sub

    Private Function BoundRow() As DataRow
        If bsBind Is Nothing OrElse bsBind.Count = 0 OrElse bsBind.Position < 0 Then Return Nothing
        Dim drv As DataRowView = TryCast(bsBind.Current, DataRowView)
        If drv Is Nothing OrElse Not drv.Row.Table.Columns.Contains(strColumn) OrElse drv.Row.RowState = DataRowState.Deleted Then Return Nothing
        Return drv.Row
    End Function

    ' Row -> control; bOld: a new value from the data, so it becomes OldEditValue too.
    Private Sub Pull(ByVal bOld As Boolean)
        Dim dr As DataRow = BoundRow()
        If dr Is Nothing Then Return
        bPull = True
        Try
            Text = FormatValue(dr(strColumn))
        Finally
            bPull = False
        End Try
        If bOld Then OldEditValue = Text
    End Sub

    ' Control -> row (only when the value differs, so unchanged rows stay unchanged).
    Private Sub Push()
        Dim dr As DataRow = BoundRow()
        If dr Is Nothing Then Return
        Dim v As Object = ParseValue(Text, dr.Table.Columns(strColumn), dr(strColumn))
        If Object.Equals(v, dr(strColumn)) Then Return
        bPush = True
        Try
            dr(strColumn) = v
        Finally
            bPush = False
        End Try
    End Sub

    Protected Overridable Function FormatValue(ByVal v As Object) As String
        If v Is Nothing OrElse IsDBNull(v) Then Return ""
        If TypeOf v Is Date Then Return CDate(v).ToShortDateString
        If NTSFormat <> "" AndAlso (TypeOf v Is Decimal OrElse TypeOf v Is Double OrElse TypeOf v Is Integer OrElse TypeOf v Is Long OrElse TypeOf v Is Short OrElse TypeOf v Is Single) Then
            Return CDec(v).ToString(NTSFormat)
        End If
        Return v.ToString
    End Function

    ' Text -> value of the column's type: blank or bad numbers give 0, a bad date keeps the old value (or DBNull).
    Private Shared Function ParseValue(ByVal s As String, ByVal dc As DataColumn, ByVal vOld As Object) As Object
        Dim t As Type = dc.DataType
        If t Is GetType(String) Then Return s
        If t Is GetType(Date) Then
            Dim d As Date
            If Date.TryParse(s, d) Then Return d
            Return If(s.Trim = "" AndAlso dc.AllowDBNull, DBNull.Value, vOld)
        End If
        If t Is GetType(Boolean) Then Return s = "S" OrElse s = "1" OrElse s.ToLower = "true"
        Dim n As Decimal
        Decimal.TryParse(s, Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, n)
        Try
            Return Convert.ChangeType(n, t)
        Catch
            Return Convert.ChangeType(0, t)
        End Try
    End Function

    Protected Overrides Sub OnEnter(ByVal e As EventArgs)
        OldEditValue = Text
        MyBase.OnEnter(e)
    End Sub

    ' Every change (typed or set by code) reaches the row at once; leaving the box formats it again.
    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        If Not bPull Then Push()
        MyBase.OnTextChanged(e)
    End Sub

    ' A numeric box refuses text that is not a number or is out of its range: a message, the value it had back, and the focus stays.
    Protected Overrides Sub OnValidating(ByVal e As System.ComponentModel.CancelEventArgs)
        MyBase.OnValidating(e)
        If e.Cancel Then Return
        Dim n As Decimal
        If bNumero AndAlso Not ((Text.Trim = "" OrElse Decimal.TryParse(Text, Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, n)) AndAlso n >= dMinimo AndAlso n <= dMassimo) Then
            CType(FindForm(), FRM__CHIL).oApp.MsgBoxErr("Valore non valido: inserire un numero compreso tra " & dMinimo & " e " & dMassimo & ".")
            Text = CStr(OldEditValue)
            e.Cancel = True
        End If
        Push()
        Pull(False)
    End Sub
End Class

Public Class NTSTextBoxNum
    Inherits NTSTextBox
    Public Sub New()
        TextAlign = HorizontalAlignment.Right
    End Sub
End Class

Public Class NTSTextBoxStr
    Inherits NTSTextBox
End Class

Public Class NTSTextBoxData
    Inherits NTSTextBox
End Class

Public Class NTSMemoBox
    Inherits NTSTextBox
    Public Sub New()
        Multiline = True
        AcceptsReturn = True
        ScrollBars = ScrollBars.Vertical
    End Sub
End Class

' Check box whose value lives in NTSText ("S"/"N"), a hidden child that the binding walk finds.
Public Class NTSCheckBox
    Inherits CheckBox
    Public Property NTSCheckValue As String = "S"
    Public Property NTSUnCheckValue As String = "N"
    Public ReadOnly Property NTSText As New NTSTextBox With {.Visible = False}
    Public ReadOnly Property Properties As DevExpress.XtraEditors.EditProperties
    Private bSync As Boolean

    Public Sub New()
        Properties = New DevExpress.XtraEditors.EditProperties(Me)
        NTSText.Text = NTSUnCheckValue
        Controls.Add(NTSText)
        AddHandler NTSText.TextChanged, AddressOf NTSText_TextChanged
    End Sub

    Public Sub NTSSetParam(ByVal oMenu As CLE__MENU, ByVal strCaption As String, ByVal strCheck As String, ByVal strUnCheck As String)
        NTSCheckValue = strCheck
        NTSUnCheckValue = strUnCheck
        NTSText_TextChanged(Nothing, Nothing)
    End Sub

    Private Sub NTSText_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        If bSync Then Return
        bSync = True
        Try
            Checked = (NTSText.Text = NTSCheckValue)
        Finally
            bSync = False
        End Try
    End Sub

    Protected Overrides Sub OnCheckedChanged(ByVal e As EventArgs)
        If Not bSync Then
            bSync = True
            Try
                NTSText.NTSTextDB = If(Checked, NTSCheckValue, NTSUnCheckValue)
            Finally
                bSync = False
            End Try
        End If
        MyBase.OnCheckedChanged(e)
    End Sub
End Class
