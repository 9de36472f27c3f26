' Stand-in for the host's UI toolkit types used by the designer (DevExpress-named subset): enums, look holders and event args on plain Windows Forms, not the real product.
Namespace Global.DevExpress.Utils
    Public Enum DefaultBoolean
        [True]
        [False]
        [Default]
    End Enum
    Public Enum HorzAlignment
        [Default]
        Near
        Center
        Far
    End Enum
    Public Enum VertAlignment
        [Default]
        Top
        Center
        Bottom
    End Enum
    Public Enum WordWrap
        [Default]
        Wrap
        NoWrap
    End Enum

    Public Class AppearanceOptions
        Public Property UseBackColor As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseFont As Boolean
        Public Property UseImage As Boolean
        Public Property UseTextOptions As Boolean
    End Class

    Public Class TextOptions
        Public Property HAlignment As HorzAlignment
        Public Property VAlignment As VertAlignment
        Public Property WordWrap As WordWrap
    End Class

    Public Class AppearanceObject
        ''' <summary>
        ''' Setting BackColor, ForeColor or Font leaves Options untouched in this stub. In
        ''' DevExpress, setting such an appearance property also turns on its matching Use option,
        ''' so here any code that reads the options must set UseBackColor, UseForeColor or UseFont
        ''' itself.
        ''' </summary>
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property Font As Font
        Public Property GradientMode As System.Drawing.Drawing2D.LinearGradientMode
        Public ReadOnly Property Options As New AppearanceOptions
        Public ReadOnly Property TextOptions As New TextOptions
    End Class
End Namespace

Namespace Global.DevExpress.LookAndFeel
    Public Enum LookAndFeelStyle
        Flat
        UltraFlat
        Style3D
        Office2003
        Skin
    End Enum

    Public Class UserLookAndFeel
        Public Property Style As LookAndFeelStyle
        Public Property UseDefaultLookAndFeel As Boolean = True
    End Class
End Namespace

Namespace Global.DevExpress.XtraEditors.Controls
    Public Enum BorderStyles
        NoBorder
        Simple
        Flat
        HotFlat
        UltraFlat
        Style3D
        Office2003
        [Default]
    End Enum

    Public Class EditorButton
    End Class
End Namespace

Namespace Global.DevExpress.XtraEditors
    ' The editors' Properties: look settings only, Caption goes to the owner's text (check box).
    Public Class EditProperties
        Implements System.ComponentModel.ISupportInitialize
        Private ReadOnly oOwner As Control
        Public ReadOnly Property Appearance As New DevExpress.Utils.AppearanceObject
        Public ReadOnly Property AppearanceDisabled As New DevExpress.Utils.AppearanceObject
        Public ReadOnly Property Buttons As New List(Of DevExpress.XtraEditors.Controls.EditorButton)
        Public Property AutoHeight As Boolean = True
        ''' <summary>
        ''' MaxLength is only stored, and nothing in this class hands it to the owner control. In
        ''' DevExpress it limits how many characters the editor accepts.
        ''' </summary>
        Public Property MaxLength As Integer

        Public Sub New(Optional ByVal ctlOwner As Control = Nothing)
            oOwner = ctlOwner
        End Sub

        ''' <summary>
        ''' With no owner, the caption is not kept: a set value is dropped and the getter gives an
        ''' empty string. In DevExpress the properties object keeps its own Caption value.
        ''' </summary>
        Public Property Caption As String
            Get
                Return If(oOwner Is Nothing, "", oOwner.Text)
            End Get
            Set(ByVal value As String)
                If oOwner IsNot Nothing Then oOwner.Text = value
            End Set
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace Global.DevExpress.XtraTab
    Public Class TabPageAppearance
        Public ReadOnly Property Header As New DevExpress.Utils.AppearanceObject
    End Class

    Public Class XtraTabPage
        Inherits TabPage
        Public ReadOnly Property Appearance As New TabPageAppearance
    End Class

    Public Class TabPageChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property PrevPage As XtraTabPage
        Public ReadOnly Property Page As XtraTabPage
        Public Sub New(ByVal oPrev As XtraTabPage, ByVal oPage As XtraTabPage)
            PrevPage = oPrev
            Page = oPage
        End Sub
    End Class
End Namespace

Namespace Global.DevExpress.XtraGrid
    Public Enum ColumnFilterMode
        Value
        DisplayText
    End Enum
End Namespace

Namespace Global.DevExpress.XtraGrid.Views.Grid
    Public Enum NewItemRowPosition
        None
        Top
        Bottom
    End Enum
    Public Enum GroupFooterShowMode
        Hidden
        VisibleIfExpanded
        VisibleAlways
    End Enum
End Namespace

Namespace Global.DevExpress.XtraGrid.Views.Base
    Public Enum ShowFilterPanelMode
        [Default]
        ShowAlways
        Never
    End Enum

    ' Options* of views and columns: designer settings; AllowEdit/ReadOnly of a column and NewItemRowPosition act.
    Public Class ViewOptions
        Public Property AllowEdit As Boolean = True
        Public Property [ReadOnly] As Boolean
        Public Property AllowSort As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
        Public Property AllowFilter As Boolean = True
        Public Property AllowRowSizing As Boolean
        Public Property AllowFilterEditor As Boolean = True
        Public Property EnterMoveNextColumn As Boolean
        Public Property UseTabKey As Boolean = True
        Public Property EnableAppearanceFocusedRow As Boolean = True
        Public Property ColumnAutoWidth As Boolean = True
        Public Property NewItemRowPosition As DevExpress.XtraGrid.Views.Grid.NewItemRowPosition
        Public Property ShowFilterPanelMode As ShowFilterPanelMode
        Public Property ShowGroupPanel As Boolean = True
    End Class

    Public Class BaseView
        Inherits System.ComponentModel.Component
        Implements System.ComponentModel.ISupportInitialize
        Public Property Name As String = ""
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RowAllowEventArgs
        Inherits EventArgs
        Public Property Allow As Boolean = True
        Public ReadOnly Property RowHandle As Integer
        Public Sub New(ByVal nRow As Integer)
            RowHandle = nRow
        End Sub
    End Class

    Public Class FocusedRowChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property PrevFocusedRowHandle As Integer
        Public ReadOnly Property FocusedRowHandle As Integer
        Public Sub New(ByVal nPrev As Integer, ByVal nRow As Integer)
            PrevFocusedRowHandle = nPrev
            FocusedRowHandle = nRow
        End Sub
    End Class

    Public Class FocusedColumnChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property PrevFocusedColumn As DevExpress.XtraGrid.Columns.GridColumn
        Public ReadOnly Property FocusedColumn As DevExpress.XtraGrid.Columns.GridColumn
        Public Sub New(ByVal oPrev As DevExpress.XtraGrid.Columns.GridColumn, ByVal oCol As DevExpress.XtraGrid.Columns.GridColumn)
            PrevFocusedColumn = oPrev
            FocusedColumn = oCol
        End Sub
    End Class
End Namespace

Namespace Global.DevExpress.XtraGrid.Columns
    ' Designer settings of a grid column; NTSGridColumn adds the behaviour.
    Public Class GridColumn
        Inherits System.ComponentModel.Component
        Public Property Name As String = ""
        Public Property FieldName As String = ""
        Public Property Caption As String = ""
        Public Property Visible As Boolean
        Public Property VisibleIndex As Integer = -1
        Public Property Width As Integer = 75
        Public Property FilterMode As DevExpress.XtraGrid.ColumnFilterMode
        Public ReadOnly Property AppearanceCell As New DevExpress.Utils.AppearanceObject
        Public ReadOnly Property AppearanceHeader As New DevExpress.Utils.AppearanceObject
        Public ReadOnly Property OptionsColumn As New DevExpress.XtraGrid.Views.Base.ViewOptions
        Public ReadOnly Property OptionsFilter As New DevExpress.XtraGrid.Views.Base.ViewOptions
    End Class
End Namespace
