' Stand-in for the host framework's grid (NTSGrid, NTSGridView, NTSGridColumn): a plain DataGridView on a BindingSource, not the real product.
Public Class NTSRepositoryItemComboBox
    Public Property DataSource As Object
    Public Property ValueMember As String = ""
    Public Property DisplayMember As String = ""
End Class

Public Class NTSGridListCmb
    Public Property Visible As Boolean
    Public Property DataSource As Object
End Class

Public Class NTSGridNavigator
    Public Property Name As String = ""
End Class

Public Class NTSGridColumn
    Inherits DevExpress.XtraGrid.Columns.GridColumn
    Public Property ColumnEdit As Object
    Public Property NTSRepositoryComboBox As NTSRepositoryItemComboBox
    Public Property NTSRepositoryItemCheck As Object
    Public Property NTSRepositoryItemMemo As Object
    Public Property NTSRepositoryItemText As Object
    Public Property NTSZoomTable As Integer
    Public Property NTSZoomName As String = ""
    Friend strTipo As String = "", strFormat As String = "", nLen As Integer, strCheck As String = "S", strUnCheck As String = "N"
    Friend dgvCol As DataGridViewColumn
    Private bEnabled As Boolean = True

    ' False = read-only; acts at once on a bound grid.
    Public Property Enabled As Boolean
        Get
            Return bEnabled
        End Get
        Set(ByVal value As Boolean)
            bEnabled = value
            ApplyReadOnly()
        End Set
    End Property

    ' A check column is never typed into: a click toggles it.
    Friend Sub ApplyReadOnly()
        Dim bRO As Boolean = Not Editable OrElse strTipo = "CHK"
        If dgvCol IsNot Nothing AndAlso dgvCol.ReadOnly <> bRO Then dgvCol.ReadOnly = bRO
    End Sub

    Friend ReadOnly Property Editable As Boolean
        Get
            Return bEnabled AndAlso OptionsColumn.AllowEdit AndAlso Not OptionsColumn.ReadOnly
        End Get
    End Property

    Private Sub SetParam(ByVal strCaption As String, ByVal strT As String, ByVal strF As String, ByVal n As Integer)
        strTipo = strT
        strFormat = strF
        nLen = n
    End Sub

    Public Sub NTSSetParamCHK(ByVal oMenu As CLE__MENU, ByVal strCaption As String, ByVal strChk As String, ByVal strUnchk As String)
        SetParam(strCaption, "CHK", "", 0)
        strCheck = strChk
        strUnCheck = strUnchk
    End Sub

    Public Sub NTSSetParamNUM(ByVal oMenu As CLE__MENU, ByVal strCaption As String, ByVal strFmt As String, ByVal nLength As Integer, Optional ByVal dMin As Decimal = 0, Optional ByVal dMax As Decimal = 0)
        SetParam(strCaption, "NUM", strFmt, 0)
    End Sub

    Public Sub NTSSetParamSTR(ByVal oMenu As CLE__MENU, ByVal strCaption As String, ByVal nLength As Integer, Optional ByVal bFlag As Boolean = False)
        SetParam(strCaption, "STR", "", nLength)
    End Sub

    Public Sub NTSSetParamSTRTabe(ByVal oMenu As CLE__MENU, ByVal strCaption As String, ByVal nZoomTable As Integer, Optional ByVal bFlag As Boolean = False)
        SetParam(strCaption, "STR", "", 0)
        NTSZoomTable = nZoomTable
    End Sub

    Public Sub NTSSetParamDATA(ByVal oMenu As CLE__MENU, ByVal strCaption As String, ByVal bFlag As Boolean)
        SetParam(strCaption, "DATA", "d", 0)
    End Sub

    Public Sub NTSSetParamCMB(ByVal oMenu As CLE__MENU, ByVal strCaption As String, ByVal dtt As DataTable, ByVal strValueMember As String, ByVal strDisplayMember As String)
        SetParam(strCaption, "CMB", "", 0)
        ColumnEdit = New NTSRepositoryItemComboBox With {.DataSource = dtt, .ValueMember = strValueMember, .DisplayMember = strDisplayMember}
    End Sub

    Public Sub NTSSetParamZoom(ByVal strZoom As String)
        NTSZoomName = strZoom
    End Sub

    ' Values the combo offers now: ValueMember (or first column) of ColumnEdit.DataSource.
    Friend Function ComboValues() As List(Of String)
        Dim lst As New List(Of String)
        Dim oCmb As NTSRepositoryItemComboBox = TryCast(ColumnEdit, NTSRepositoryItemComboBox)
        Dim dtt As DataTable = If(oCmb Is Nothing, Nothing, TryCast(oCmb.DataSource, DataTable))
        If dtt Is Nothing OrElse dtt.Columns.Count = 0 Then Return lst
        ' DisplayMember is never used: the cell shows and takes the stored value itself, unlike a
        ' DevExpress lookup editor, which shows the display text and stores the value member.
        Dim strCol As String = If(dtt.Columns.Contains(oCmb.ValueMember), oCmb.ValueMember, dtt.Columns(0).ColumnName)
        For Each dr As DataRow In dtt.Rows
            If dr.RowState <> DataRowState.Deleted AndAlso Not lst.Contains(Convert.ToString(dr(strCol))) Then lst.Add(Convert.ToString(dr(strCol)))
        Next
        Return lst
    End Function
End Class

' The view: columns, focus, values and events. Rows are read from and written to the grid's BindingSource (or
' DataTable) at once. The new-item row is a blank row under the data rows: what is typed in it goes to a new
' DataRow kept out of the table, which joins the table only when NTSBeforeRowUpdate accepts it.
Public Class NTSGridView
    Inherits DevExpress.XtraGrid.Views.Base.BaseView
    Public Event NTSBeforeRowUpdate(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs)
    Public Event NTSFocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs)
    Public Event NTSFocusedColumnChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedColumnChangedEventArgs)
    ''' <summary>
    ''' Columns are read only when the grid's DataSource is set, so columns added, hidden, moved or
    ''' renamed later do not show until the next DataSource set (only Enabled acts at once), unlike
    ''' DevExpress, where changes to the view's columns appear at once.
    ''' </summary>
    Public ReadOnly Property Columns As New List(Of DevExpress.XtraGrid.Columns.GridColumn)
    Public Property NTSAllowDelete As Boolean = True
    Public Property NTSAllowInsert As Boolean = True
    Public Property NTSAllowUpdate As Boolean = True
    Public Property NTSMenuContext As Object
    Public Property Enabled As Boolean = True
    ''' <summary>
    ''' ActiveFilterEnabled, RowHeight and MinRowHeight are only stored: no filter exists here and
    ''' rows keep the DataGridView's height, unlike a DevExpress GridView, where these switch the
    ''' active filter and set the height of the data rows.
    ''' </summary>
    Public Property ActiveFilterEnabled As Boolean
    Public Property RowHeight As Integer
    Public Property MinRowHeight As Integer
    Public Property CustomizationFormBounds As Rectangle
    Public Property GroupFooterShowMode As DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode
    Public ReadOnly Property OptionsCustomization As New DevExpress.XtraGrid.Views.Base.ViewOptions
    Public ReadOnly Property OptionsFilter As New DevExpress.XtraGrid.Views.Base.ViewOptions
    Public ReadOnly Property OptionsNavigation As New DevExpress.XtraGrid.Views.Base.ViewOptions
    Public ReadOnly Property OptionsSelection As New DevExpress.XtraGrid.Views.Base.ViewOptions
    Public ReadOnly Property OptionsView As New DevExpress.XtraGrid.Views.Base.ViewOptions
    Public ReadOnly Property liListCmb As New NTSGridListCmb
    Friend drNew As DataRow
    Private oGrid As NTSGrid, oFocCol As NTSGridColumn, oPendCol As NTSGridColumn, drvTouched As DataRowView
    Private nLastRow As Integer = -1, oLastCol As NTSGridColumn, drvLast As DataRowView, bInCellChange As Boolean, bInRowUpdate As Boolean, bTornaIndietro As Boolean

    Public Property GridControl As NTSGrid
        Get
            Return oGrid
        End Get
        Set(ByVal value As NTSGrid)
            oGrid = value
            If value IsNot Nothing AndAlso value.MainView IsNot Me Then value.MainView = Me
        End Set
    End Property

    Public Sub NTSSetParam(ByVal oMenu As CLE__MENU, ByVal strCaption As String)
    End Sub

    Private ReadOnly Property Dgv As DataGridView
        Get
            Return If(oGrid Is Nothing, Nothing, oGrid.dgv)
        End Get
    End Property

    Private Function List() As IList
        Dim ds As Object = If(oGrid Is Nothing, Nothing, oGrid.DataSource)
        If TypeOf ds Is BindingSource Then Return CType(ds, BindingSource).List
        If TypeOf ds Is DataTable Then Return CType(ds, DataTable).DefaultView
        Return TryCast(ds, IList)
    End Function

    Private Function Table() As DataTable
        Dim dv As DataView = TryCast(List(), DataView)
        Return If(dv Is Nothing, Nothing, dv.Table)
    End Function

    Friend Function DataCount() As Integer
        Dim l As IList = List()
        Return If(l Is Nothing, 0, l.Count)
    End Function

    Friend ReadOnly Property HasNewItemRow As Boolean
        Get
            ' A new-item row exists here only when the rows come from a DataTable, through its
            ' DataView; DevExpress also offers one over other lists that allow adding items.
            Return NTSAllowInsert AndAlso NTSAllowUpdate AndAlso OptionsView.NewItemRowPosition <> DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.None AndAlso Table() IsNot Nothing
        End Get
    End Property

    Private Function RowView(ByVal nRow As Integer) As DataRowView
        Dim l As IList = List()
        If l Is Nothing OrElse nRow < 0 OrElse nRow >= l.Count Then Return Nothing
        ' An item that is not a DataRowView gives no row, so a list of plain objects shows empty
        ' cells and takes no edits, while DevExpress reads and writes their properties.
        Return TryCast(l(nRow), DataRowView)
    End Function

    ' Data rows only, not the new-item row.
    Public ReadOnly Property RowCount As Integer
        Get
            Return DataCount()
        End Get
    End Property

    ''' <summary>
    ''' Read-only here, unlike DevExpress, where setting FocusedRowHandle moves the focus. The
    ''' new-item row's handle is its index, DataCount(), where DevExpress uses
    ''' GridControl.NewItemRowHandle.
    ''' </summary>
    Public ReadOnly Property FocusedRowHandle As Integer
        Get
            Dim g As DataGridView = Dgv
            If g IsNot Nothing AndAlso g.CurrentCell IsNot Nothing Then Return g.CurrentCell.RowIndex
            Dim bs As BindingSource = If(oGrid Is Nothing, Nothing, TryCast(oGrid.DataSource, BindingSource))
            Return If(bs Is Nothing, -1, bs.Position)
        End Get
    End Property

    ' DBNull.Value when there is no such row or column (new-item row included).
    Public Function GetRowCellValue(ByVal nRow As Integer, ByVal oCol As DevExpress.XtraGrid.Columns.GridColumn) As Object
        Dim drv As DataRowView = RowView(nRow)
        Dim dr As DataRow = If(drv IsNot Nothing, drv.Row, If(nRow = DataCount(), drNew, Nothing))
        If dr Is Nothing OrElse oCol Is Nothing OrElse Not dr.Table.Columns.Contains(oCol.FieldName) Then Return DBNull.Value
        Return If(dr(oCol.FieldName), DBNull.Value)
    End Function

    Public Function GetFocusedRowCellValue(ByVal oCol As DevExpress.XtraGrid.Columns.GridColumn) As Object
        Return GetRowCellValue(FocusedRowHandle, oCol)
    End Function

    Public Sub SetFocusedRowCellValue(ByVal oCol As DevExpress.XtraGrid.Columns.GridColumn, ByVal v As Object)
        SetRowCellValue(FocusedRowHandle, oCol, v)
    End Sub

    ''' <summary>
    ''' No CellValueChanged event follows, unlike DevExpress, where SetRowCellValue raises it for
    ''' the changed cell.
    ''' </summary>
    Public Sub SetRowCellValue(ByVal nRow As Integer, ByVal oCol As DevExpress.XtraGrid.Columns.GridColumn, ByVal v As Object)
        CloseEditor()
        PushValue(nRow, oCol, v)
        If Dgv IsNot Nothing AndAlso nRow >= 0 AndAlso nRow < Dgv.Rows.Count Then Dgv.InvalidateRow(nRow)
    End Sub

    ' Writes a cell into its row; in the new-item row into the new row, out of the table.
    Friend Sub PushValue(ByVal nRow As Integer, ByVal oCol As DevExpress.XtraGrid.Columns.GridColumn, ByVal v As Object)
        Dim dtt As DataTable = Table()
        If dtt Is Nothing OrElse oCol Is Nothing OrElse Not dtt.Columns.Contains(oCol.FieldName) Then Return
        Dim dc As DataColumn = dtt.Columns(oCol.FieldName)
        If v Is Nothing OrElse (dc.DataType IsNot GetType(String) AndAlso Convert.ToString(v).Trim = "") Then v = If(dc.AllowDBNull, DBNull.Value, Convert.ChangeType(0, dc.DataType))
        Dim drv As DataRowView = RowView(nRow)
        Try
            If drv IsNot Nothing Then
                If Object.Equals(drv.Row(dc), v) Then Return
                drv.Row(dc) = v
                drvTouched = drv
            ElseIf nRow = DataCount() AndAlso HasNewItemRow Then
                If drNew Is Nothing Then drNew = dtt.NewRow()
                drNew(dc) = v
                If Dgv IsNot Nothing AndAlso nRow < Dgv.Rows.Count Then Dgv.InvalidateRow(nRow)
            End If
            If nRow = nLastRow Then drvLast = drvTouched
        Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException
        End Try
    End Sub

    Public Function NTSGetCurrentDataRow() As DataRow
        Dim drv As DataRowView = RowView(FocusedRowHandle)
        Return If(drv Is Nothing, Nothing, drv.Row)
    End Function

    Public ReadOnly Property EditingValue As Object
        Get
            Dim g As DataGridView = Dgv
            If g IsNot Nothing AndAlso g.IsCurrentCellInEditMode AndAlso g.EditingControl IsNot Nothing Then Return g.EditingControl.Text
            Return GetFocusedRowCellValue(FocusedColumn)
        End Get
    End Property

    Public Sub SetFocusedValue(ByVal v As Object)
        SetFocusedRowCellValue(FocusedColumn, v)
    End Sub

    ' Commits the cell being edited (a text the column cannot take is dropped).
    Public Sub CloseEditor()
        Dim g As DataGridView = Dgv
        If g Is Nothing OrElse Not g.IsCurrentCellInEditMode Then Return
        If Not g.EndEdit() Then g.CancelEdit()
    End Sub

    ' The current cell's column; with no current cell the last one set, or the first visible one.
    Public Property FocusedColumn As NTSGridColumn
        Get
            If oPendCol IsNot Nothing Then Return oPendCol
            Dim g As DataGridView = Dgv
            If g IsNot Nothing AndAlso g.CurrentCell IsNot Nothing AndAlso TypeOf g.Columns(g.CurrentCell.ColumnIndex).Tag Is NTSGridColumn Then
                Return CType(g.Columns(g.CurrentCell.ColumnIndex).Tag, NTSGridColumn)
            End If
            If oFocCol IsNot Nothing Then Return oFocCol
            Dim lst As List(Of NTSGridColumn) = VisibleColumns()
            Return If(lst.Count > 0, lst(0), Nothing)
        End Get
        Set(ByVal value As NTSGridColumn)
            oFocCol = value
            MoveTo(FocusedRowHandle, value)
        End Set
    End Property

    Private Sub MoveTo(ByVal nRow As Integer, ByVal oCol As NTSGridColumn)
        Dim g As DataGridView = Dgv
        If g Is Nothing OrElse oCol Is Nothing OrElse oCol.dgvCol Is Nothing OrElse oCol.dgvCol.DataGridView IsNot g OrElse nRow < 0 OrElse nRow >= g.Rows.Count Then Return
        If bInCellChange Then
            ' The DataGridView does not move from inside its own current-cell change: done right after.
            If Not g.IsHandleCreated Then Return
            oPendCol = oCol
            g.BeginInvoke(New MethodInvoker(Sub()
                                                oPendCol = Nothing
                                                MoveTo(FocusedRowHandle, oCol)
                                            End Sub))
            Return
        End If
        Try
            g.CurrentCell = g(oCol.dgvCol.Index, nRow)
        Catch ex As InvalidOperationException
        End Try
    End Sub

    ' Scroll position: 0 = leftmost.
    Public Property LeftCoord As Integer
        Get
            Return If(Dgv Is Nothing, 0, Dgv.HorizontalScrollingOffset)
        End Get
        Set(ByVal value As Integer)
            If Dgv Is Nothing OrElse Dgv.Columns.Count = 0 Then Return
            If bInCellChange AndAlso Dgv.IsHandleCreated Then
                Dgv.BeginInvoke(New MethodInvoker(Sub() LeftCoord = value))
                Return
            End If
            CType(Dgv, NTSDataGridView).ScrollTo(Math.Max(0, value))
        End Set
    End Property

    ' Moves to the new-item row, to type a new row; a row being typed there is left first (refused, it stays).
    Public Sub NTSNuovo(ByVal strPar As String)
        If Dgv Is Nothing OrElse Not HasNewItemRow Then Return
        CloseEditor()
        Dim bLasciata As Boolean = drNew Is Nothing OrElse AggiungiNuova()
        oGrid.SyncRows()
        Dgv.Focus()
        If bLasciata Then MoveTo(DataCount(), If(FocusedColumn, VisibleColumns().Find(Function(c) True)))
    End Sub

    Public Sub NTSDeleteRigaCorrente(ByVal bsPar As BindingSource, ByVal bFlag As Boolean, ByVal oPar As Object)
        Dim dr As DataRow = NTSGetCurrentDataRow()
        If dr Is Nothing Then Return
        CloseEditor()
        dr.Delete()
    End Sub

    Private Function VisibleColumns() As List(Of NTSGridColumn)
        Dim lst As New List(Of NTSGridColumn)
        For Each c As DevExpress.XtraGrid.Columns.GridColumn In Columns
            If c.Visible AndAlso TypeOf c Is NTSGridColumn Then lst.Add(CType(c, NTSGridColumn))
        Next
        lst.Sort(Function(a, b) a.VisibleIndex.CompareTo(b.VisibleIndex))
        Return lst
    End Function

    ' The DataGridView's columns from Columns (the visible ones, by VisibleIndex); a new binding forgets the new-item row.
    Friend Sub BuildColumns(ByVal g As DataGridView)
        Dim dtt As DataTable = Table()
        drNew = Nothing
        drvTouched = Nothing
        g.ReadOnly = Not NTSAllowUpdate
        For Each c As DevExpress.XtraGrid.Columns.GridColumn In Columns
            If TypeOf c Is NTSGridColumn Then CType(c, NTSGridColumn).dgvCol = Nothing
        Next
        For Each c As NTSGridColumn In VisibleColumns()
            Dim d As New DataGridViewTextBoxColumn With {.MaxInputLength = If(c.nLen > 0, c.nLen, 32767)}
            If dtt IsNot Nothing AndAlso dtt.Columns.Contains(c.FieldName) AndAlso c.strTipo <> "CHK" Then d.ValueType = dtt.Columns(c.FieldName).DataType
            d.HeaderText = c.Caption
            d.Name = c.Name
            d.Width = Math.Max(c.Width, 20)
            d.Tag = c
            ' Columns can never be sorted here, unlike DevExpress, where clicking a header sorts
            ' by that column unless sorting is turned off.
            d.SortMode = DataGridViewColumnSortMode.NotSortable
            If c.strFormat <> "" Then d.DefaultCellStyle.Format = c.strFormat
            If c.strTipo = "NUM" Then d.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            c.dgvCol = d
            c.ApplyReadOnly()
            g.Columns.Add(d)
        Next
    End Sub

    ' Forgets the changed row once it is out of the table.
    Friend Sub CheckRows()
        If drvTouched IsNot Nothing AndAlso (drvTouched.Row.RowState = DataRowState.Detached OrElse drvTouched.Row.RowState = DataRowState.Deleted) Then drvTouched = Nothing
    End Sub

    ' After a rebind the focus is announced again.
    Friend Sub ResetFocus()
        nLastRow = -2
        oLastCol = Nothing
        drvLast = Nothing
        CheckFocus()
    End Sub

    ' Current cell moved: BeforeRowUpdate for a changed or new row left (refused = back to it, nothing checked till then), then the focus events.
    Friend Sub CheckFocus()
        If oGrid Is Nothing OrElse oGrid.bRebinding OrElse Dgv.CurrentCell Is Nothing OrElse bInCellChange OrElse bTornaIndietro Then Return
        Dim nRow As Integer = FocusedRowHandle, oCol As NTSGridColumn = FocusedColumn, drv As DataRowView = RowView(nRow)
        Dim bRowChanged As Boolean = nRow <> nLastRow OrElse drv IsNot drvLast
        bInCellChange = True
        Try
            If bRowChanged AndAlso ((drvLast Is Nothing AndAlso drNew IsNot Nothing AndAlso drv IsNot Nothing AndAlso Not AggiungiNuova()) OrElse
                                    (drvLast IsNot Nothing AndAlso drvLast Is drvTouched AndAlso Not BeforeRowUpdate(drvLast.Row, nLastRow))) Then
                Dim drvBack As DataRowView = drvLast
                bTornaIndietro = Dgv.IsHandleCreated
                If Dgv.IsHandleCreated Then Dgv.BeginInvoke(New MethodInvoker(Sub()
                                                                      bTornaIndietro = False
                                                                      Dgv.Focus()
                                                                      MoveTo(If(drvBack Is Nothing, DataCount(), List().IndexOf(drvBack)), FocusedColumn)
                                                                  End Sub))
                Return
            End If
            ' a new row accepted may have taken its place before the row clicked
            If drv IsNot Nothing AndAlso List().IndexOf(drv) <> nRow AndAlso Dgv.IsHandleCreated Then
                Dgv.BeginInvoke(New MethodInvoker(Sub() MoveTo(List().IndexOf(drv), oCol)))
                Return
            End If
            Dim bs As BindingSource = TryCast(oGrid.DataSource, BindingSource)
            If bs IsNot Nothing AndAlso nRow < bs.Count AndAlso bs.Position <> nRow Then bs.Position = nRow
            If bRowChanged Then
                Dim nOld As Integer = nLastRow
                nLastRow = nRow
                drvLast = drv
                RaiseEvent NTSFocusedRowChanged(Me, New DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs(nOld, nRow))
            End If
            If oCol IsNot oLastCol Then
                Dim oOld As NTSGridColumn = oLastCol
                oLastCol = oCol
                RaiseEvent NTSFocusedColumnChanged(Me, New DevExpress.XtraGrid.Views.Base.FocusedColumnChangedEventArgs(oOld, oCol))
            End If
        Finally
            bInCellChange = False
        End Try
    End Sub

    ' Commits the row being typed or changed, as leaving it does (NTSBeforeRowUpdate decides).
    Public Function UpdateCurrentRow() As Boolean
        CloseEditor()
        If bInRowUpdate Then Return True
        If drNew IsNot Nothing Then Return AggiungiNuova()
        If drvTouched Is Nothing Then Return True
        Return BeforeRowUpdate(drvTouched.Row, List().IndexOf(drvTouched))
    End Function

    ' The new row joins the table for NTSBeforeRowUpdate; refused, it is out of the table again, as typed.
    Private Function AggiungiNuova() As Boolean
        Dim dr As DataRow = drNew
        drNew = Nothing
        dr.Table.Rows.Add(dr)
        If BeforeRowUpdate(dr, DataCount() - 1) Then Return True
        drNew = dr.Table.NewRow()
        drNew.ItemArray = dr.ItemArray
        dr.Delete()
        Return False
    End Function

    Private Function BeforeRowUpdate(ByVal dr As DataRow, ByVal nRow As Integer) As Boolean
        ' a row with nothing pending (e.g. restored meanwhile) has nothing to update
        If dr.RowState = DataRowState.Unchanged OrElse dr.RowState = DataRowState.Detached Then
            drvTouched = Nothing
            Return True
        End If
        Dim a As New DevExpress.XtraGrid.Views.Base.RowAllowEventArgs(nRow)
        bInRowUpdate = True
        Try
            RaiseEvent NTSBeforeRowUpdate(Me, a)
        Finally
            bInRowUpdate = False
        End Try
        If a.Allow Then drvTouched = Nothing
        Return a.Allow
    End Function

    ' Leaving a row the user changed (where the DataGridView validates rows): Allow = False keeps the row.
    Friend Sub RowValidating(ByVal e As DataGridViewCellCancelEventArgs)
        Dim drv As DataRowView = RowView(e.RowIndex)
        If oGrid.bRebinding OrElse bInRowUpdate OrElse bInCellChange OrElse drv Is Nothing OrElse drv IsNot drvTouched Then Return
        If Not BeforeRowUpdate(drv.Row, e.RowIndex) Then e.Cancel = True
    End Sub

    ' Escape on the new-item row being typed drops it.
    Friend Sub CancelNewRow()
        If drNew Is Nothing OrElse RowView(FocusedRowHandle) IsNot Nothing Then Return
        drNew = Nothing
        Dgv.InvalidateRow(FocusedRowHandle)
    End Sub

    ' Click or space on a check cell: toggles between the check and uncheck values.
    Friend Sub ToggleCheck(ByVal nRow As Integer, ByVal oCol As NTSGridColumn)
        If oCol.strTipo <> "CHK" OrElse Not oCol.Editable OrElse Not NTSAllowUpdate OrElse RowView(nRow) Is Nothing Then Return
        SetRowCellValue(nRow, oCol, If(Convert.ToString(GetRowCellValue(nRow, oCol)) = oCol.strCheck, oCol.strUnCheck, oCol.strCheck))
    End Sub
End Class

' The grid: a DataGridView in virtual mode over the view's rows, one line more for the new-item row.
Public Class NTSGrid
    Inherits Panel
    Implements System.ComponentModel.ISupportInitialize
    Friend WithEvents dgv As New NTSDataGridView
    Public ReadOnly Property EmbeddedNavigator As New NTSGridNavigator
    Public ReadOnly Property ViewCollection As New List(Of DevExpress.XtraGrid.Views.Base.BaseView)
    Friend bRebinding As Boolean
    Private oView As NTSGridView, oDataSource As Object, oBindList As System.ComponentModel.IBindingList, bSyncPending As Boolean

    Public Sub New()
        dgv.Dock = DockStyle.Fill
        dgv.VirtualMode = True
        dgv.AllowUserToAddRows = False
        dgv.AllowUserToDeleteRows = False
        dgv.AllowUserToResizeRows = False
        dgv.MultiSelect = False
        dgv.SelectionMode = DataGridViewSelectionMode.CellSelect
        dgv.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgv.RowHeadersWidth = 24
        Controls.Add(dgv)
    End Sub

    Public Property MainView As NTSGridView
        Get
            Return oView
        End Get
        Set(ByVal value As NTSGridView)
            oView = value
            If value IsNot Nothing AndAlso value.GridControl IsNot Me Then value.GridControl = Me
        End Set
    End Property

    ' Each set rebinds: columns from MainView.Columns, rows from the BindingSource (or DataTable).
    Public Property DataSource As Object
        Get
            Return oDataSource
        End Get
        Set(ByVal value As Object)
            If oBindList IsNot Nothing Then RemoveHandler oBindList.ListChanged, AddressOf List_Changed
            oDataSource = value
            oBindList = TryCast(If(TypeOf value Is DataTable, CType(value, DataTable).DefaultView, value), System.ComponentModel.IBindingList)
            If oBindList IsNot Nothing Then AddHandler oBindList.ListChanged, AddressOf List_Changed
            bRebinding = True
            Try
                If dgv.IsCurrentCellInEditMode Then dgv.CancelEdit()
                If dgv.Columns.Count > 0 Then dgv.RowCount = 0
                dgv.Columns.Clear()
                If oView IsNot Nothing Then oView.BuildColumns(dgv)
                SyncRows()
            Finally
                bRebinding = False
            End Try
            If oView IsNot Nothing Then oView.ResetFocus()
        End Set
    End Property

    ' Row count = data rows + the new-item row; cells are read again.
    Friend Sub SyncRows()
        bSyncPending = False
        If oView Is Nothing OrElse dgv.Columns.Count = 0 Then Return
        oView.CheckRows()
        Dim n As Integer = oView.DataCount() + If(oView.HasNewItemRow, 1, 0)
        If dgv.RowCount <> n Then
            If n > 0 AndAlso dgv.CurrentCell IsNot Nothing AndAlso dgv.CurrentCell.RowIndex >= n Then
                Try
                    dgv.CurrentCell = dgv(dgv.CurrentCell.ColumnIndex, n - 1)
                Catch ex As InvalidOperationException
                End Try
            End If
            dgv.RowCount = n
        End If
        dgv.Invalidate()
        If Not bRebinding Then oView.CheckFocus()
    End Sub

    ' Table changes reach the grid once the DataGridView has finished what it is doing.
    Private Sub List_Changed(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs)
        If bRebinding OrElse bSyncPending Then Return
        If dgv.IsHandleCreated Then
            bSyncPending = True
            dgv.BeginInvoke(New MethodInvoker(AddressOf SyncRows))
        Else
            SyncRows()
        End If
    End Sub

    Private Function Col(ByVal nCol As Integer) As NTSGridColumn
        Return If(nCol < 0 OrElse nCol >= dgv.Columns.Count, Nothing, TryCast(dgv.Columns(nCol).Tag, NTSGridColumn))
    End Function

    Private Sub dgv_CellValueNeeded(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs) Handles dgv.CellValueNeeded
        If oView IsNot Nothing Then e.Value = oView.GetRowCellValue(e.RowIndex, Col(e.ColumnIndex))
    End Sub

    Private Sub dgv_CellValuePushed(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs) Handles dgv.CellValuePushed
        If oView IsNot Nothing Then oView.PushValue(e.RowIndex, Col(e.ColumnIndex), e.Value)
    End Sub

    Private Sub dgv_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dgv.CurrentCellChanged
        If oView IsNot Nothing Then oView.CheckFocus()
    End Sub

    Private Sub dgv_RowValidating(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles dgv.RowValidating
        If oView IsNot Nothing Then oView.RowValidating(e)
    End Sub

    Private Sub dgv_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles dgv.DataError
        e.ThrowException = False
    End Sub

    Private Sub dgv_CellParsing(ByVal sender As Object, ByVal e As DataGridViewCellParsingEventArgs) Handles dgv.CellParsing
        ' A blank number is 0.
        Dim c As NTSGridColumn = Col(e.ColumnIndex)
        If c IsNot Nothing AndAlso c.strTipo = "NUM" AndAlso Convert.ToString(e.Value).Trim = "" Then
            e.Value = Convert.ChangeType(0, If(e.DesiredType, GetType(Decimal)))
            e.ParsingApplied = True
        End If
    End Sub

    Private Sub dgv_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles dgv.EditingControlShowing
        ' A combo column's editor offers the values of ColumnEdit.DataSource as it is now (the form swaps it per row).
        Dim tb As TextBox = TryCast(e.Control, TextBox), c As NTSGridColumn = Col(dgv.CurrentCell.ColumnIndex)
        If tb Is Nothing OrElse c Is Nothing Then Return
        If c.strTipo <> "CMB" Then
            tb.AutoCompleteMode = AutoCompleteMode.None
            Return
        End If
        Dim lst As New AutoCompleteStringCollection
        lst.AddRange(c.ComboValues().ToArray())
        tb.AutoCompleteCustomSource = lst
        tb.AutoCompleteSource = AutoCompleteSource.CustomSource
        tb.AutoCompleteMode = AutoCompleteMode.SuggestAppend
    End Sub

    Private Sub dgv_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles dgv.CellPainting
        ' A check cell: a check box, checked on the check value.
        Dim c As NTSGridColumn = Col(e.ColumnIndex)
        If e.RowIndex < 0 OrElse c Is Nothing OrElse c.strTipo <> "CHK" Then Return
        e.PaintBackground(e.ClipBounds, True)
        Dim r As New Rectangle(e.CellBounds.X + (e.CellBounds.Width - 13) \ 2, e.CellBounds.Y + (e.CellBounds.Height - 13) \ 2, 13, 13)
        ControlPaint.DrawCheckBox(e.Graphics, r, If(Convert.ToString(e.Value) = c.strCheck, ButtonState.Checked, ButtonState.Normal) Or If(c.Editable, ButtonState.Normal, ButtonState.Inactive))
        e.Handled = True
    End Sub

    ' Mono can leave the keyboard focus on the hidden editor after an edit is cancelled: a click gives it back.
    Private Sub dgv_CellMouseDown(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles dgv.CellMouseDown
        If Not dgv.Focused AndAlso Not dgv.IsCurrentCellInEditMode Then dgv.Focus()
    End Sub

    Private Sub dgv_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgv.CellEndEdit
        If dgv.ContainsFocus AndAlso Not dgv.Focused AndAlso dgv.IsHandleCreated Then dgv.BeginInvoke(New MethodInvoker(Sub() If Not dgv.IsCurrentCellInEditMode Then dgv.Focus()))
    End Sub

    Private Sub dgv_CellMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles dgv.CellMouseClick
        If oView IsNot Nothing AndAlso e.RowIndex >= 0 AndAlso Col(e.ColumnIndex) IsNot Nothing Then oView.ToggleCheck(e.RowIndex, Col(e.ColumnIndex))
    End Sub

    Private Sub dgv_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles dgv.KeyDown
        If oView Is Nothing OrElse dgv.CurrentCell Is Nothing Then Return
        If e.KeyData = Keys.Space AndAlso Col(dgv.CurrentCell.ColumnIndex) IsNot Nothing Then
            oView.ToggleCheck(dgv.CurrentCell.RowIndex, Col(dgv.CurrentCell.ColumnIndex))
            e.Handled = True
        ElseIf e.KeyData = Keys.Escape Then
            oView.CancelNewRow()
        End If
    End Sub

    Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub
    Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    End Sub
End Class

' Enter moves to the next column, past the last one to the next row.
Friend Class NTSDataGridView
    Inherits DataGridView

    ' Horizontal scroll (Mono moves the view only through its scroll bar).
    Friend Sub ScrollTo(ByVal nX As Integer)
        Try
            Dim sb As ScrollBar = HorizontalScrollBar
            If Not sb.Visible Then Return
            Dim nOld As Integer = sb.Value
            sb.Value = Math.Max(sb.Minimum, Math.Min(nX, sb.Maximum))
            ' The grid follows its scroll bar's Scroll event, which only the scroll bar itself raises.
            GetType(ScrollBar).GetMethod("OnScroll", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(sb, New Object() {New ScrollEventArgs(ScrollEventType.ThumbPosition, nOld, sb.Value, ScrollOrientation.HorizontalScroll)})
        Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is InvalidOperationException OrElse TypeOf ex Is Reflection.TargetInvocationException
        End Try
    End Sub

    ' Enter goes to ProcessDialogKey whether or not a cell is being edited (else it moves down).
    Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
        Return keyData <> Keys.Enter AndAlso MyBase.IsInputKey(keyData)
    End Function

    ' Down on the new-item row being typed leaves it as Nuova riga does.
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Dim v As NTSGridView = CType(Parent, NTSGrid).MainView
        If keyData <> Keys.Down OrElse v Is Nothing OrElse v.drNew Is Nothing OrElse CurrentCell Is Nothing OrElse CurrentCell.RowIndex <> v.DataCount() Then Return MyBase.ProcessCmdKey(msg, keyData)
        v.NTSNuovo("")
        Return True
    End Function

    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        If keyData = Keys.Escape Then
            ' Mono leaves the focus on the hidden editor after a cancelled edit.
            Dim bRet As Boolean = MyBase.ProcessDialogKey(keyData)
            If Not IsCurrentCellInEditMode AndAlso Not Focused Then Focus()
            Return bRet
        End If
        ' Enter moves to the next column here whatever OptionsNavigation holds; in DevExpress it
        ' does so only when OptionsNavigation.EnterMoveNextColumn is set, and that option is off
        ' by default.
        If keyData <> Keys.Enter OrElse CurrentCell Is Nothing Then Return MyBase.ProcessDialogKey(keyData)
        If IsCurrentCellInEditMode AndAlso Not EndEdit() Then Return True
        Dim nCol As Integer = CurrentCell.ColumnIndex + 1, nRow As Integer = CurrentCell.RowIndex
        While nCol < Columns.Count AndAlso Not Columns(nCol).Visible
            nCol += 1
        End While
        If nCol >= Columns.Count Then
            nCol = 0
            nRow += 1
        End If
        If nRow < Rows.Count Then
            Try
                CurrentCell = Me(nCol, nRow)
            Catch ex As InvalidOperationException
            End Try
        End If
        Return True
    End Function
End Class
