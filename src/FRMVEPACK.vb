' Holds the state and designer-declared controls of a child form, derived from FRM__CHIL, for a
' record keyed by lNumPack, lAnnoPack and strSeriePack. A DataSet, two BindingSources and three
' DataTables hold the data behind the grid grPack and its columns, while a toolbar, two tab pages
' and a totals group box make up the rest of the layout. The fields are Public, so the rest of the
' partial class and any caller can set the key, flags and parameters before the form is used. The
' constructor in this part does nothing. Dispose releases the components container and then the
' base form.
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Data.SqlTypes
Imports System.Collections.Generic

Imports SytaVan.CLE__VEND
Imports SytaVan.CLE__CLDP
Imports SytaVan.CLE__CLDP.CLA__DATI
Partial Public Class FRMVEPACK
    Inherits FRM__CHIL
    Public oClePack As CLEVEPACK
    Public dsPack As DataSet
    ''' <summary>
    ''' Both BindingSources are created with the form instance, so they are not Nothing before any
    ''' data is attached unless they are reassigned.
    ''' </summary>
    Public dcMovPac As BindingSource = New BindingSource
    Public dcTestPac As BindingSource = New BindingSource
    ''' <summary>
    ''' These three tables start empty and schema-less; any code that reads their columns must wait
    ''' until they have been filled or given a structure.
    ''' </summary>
    Public dttMovPac As DataTable = New DataTable
    Public dttMovPacTmp As DataTable = New DataTable
    Public dttUm As DataTable = New DataTable
    Public bNoModifQuantSuColli As Boolean
    Public bOrdMatrMultiRow As Boolean
    Public lIncremContatoreRiga As Decimal
    Public lOrdinamentoNuoveRighe As Integer
    Public strPrefissoNumeroPacco As String

    ''' <summary>
    ''' Starts from a value built from the text 01/01/1900 through CLN__STD.IntSetDate and then
    ''' CLN__STD.NTSCDate, so it has a fixed starting value instead of the Date default.
    ''' </summary>
    Public dtUltAgg As Date = CLN__STD.NTSCDate(CLN__STD.IntSetDate("01/01/1900"))

    ''' <summary>
    ''' Number, year and series start at 0, 0 and an empty string, so a freshly built form carries
    ''' no record key until one is set.
    ''' </summary>
    Public lNumPack As Integer = 0
    Public lAnnoPack As Integer = 0
    Public strSeriePack As String = ""
    ''' <summary>
    ''' Has no initializer, so it holds the Visual Basic Date default (midnight, 1 January of year
    ''' 1) until assigned.
    ''' </summary>
    Public dtDataPack As Date
    Public lCodling As Integer
    Public bNuovo As Boolean = False
    Public bChiudiAlSalvataggio As Boolean = False

    ''' <summary>
    ''' Moduli_P starts at 4 and the five related counters at 0. They are Private, so only code of
    ''' this class reads or changes them.
    ''' </summary>
    Private Moduli_P As Integer = 4
    Private ModuliExt_P As Integer = 0
    Private ModuliSup_P As Integer = 0
    Private ModuliSupExt_P As Integer = 0
    Private ModuliPtn_P As Integer = 0
    Private ModuliPtnExt_P As Integer = 0
    ''' <summary>
    ''' Stays Nothing until a caller assigns it, so any use of it has to come after that assignment.
    ''' </summary>
    Public oCallParams As CLE__CLDP

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are declared WithEvents, assigning a new control to one of them
    ''' detaches the Handles-based event handlers from the old object and attaches them to the new
    ''' one.
    ''' </summary>
    Public WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Public WithEvents tlbMain As SytaVan.NTSBar
    Public WithEvents tlbNuovo As SytaVan.NTSBarButtonItem
    Public WithEvents tlbSalva As SytaVan.NTSBarButtonItem
    Public WithEvents tlbRipristina As SytaVan.NTSBarButtonItem
    Public WithEvents tlbCancella As SytaVan.NTSBarButtonItem
    Public WithEvents tlbGuida As SytaVan.NTSBarButtonItem
    Public WithEvents tlbEsci As SytaVan.NTSBarButtonItem
    Public WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Public WithEvents tsPack As SytaVan.NTSTabControl
    Public WithEvents tsTestata As SytaVan.NTSTabPage
    Public WithEvents tsNote As SytaVan.NTSTabPage
    Public WithEvents pnTestata As SytaVan.NTSPanel
    Public WithEvents pnNote As SytaVan.NTSPanel
    Public WithEvents NtsBarManager1 As SytaVan.NTSBarManager
    Public WithEvents tlbApri As SytaVan.NTSBarButtonItem
    Public WithEvents edTp_coddest As SytaVan.NTSTextBoxNum
    Public WithEvents edTp_codvett2 As SytaVan.NTSTextBoxNum
    Public WithEvents edTp_codvett As SytaVan.NTSTextBoxNum
    Public WithEvents lbDest2 As SytaVan.NTSLabel
    Public WithEvents lbDest1 As SytaVan.NTSLabel
    Public WithEvents lbCodVett2 As SytaVan.NTSLabel
    Public WithEvents lbCodVet As SytaVan.NTSLabel
    Public WithEvents lbDescdest2 As SytaVan.NTSLabel
    Public WithEvents lbDescdest1 As SytaVan.NTSLabel
    Public WithEvents lbDescvett2 As SytaVan.NTSLabel
    Public WithEvents lbDescVet As SytaVan.NTSLabel
    Public WithEvents fmTotali As SytaVan.NTSGroupBox
    Public WithEvents lbVolume As SytaVan.NTSLabel
    Public WithEvents lbNetto As SytaVan.NTSLabel
    Public WithEvents lbLordo As SytaVan.NTSLabel
    Public WithEvents lbColli As SytaVan.NTSLabel
    Public WithEvents ckTp_sblocca As SytaVan.NTSCheckBox
    Public WithEvents edTp_totvolume As SytaVan.NTSTextBoxNum
    Public WithEvents edTp_peso As SytaVan.NTSTextBoxNum
    Public WithEvents edTp_pesonetto As SytaVan.NTSTextBoxNum
    Public WithEvents edTp_totcoll As SytaVan.NTSTextBoxNum
    ''' <summary>
    ''' The grid and its view are separate fields. The column fields below belong to the view
    ''' grvPack, not directly to grPack.
    ''' </summary>
    Public WithEvents grPack As SytaVan.NTSGrid
    Public WithEvents grvPack As SytaVan.NTSGridView
    Public WithEvents xx_selez As SytaVan.NTSGridColumn
    Public WithEvents mp_riga As SytaVan.NTSGridColumn
    Public WithEvents mp_numpack As SytaVan.NTSGridColumn
    Public WithEvents mp_despack As SytaVan.NTSGridColumn
    Public WithEvents mp_codart As SytaVan.NTSGridColumn
    Public WithEvents mp_descr As SytaVan.NTSGridColumn
    Public WithEvents mp_unmis As SytaVan.NTSGridColumn
    Public WithEvents mp_colli As SytaVan.NTSGridColumn
    Public WithEvents mp_ump As SytaVan.NTSGridColumn
    Public WithEvents mp_quant As SytaVan.NTSGridColumn
    Public WithEvents mp_matric As SytaVan.NTSGridColumn
    Public WithEvents mp_peso As SytaVan.NTSGridColumn
    Public WithEvents mp_pesonetto As SytaVan.NTSGridColumn
    Public WithEvents xx_lottox As SytaVan.NTSGridColumn
    Public WithEvents mp_codvuo As SytaVan.NTSGridColumn
    Public WithEvents mp_note As SytaVan.NTSGridColumn
    Public WithEvents mp_misura1 As SytaVan.NTSGridColumn
    Public WithEvents mp_misura2 As SytaVan.NTSGridColumn
    Public WithEvents mp_misura3 As SytaVan.NTSGridColumn
    Public WithEvents mp_ultagg As SytaVan.NTSGridColumn
    Public WithEvents mp_mmtipork As SytaVan.NTSGridColumn
    Public WithEvents mp_mmanno As SytaVan.NTSGridColumn
    Public WithEvents mp_mmserie As SytaVan.NTSGridColumn
    Public WithEvents mp_mmnumdoc As SytaVan.NTSGridColumn
    Public WithEvents mp_mmriga As SytaVan.NTSGridColumn
    Public WithEvents mp_anno As SytaVan.NTSGridColumn
    Public WithEvents mp_serie As SytaVan.NTSGridColumn
    Public WithEvents mp_numdoc As SytaVan.NTSGridColumn
    Public WithEvents mp_volume As SytaVan.NTSGridColumn
    Public WithEvents mp_desint As SytaVan.NTSGridColumn
    Public WithEvents mp_code As SytaVan.NTSGridColumn
    Public WithEvents mp_datscad As SytaVan.NTSGridColumn
    Public WithEvents tlbDuplica As SytaVan.NTSBarButtonItem
    Public WithEvents tlbRilevaMisure As SytaVan.NTSBarSubItem
    Public WithEvents tlbMisurea1 As SytaVan.NTSBarButtonItem
    Public WithEvents tlbRilevaDaDoc As SytaVan.NTSBarButtonItem
    Public WithEvents tlbNonRilevare As SytaVan.NTSBarButtonItem

    ''' <summary>
    ''' Only the implicit call to the base constructor runs here, and no control field is assigned.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The disposing flag limits cleanup to an explicit Dispose call. AndAlso skips the
        ' components call when no container was ever created, which avoids a null reference.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths, whether or not components existed, so the base form always gets to
        ' release its own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
