' Stand-in for the host framework's toolbar (NTSBar*, on DevExpress-named bar types): a plain ToolStrip, not the real product.
Namespace Global.DevExpress.XtraBars
    Public Enum BarButtonStyle
        [Default]
        Check
        DropDown
    End Enum
    Public Enum BarItemPaintStyle
        Standard
        Caption
        CaptionInMenu
        CaptionGlyph
    End Enum
    Public Enum BarDockStyle
        None
        Left
        Top
        Right
        Bottom
        Standalone
    End Enum

    Public Class BarShortcut
        Public ReadOnly Key As Keys
        Public Sub New(ByVal k As Keys)
            Key = k
        End Sub
    End Class

    Public Class LinkPersistInfo
        Public ReadOnly Item As BarItem
        Public ReadOnly BeginGroup As Boolean
        Public Sub New(ByVal oItem As BarItem, Optional ByVal bBeginGroup As Boolean = False)
            Item = oItem
            BeginGroup = bBeginGroup
        End Sub
    End Class

    Public Class ItemClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Item As BarItem
        Public Sub New(ByVal oItem As BarItem)
            Item = oItem
        End Sub
    End Class

    Public Class BarDockControl
        Inherits Control
    End Class

    Public Class OptionsBar
        Public Property AllowQuickCustomization As Boolean
        Public Property DisableClose As Boolean
        Public Property DrawDragBorder As Boolean
        Public Property UseWholeRow As Boolean
    End Class

    ' One command: its state lives here and is copied to its ToolStrip item (tsi) once the bar is built.
    Public Class BarItem
        Inherits System.ComponentModel.Component
        Public Event ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
        Public Property Name As String = ""
        Public Property Id As Integer
        Public Property ItemShortcut As BarShortcut
        Friend tsi As ToolStripItem
        Friend oParent As BarSubItem
        Private strCaption As String = "", strToolTip As String = "", strGlyphPath As String = ""
        Private bEnabled As Boolean = True, bVisible As Boolean = True, imgGlyph As Image

        Public Property Caption As String
            Get
                Return strCaption
            End Get
            Set(ByVal value As String)
                strCaption = value
                Sync()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return bEnabled
            End Get
            Set(ByVal value As Boolean)
                bEnabled = value
                Sync()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return bVisible
            End Get
            Set(ByVal value As Boolean)
                bVisible = value
                Sync()
            End Set
        End Property

        Public Property Hint As String
            Get
                Return strToolTip
            End Get
            Set(ByVal value As String)
                strToolTip = value
                Sync()
            End Set
        End Property

        Public Property Glyph As Image
            Get
                Return imgGlyph
            End Get
            Set(ByVal value As Image)
                imgGlyph = value
                Sync()
            End Set
        End Property

        ' Loads the image only when the file is there (path as given, or with "/" for "\").
        Public Property GlyphPath As String
            Get
                Return strGlyphPath
            End Get
            Set(ByVal value As String)
                strGlyphPath = If(value, "")
                For Each strPath As String In New String() {strGlyphPath, strGlyphPath.Replace("\"c, "/"c)}
                    If strPath <> "" AndAlso IO.File.Exists(strPath) Then
                        Try
                            Glyph = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(strPath)))
                            Exit For
                        Catch
                        End Try
                    End If
                Next
            End Set
        End Property

        Friend Overridable Sub Sync()
            If tsi Is Nothing Then Return
            tsi.Text = strCaption
            tsi.Enabled = bEnabled
            tsi.Visible = bVisible
            tsi.Image = imgGlyph
            ' An item with a glyph shows both image and caption wherever it sits, and
            ' BarSubItem.PaintStyle is never read. In DevExpress the default Standard paint style
            ' shows only the glyph on a toolbar and both glyph and caption in a menu.
            tsi.DisplayStyle = If(imgGlyph Is Nothing, ToolStripItemDisplayStyle.Text, ToolStripItemDisplayStyle.ImageAndText)
            tsi.ToolTipText = strToolTip
        End Sub

        ' A click (also from code): nothing on a disabled item, else ItemClick.
        Public Sub PerformClick()
            If Not bEnabled Then Return
            BeforeClick()
            RaiseEvent ItemClick(Me, New ItemClickEventArgs(Me))
        End Sub

        Protected Overridable Sub BeforeClick()
        End Sub

        ' Enabled and visible, and so are the sub items it hangs from.
        Friend Function Reachable() As Boolean
            Return bEnabled AndAlso bVisible AndAlso (oParent Is Nothing OrElse oParent.Reachable())
        End Function
    End Class

    Public Class BarButtonItem
        Inherits BarItem
        Public Property ButtonStyle As BarButtonStyle
        Private bDown As Boolean

        Public Property Down As Boolean
            Get
                Return bDown
            End Get
            Set(ByVal value As Boolean)
                bDown = value
                Sync()
            End Set
        End Property

        Friend Overridable ReadOnly Property IsCheck As Boolean
            Get
                Return ButtonStyle = BarButtonStyle.Check
            End Get
        End Property

        Friend Overrides Sub Sync()
            MyBase.Sync()
            If TypeOf tsi Is ToolStripButton Then CType(tsi, ToolStripButton).Checked = bDown
            If TypeOf tsi Is ToolStripMenuItem Then CType(tsi, ToolStripMenuItem).Checked = bDown
        End Sub

        ' A check item flips Down before ItemClick (the handlers read the new state).
        Protected Overrides Sub BeforeClick()
            If IsCheck Then Down = Not Down
        End Sub
    End Class

    Public Class BarSubItem
        Inherits BarItem
        Public Property PaintStyle As BarItemPaintStyle
        Public ReadOnly Property LinksPersistInfo As New List(Of LinkPersistInfo)
    End Class

    Public Class Bar
        Inherits System.ComponentModel.Component
        Public Property BarName As String = ""
        Public Property Text As String = ""
        Public Property DockCol As Integer
        Public Property DockRow As Integer
        Public Property DockStyle As BarDockStyle
        Public ReadOnly Property OptionsBar As New OptionsBar
        Public ReadOnly Property LinksPersistInfo As New List(Of LinkPersistInfo)
        Friend tsBar As ToolStrip
    End Class

    ' Builds one ToolStrip per bar on the Form (at EndInit, or when the form gets its handle) and runs the shortcuts.
    Public Class BarManager
        Inherits System.ComponentModel.Component
        Implements System.ComponentModel.ISupportInitialize, IMessageFilter
        ''' <summary>
        ''' AllowCustomization is only stored and no customization menu is offered. In DevExpress,
        ''' true lets the user rearrange bars and items at run time.
        ''' </summary>
        Public Property AllowCustomization As Boolean
        Public Property MaxItemId As Integer
        Public ReadOnly Property Bars As New List(Of Bar)
        Public ReadOnly Property Items As New List(Of BarItem)
        Public ReadOnly Property DockControls As New List(Of BarDockControl)
        Private oForm As Control, bInit As Boolean

        Public Property Form As Control
            Get
                Return oForm
            End Get
            Set(ByVal value As Control)
                oForm = value
                If value Is Nothing Then Return
                AddHandler value.HandleCreated, Sub() Build()
                If TypeOf value Is Form Then
                    CType(value, Form).KeyPreview = True
                    AddHandler CType(value, Form).KeyDown, AddressOf Form_KeyDown
                End If
                ' Keys typed in any control of the form (a grid's cell editor too) go through the shortcuts first.
                Application.AddMessageFilter(Me)
                AddHandler value.Disposed, Sub() Application.RemoveMessageFilter(Me)
            End Set
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
            bInit = True
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            bInit = False
            Build()
        End Sub

        Public Sub Build()
            If oForm Is Nothing OrElse bInit Then Return
            For Each oBar As Bar In Bars
                If oBar.tsBar IsNot Nothing Then Continue For
                ' Every bar becomes a top-docked ToolStrip with wrapping Flow layout, whatever its
                ' DockStyle, DockRow and DockCol, which stay unread in Bar. In DevExpress those
                ' settings decide the edge and the position where the bar is docked.
                oBar.tsBar = New ToolStrip With {.Name = oBar.BarName, .Dock = System.Windows.Forms.DockStyle.Top, .GripStyle = ToolStripGripStyle.Hidden, .LayoutStyle = ToolStripLayoutStyle.Flow}
                oBar.tsBar.Font = oForm.Font
                AddLinks(oBar.tsBar.Items, oBar.LinksPersistInfo, True, Nothing)
                ' Last in Controls = docked first, so the bar stays above the Fill-docked panels.
                oForm.Controls.Add(oBar.tsBar)
                ' The designed layout leaves room for one bar row: the form grows by the rows the wrapped captions add.
                oForm.Height += Math.Max(0, oBar.tsBar.GetPreferredSize(New Size(oForm.ClientSize.Width, 0)).Height - 25)
            Next
        End Sub

        Private Sub AddLinks(ByVal items As ToolStripItemCollection, ByVal lst As List(Of LinkPersistInfo), ByVal bTop As Boolean, ByVal oParent As BarSubItem)
            For Each oLink As LinkPersistInfo In lst
                Dim oItem As BarItem = oLink.Item
                Dim t As ToolStripItem
                If oLink.BeginGroup AndAlso items.Count > 0 Then items.Add(New ToolStripSeparator)
                oItem.oParent = oParent
                If TypeOf oItem Is BarSubItem Then
                    Dim dd As ToolStripDropDownItem = If(bTop, CType(New ToolStripDropDownButton, ToolStripDropDownItem), New ToolStripMenuItem)
                    dd.DropDown.Font = oForm.Font
                    AddLinks(dd.DropDownItems, CType(oItem, BarSubItem).LinksPersistInfo, False, CType(oItem, BarSubItem))
                    t = dd
                ElseIf bTop Then
                    t = New ToolStripButton
                Else
                    t = New ToolStripMenuItem
                    If oItem.ItemShortcut IsNot Nothing Then CType(t, ToolStripMenuItem).ShortcutKeyDisplayString = New KeysConverter().ConvertToString(oItem.ItemShortcut.Key)
                End If
                If Not TypeOf oItem Is BarSubItem Then AddHandler t.Click, Sub() oItem.PerformClick()
                oItem.tsi = t
                oItem.Sync()
                items.Add(t)
            Next
        End Sub

        Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If RunShortcut(e.KeyData) Then
                e.Handled = True
                e.SuppressKeyPress = True
            End If
        End Sub

        Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            If m.Msg <> &H100 AndAlso m.Msg <> &H104 Then Return False
            Dim ctl As Control = Control.FromChildHandle(m.HWnd)
            ' With no focused window (a focused control hidden, a message box closed) the keys go to FormDeiTasti, which
            ' gets those its shortcuts leave.
            Dim bSenzaFinestra As Boolean = ctl Is Nothing AndAlso m.HWnd = IntPtr.Zero
            If bSenzaFinestra Then ctl = FormDeiTasti()
            If ctl Is Nothing OrElse oForm Is Nothing OrElse (ctl IsNot oForm AndAlso ctl.FindForm() IsNot oForm) Then Return False
            Return RunShortcut(CType(m.WParam.ToInt32() And &HFFFF, Keys) Or Control.ModifierKeys) OrElse (bSenzaFinestra AndAlso ctl.PreProcessMessage(m))
        End Function

        ' The form keys go to when no window has the focus: the active one or, without a window manager (that makes none
        ' active), the only form shown.
        Friend Shared Function FormDeiTasti() As System.Windows.Forms.Form
            Dim lstForm As List(Of System.Windows.Forms.Form) = Application.OpenForms.Cast(Of System.Windows.Forms.Form).Where(Function(f) f.Visible).ToList
            Return If(System.Windows.Forms.Form.ActiveForm, If(lstForm.Count = 1, lstForm(0), Nothing))
        End Function

        ' Shortcut of an enabled, visible item: as a click.
        Private Function RunShortcut(ByVal k As Keys) As Boolean
            For Each oItem As BarItem In Items
                If oItem.ItemShortcut Is Nothing OrElse oItem.ItemShortcut.Key <> k OrElse TypeOf oItem Is BarSubItem OrElse Not oItem.Reachable() Then Continue For
                oItem.PerformClick()
                Return True
            Next
            Return False
        End Function
    End Class
End Namespace

Public Class NTSBarManager
    Inherits DevExpress.XtraBars.BarManager
End Class

Public Class NTSBar
    Inherits DevExpress.XtraBars.Bar

    ' Each item's tooltip = its caption.
    Public Sub NTSSetToolTip()
        SetTips(LinksPersistInfo)
    End Sub

    Private Sub SetTips(ByVal lst As List(Of DevExpress.XtraBars.LinkPersistInfo))
        For Each oLink As DevExpress.XtraBars.LinkPersistInfo In lst
            oLink.Item.Hint = oLink.Item.Caption
            If TypeOf oLink.Item Is DevExpress.XtraBars.BarSubItem Then SetTips(CType(oLink.Item, DevExpress.XtraBars.BarSubItem).LinksPersistInfo)
        Next
    End Sub
End Class

Public Class NTSBarButtonItem
    Inherits DevExpress.XtraBars.BarButtonItem
End Class

Public Class NTSBarSubItem
    Inherits DevExpress.XtraBars.BarSubItem
End Class

Public Class NTSBarMenuItem
    Inherits DevExpress.XtraBars.BarButtonItem
    Public Property NTSIsCheckBox As Boolean

    Friend Overrides ReadOnly Property IsCheck As Boolean
        Get
            Return MyBase.IsCheck OrElse NTSIsCheckBox
        End Get
    End Property
End Class
