Partial Class FRMVEPACK
    Inherits FRM__CHIL

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.

    Public Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRMVEPACK))
        Me.NtsBarManager1 = New NTSBarManager
        Me.tlbMain = New NTSBar
        Me.tlbNuovo = New NTSBarButtonItem
        Me.tlbApri = New NTSBarButtonItem
        Me.tlbSalva = New NTSBarButtonItem
        Me.tlbRipristina = New NTSBarButtonItem
        Me.tlbCancella = New NTSBarButtonItem
        Me.tlbZoom = New NTSBarButtonItem
        Me.tlbRecNuovo = New NTSBarButtonItem
        Me.tlbRecAggiorna = New NTSBarButtonItem
        Me.tlbRecRipristina = New NTSBarButtonItem
        Me.tlbRecCancella = New NTSBarButtonItem
        Me.tlbStrumenti = New NTSBarSubItem
        Me.tlbImpostaStp = New NTSBarButtonItem
        Me.tlbSeleziona = New NTSBarButtonItem
        Me.tlbDeseleziona = New NTSBarButtonItem
        Me.tlbDaDocu = New NTSBarButtonItem
        Me.tlbDaOrdine = New NTSBarButtonItem
        Me.tlbDaPacking = New NTSBarButtonItem
        Me.tlbDaNiente = New NTSBarButtonItem
        Me.tlbRilevaMisure = New NTSBarSubItem
        Me.tlbRileva = New NTSBarButtonItem
        Me.tlbRilevaDaDoc = New NTSBarButtonItem
        Me.tlbNonRilevare = New NTSBarButtonItem
        Me.tlbMisurea1 = New NTSBarButtonItem
        Me.tlbPrnEti = New NTSBarButtonItem
        Me.tlbPrnAll = New NTSBarButtonItem
        Me.tlbPrnscreenEti = New NTSBarButtonItem
        Me.tlbPrnscreenAll = New NTSBarButtonItem
        Me.tlbAggiungiRighe = New NTSBarMenuItem
        Me.tlbDividi = New NTSBarButtonItem
        Me.tlbImposta = New NTSBarButtonItem
        Me.tlbGenera = New NTSBarButtonItem
        Me.tlbDuplica = New NTSBarButtonItem
        Me.tlbStampa = New NTSBarButtonItem
        Me.tlbStampaVideo = New NTSBarButtonItem
        Me.tlbStampaPDF = New NTSBarButtonItem
        Me.tlbGuida = New NTSBarButtonItem
        Me.tlbEsci = New NTSBarButtonItem
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
        Me.tsPack = New NTSTabControl
        Me.tsTestata = New NTSTabPage
        Me.pnTestata = New NTSPanel
        Me.fmDadocu = New NTSGroupBox
        Me.lbDesctipo = New NTSLabel
        Me.edTp_mmnumdoc = New NTSTextBoxNum
        Me.edTp_mmserie = New NTSTextBoxStr
        Me.edTp_mmtipork = New NTSTextBoxStr
        Me.edTp_mmanno = New NTSTextBoxNum
        Me.lbBarra = New NTSLabel
        Me.lbSerie = New NTSLabel
        Me.lbTipo = New NTSLabel
        Me.lbAnno = New NTSLabel
        Me.edTp_riferim = New NTSTextBoxStr
        Me.edTp_conto = New NTSTextBoxNum
        Me.edTp_datdoc = New NTSTextBoxData
        Me.lbDescrizione = New NTSLabel
        Me.lbRiferimenti = New NTSLabel
        Me.lbClifor = New NTSLabel
        Me.lbDatdoc = New NTSLabel
        Me.tsCorpo = New NTSTabPage
        Me.pnCorpo = New NTSPanel
        Me.grPack = New NTSGrid
        Me.grvPack = New NTSGridView
        Me.xx_selez = New NTSGridColumn
        Me.mp_riga = New NTSGridColumn
        Me.mp_numpack = New NTSGridColumn
        Me.mp_despack = New NTSGridColumn
        Me.mp_codart = New NTSGridColumn
        Me.mp_descr = New NTSGridColumn
        Me.mp_unmis = New NTSGridColumn
        Me.mp_colli = New NTSGridColumn
        Me.mp_ump = New NTSGridColumn
        Me.mp_quant = New NTSGridColumn
        Me.mp_matric = New NTSGridColumn
        Me.mp_peso = New NTSGridColumn
        Me.mp_pesonetto = New NTSGridColumn
        Me.xx_lottox = New NTSGridColumn
        Me.mp_codvuo = New NTSGridColumn
        Me.mp_note = New NTSGridColumn
        Me.mp_misura1 = New NTSGridColumn
        Me.mp_misura2 = New NTSGridColumn
        Me.mp_misura3 = New NTSGridColumn
        Me.mp_ultagg = New NTSGridColumn
        Me.mp_mmtipork = New NTSGridColumn
        Me.mp_mmanno = New NTSGridColumn
        Me.mp_mmserie = New NTSGridColumn
        Me.mp_mmnumdoc = New NTSGridColumn
        Me.mp_mmriga = New NTSGridColumn
        Me.mp_volume = New NTSGridColumn
        Me.mp_desint = New NTSGridColumn
        Me.mp_code = New NTSGridColumn
        Me.mp_datscad = New NTSGridColumn
        Me.mp_anno = New NTSGridColumn
        Me.mp_serie = New NTSGridColumn
        Me.mp_numdoc = New NTSGridColumn
        Me.mp_tctaglia = New NTSGridColumn
        Me.mp_indtagl = New NTSGridColumn
        Me.mp_idpallet = New NTSGridColumn
        Me.tsPiede = New NTSTabPage
        Me.pnPiede = New NTSPanel
        Me.fmAccompagnatori = New NTSGroupBox
        Me.pnControlliPiede = New NTSPanel
        Me.lbCodVet = New NTSLabel
        Me.lbCodVett2 = New NTSLabel
        Me.lbDescdest2 = New NTSLabel
        Me.lbDest1 = New NTSLabel
        Me.lbDescdest1 = New NTSLabel
        Me.lbDest2 = New NTSLabel
        Me.lbDescvett2 = New NTSLabel
        Me.edTp_codvett = New NTSTextBoxNum
        Me.lbDescVet = New NTSLabel
        Me.edTp_codvett2 = New NTSTextBoxNum
        Me.edTp_coddest2 = New NTSTextBoxNum
        Me.edTp_coddest = New NTSTextBoxNum
        Me.pnTotali = New NTSPanel
        Me.fmTotali = New NTSGroupBox
        Me.ckTp_sblocca = New NTSCheckBox
        Me.edTp_totvolume = New NTSTextBoxNum
        Me.edTp_peso = New NTSTextBoxNum
        Me.edTp_pesonetto = New NTSTextBoxNum
        Me.edTp_totcoll = New NTSTextBoxNum
        Me.lbVolume = New NTSLabel
        Me.lbNetto = New NTSLabel
        Me.lbLordo = New NTSLabel
        Me.lbColli = New NTSLabel
        Me.tsNote = New NTSTabPage
        Me.pnNote = New NTSPanel
        Me.edTp_note = New NTSMemoBox
        Me.pnPack = New NTSPanel
        Me.lbTitolo = New NTSLabel
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tsPack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsPack.SuspendLayout()
        Me.tsTestata.SuspendLayout()
        CType(Me.pnTestata, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTestata.SuspendLayout()
        CType(Me.fmDadocu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmDadocu.SuspendLayout()
        CType(Me.edTp_mmnumdoc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edTp_mmserie.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edTp_mmtipork.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edTp_mmanno.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edTp_riferim.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edTp_conto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edTp_datdoc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsCorpo.SuspendLayout()
        CType(Me.pnCorpo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnCorpo.SuspendLayout()
        CType(Me.grPack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvPack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsPiede.SuspendLayout()
        CType(Me.pnPiede, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnPiede.SuspendLayout()
        CType(Me.fmAccompagnatori, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmAccompagnatori.SuspendLayout()
        CType(Me.pnControlliPiede, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnControlliPiede.SuspendLayout()
        CType(Me.edTp_codvett.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edTp_codvett2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edTp_coddest2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edTp_coddest.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnTotali, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTotali.SuspendLayout()
        CType(Me.fmTotali, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmTotali.SuspendLayout()
        CType(Me.ckTp_sblocca.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edTp_totvolume.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edTp_peso.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edTp_pesonetto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edTp_totcoll.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsNote.SuspendLayout()
        CType(Me.pnNote, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnNote.SuspendLayout()
        CType(Me.edTp_note.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnPack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnPack.SuspendLayout()
        Me.SuspendLayout()
        '
        'frmPopup
        '
        Me.frmPopup.Appearance.BackColor = System.Drawing.SystemColors.Info
        Me.frmPopup.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.frmPopup.Appearance.Options.UseBackColor = True
        Me.frmPopup.Appearance.Options.UseImage = True
        '
        'frmAuto
        '
        Me.frmAuto.Appearance.BackColor = System.Drawing.Color.Black
        Me.frmAuto.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.frmAuto.Appearance.Options.UseBackColor = True
        Me.frmAuto.Appearance.Options.UseImage = True
        '
        'NtsBarManager1
        '
        Me.NtsBarManager1.AllowCustomization = False
        Me.NtsBarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.tlbMain})
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlTop)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlRight)
        Me.NtsBarManager1.Form = Me
        Me.NtsBarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tlbNuovo, Me.tlbSalva, Me.tlbRipristina, Me.tlbCancella, Me.tlbGuida, Me.tlbEsci, Me.tlbApri, Me.tlbZoom, Me.tlbRecNuovo, Me.tlbRecAggiorna, Me.tlbRecCancella, Me.tlbRecRipristina, Me.tlbDividi, Me.tlbImposta, Me.tlbGenera, Me.tlbStampa, Me.tlbStampaVideo, Me.tlbStampaPDF, Me.tlbStrumenti, Me.tlbImpostaStp, Me.tlbSeleziona, Me.tlbDeseleziona, Me.tlbDaDocu, Me.tlbDaOrdine, Me.tlbDaPacking, Me.tlbDaNiente, Me.tlbRileva, Me.tlbPrnEti, Me.tlbPrnAll, Me.tlbPrnscreenEti, Me.tlbPrnscreenAll, Me.tlbDuplica, Me.tlbRilevaMisure, Me.tlbRilevaDaDoc, Me.tlbNonRilevare, Me.tlbMisurea1, Me.tlbAggiungiRighe})
        Me.NtsBarManager1.MaxItemId = 47
        '
        'tlbMain
        '
        Me.tlbMain.BarName = "tlbMain"
        Me.tlbMain.DockCol = 0
        Me.tlbMain.DockRow = 0
        Me.tlbMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tlbMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbNuovo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbApri), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSalva), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRipristina), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbCancella), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbZoom), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRecNuovo, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRecAggiorna), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRecRipristina), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRecCancella), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStrumenti, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbDividi, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbImposta), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbGenera), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbDuplica), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampa, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampaVideo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampaPDF), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbGuida, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsci)})
        Me.tlbMain.OptionsBar.AllowQuickCustomization = False
        Me.tlbMain.OptionsBar.DisableClose = True
        Me.tlbMain.OptionsBar.DrawDragBorder = False
        Me.tlbMain.OptionsBar.UseWholeRow = True
        Me.tlbMain.Text = "tlbMain"
        '
        'tlbNuovo
        '
        Me.tlbNuovo.Caption = "Nuovo"
        Me.tlbNuovo.Glyph = CType(resources.GetObject("tlbNuovo.Glyph"), System.Drawing.Image)
        Me.tlbNuovo.GlyphPath = ""
        Me.tlbNuovo.Id = 0
        Me.tlbNuovo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F2)
        Me.tlbNuovo.Name = "tlbNuovo"
        Me.tlbNuovo.Visible = True
        '
        'tlbApri
        '
        Me.tlbApri.Caption = "Apri"
        Me.tlbApri.Glyph = CType(resources.GetObject("tlbApri.Glyph"), System.Drawing.Image)
        Me.tlbApri.GlyphPath = ""
        Me.tlbApri.Id = 13
        Me.tlbApri.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F3)
        Me.tlbApri.Name = "tlbApri"
        Me.tlbApri.Visible = True
        '
        'tlbSalva
        '
        Me.tlbSalva.Caption = "Salva"
        Me.tlbSalva.Glyph = CType(resources.GetObject("tlbSalva.Glyph"), System.Drawing.Image)
        Me.tlbSalva.GlyphPath = ""
        Me.tlbSalva.Id = 1
        Me.tlbSalva.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F9)
        Me.tlbSalva.Name = "tlbSalva"
        Me.tlbSalva.Visible = True
        '
        'tlbRipristina
        '
        Me.tlbRipristina.Caption = "Ripristina"
        Me.tlbRipristina.Glyph = CType(resources.GetObject("tlbRipristina.Glyph"), System.Drawing.Image)
        Me.tlbRipristina.GlyphPath = ""
        Me.tlbRipristina.Id = 2
        Me.tlbRipristina.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F8)
        Me.tlbRipristina.Name = "tlbRipristina"
        Me.tlbRipristina.Visible = True
        '
        'tlbCancella
        '
        Me.tlbCancella.Caption = "Cancella"
        Me.tlbCancella.Glyph = CType(resources.GetObject("tlbCancella.Glyph"), System.Drawing.Image)
        Me.tlbCancella.GlyphPath = ""
        Me.tlbCancella.Id = 3
        Me.tlbCancella.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F4)
        Me.tlbCancella.Name = "tlbCancella"
        Me.tlbCancella.Visible = True
        '
        'tlbZoom
        '
        Me.tlbZoom.Caption = "Zoom"
        Me.tlbZoom.Glyph = CType(resources.GetObject("tlbZoom.Glyph"), System.Drawing.Image)
        Me.tlbZoom.GlyphPath = ""
        Me.tlbZoom.Id = 14
        Me.tlbZoom.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F5)
        Me.tlbZoom.Name = "tlbZoom"
        Me.tlbZoom.Visible = True
        '
        'tlbRecNuovo
        '
        Me.tlbRecNuovo.Caption = "Nuova riga"
        Me.tlbRecNuovo.Glyph = CType(resources.GetObject("tlbRecNuovo.Glyph"), System.Drawing.Image)
        Me.tlbRecNuovo.GlyphPath = ""
        Me.tlbRecNuovo.Id = 16
        Me.tlbRecNuovo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F2), System.Windows.Forms.Keys))
        Me.tlbRecNuovo.Name = "tlbRecNuovo"
        Me.tlbRecNuovo.Visible = True
        '
        'tlbRecAggiorna
        '
        Me.tlbRecAggiorna.Caption = "Salva riga"
        Me.tlbRecAggiorna.Glyph = CType(resources.GetObject("tlbRecAggiorna.Glyph"), System.Drawing.Image)
        Me.tlbRecAggiorna.GlyphPath = ""
        Me.tlbRecAggiorna.Id = 17
        Me.tlbRecAggiorna.Name = "tlbRecAggiorna"
        Me.tlbRecAggiorna.Visible = True
        '
        'tlbRecRipristina
        '
        Me.tlbRecRipristina.Caption = "Ripristina riga"
        Me.tlbRecRipristina.Glyph = CType(resources.GetObject("tlbRecRipristina.Glyph"), System.Drawing.Image)
        Me.tlbRecRipristina.GlyphPath = ""
        Me.tlbRecRipristina.Id = 19
        Me.tlbRecRipristina.Name = "tlbRecRipristina"
        Me.tlbRecRipristina.Visible = True
        '
        'tlbRecCancella
        '
        Me.tlbRecCancella.Caption = "Cancella riga"
        Me.tlbRecCancella.Glyph = CType(resources.GetObject("tlbRecCancella.Glyph"), System.Drawing.Image)
        Me.tlbRecCancella.GlyphPath = ""
        Me.tlbRecCancella.Id = 18
        Me.tlbRecCancella.Name = "tlbRecCancella"
        Me.tlbRecCancella.Visible = True
        '
        'tlbStrumenti
        '
        Me.tlbStrumenti.Caption = "Strumenti"
        Me.tlbStrumenti.Glyph = CType(resources.GetObject("tlbStrumenti.Glyph"), System.Drawing.Image)
        Me.tlbStrumenti.GlyphPath = ""
        Me.tlbStrumenti.Id = 30
        Me.tlbStrumenti.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbImpostaStp), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSeleziona, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbDeseleziona), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbDaDocu, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbDaOrdine), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbDaPacking), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbDaNiente), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRilevaMisure, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbPrnEti, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbPrnAll), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbPrnscreenEti, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbPrnscreenAll), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbAggiungiRighe, True)})
        Me.tlbStrumenti.Name = "tlbStrumenti"
        Me.tlbStrumenti.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        Me.tlbStrumenti.Visible = True
        '
        'tlbImpostaStp
        '
        Me.tlbImpostaStp.Caption = "Imposta stampante"
        Me.tlbImpostaStp.GlyphPath = ""
        Me.tlbImpostaStp.Id = 31
        Me.tlbImpostaStp.Name = "tlbImpostaStp"
        Me.tlbImpostaStp.Visible = True
        '
        'tlbSeleziona
        '
        Me.tlbSeleziona.Caption = "Seleziona tutto"
        Me.tlbSeleziona.GlyphPath = ""
        Me.tlbSeleziona.Id = 32
        Me.tlbSeleziona.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys))
        Me.tlbSeleziona.Name = "tlbSeleziona"
        Me.tlbSeleziona.Visible = True
        '
        'tlbDeseleziona
        '
        Me.tlbDeseleziona.Caption = "Deseleziona tutto"
        Me.tlbDeseleziona.GlyphPath = ""
        Me.tlbDeseleziona.Id = 33
        Me.tlbDeseleziona.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys))
        Me.tlbDeseleziona.Name = "tlbDeseleziona"
        Me.tlbDeseleziona.Visible = True
        '
        'tlbDaDocu
        '
        Me.tlbDaDocu.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.tlbDaDocu.Caption = "Preleva da documento"
        Me.tlbDaDocu.GlyphPath = ""
        Me.tlbDaDocu.Id = 34
        Me.tlbDaDocu.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys))
        Me.tlbDaDocu.Name = "tlbDaDocu"
        Me.tlbDaDocu.Visible = True
        '
        'tlbDaOrdine
        '
        Me.tlbDaOrdine.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.tlbDaOrdine.Caption = "Preleva da ordine"
        Me.tlbDaOrdine.GlyphPath = ""
        Me.tlbDaOrdine.Id = 35
        Me.tlbDaOrdine.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys))
        Me.tlbDaOrdine.Name = "tlbDaOrdine"
        Me.tlbDaOrdine.Visible = True
        '
        'tlbDaPacking
        '
        Me.tlbDaPacking.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.tlbDaPacking.Caption = "Preleva da altra Packing List"
        Me.tlbDaPacking.GlyphPath = ""
        Me.tlbDaPacking.Id = 36
        Me.tlbDaPacking.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys))
        Me.tlbDaPacking.Name = "tlbDaPacking"
        Me.tlbDaPacking.Visible = True
        '
        'tlbDaNiente
        '
        Me.tlbDaNiente.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.tlbDaNiente.Caption = "Non prelevare"
        Me.tlbDaNiente.GlyphPath = ""
        Me.tlbDaNiente.Id = 37
        Me.tlbDaNiente.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys))
        Me.tlbDaNiente.Name = "tlbDaNiente"
        Me.tlbDaNiente.Visible = True
        '
        'tlbRilevaMisure
        '
        Me.tlbRilevaMisure.Caption = "Rileva misure/volume"
        Me.tlbRilevaMisure.GlyphPath = ""
        Me.tlbRilevaMisure.Id = 45
        Me.tlbRilevaMisure.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRileva), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRilevaDaDoc), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbNonRilevare), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbMisurea1)})
        Me.tlbRilevaMisure.Name = "tlbRilevaMisure"
        Me.tlbRilevaMisure.Visible = True
        '
        'tlbRileva
        '
        Me.tlbRileva.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.tlbRileva.Caption = "da articolo"
        Me.tlbRileva.GlyphPath = ""
        Me.tlbRileva.Id = 39
        Me.tlbRileva.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys))
        Me.tlbRileva.Name = "tlbRileva"
        Me.tlbRileva.Visible = True
        '
        'tlbRilevaDaDoc
        '
        Me.tlbRilevaDaDoc.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.tlbRilevaDaDoc.Caption = "da movimenti"
        Me.tlbRilevaDaDoc.GlyphPath = ""
        Me.tlbRilevaDaDoc.Id = 46
        Me.tlbRilevaDaDoc.Name = "tlbRilevaDaDoc"
        Me.tlbRilevaDaDoc.Visible = True
        '
        'tlbNonRilevare
        '
        Me.tlbNonRilevare.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.tlbNonRilevare.Caption = "non rilevare"
        Me.tlbNonRilevare.GlyphPath = ""
        Me.tlbNonRilevare.Id = 47
        Me.tlbNonRilevare.Name = "tlbNonRilevare"
        Me.tlbNonRilevare.Visible = True
        '
        'tlbMisurea1
        '
        Me.tlbMisurea1.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.tlbMisurea1.Caption = "misure a 1, volume a 0"
        Me.tlbMisurea1.GlyphPath = ""
        Me.tlbMisurea1.Id = 48
        Me.tlbMisurea1.Name = "tlbMisurea1"
        Me.tlbMisurea1.Visible = True
        '
        'tlbPrnEti
        '
        Me.tlbPrnEti.Caption = "Stampa etichette"
        Me.tlbPrnEti.GlyphPath = ""
        Me.tlbPrnEti.Id = 40
        Me.tlbPrnEti.Name = "tlbPrnEti"
        Me.tlbPrnEti.Visible = True
        '
        'tlbPrnAll
        '
        Me.tlbPrnAll.Caption = "Stampa entrambe"
        Me.tlbPrnAll.GlyphPath = ""
        Me.tlbPrnAll.Id = 41
        Me.tlbPrnAll.Name = "tlbPrnAll"
        Me.tlbPrnAll.Visible = True
        '
        'tlbPrnscreenEti
        '
        Me.tlbPrnscreenEti.Caption = "Stampa etichette a video"
        Me.tlbPrnscreenEti.GlyphPath = ""
        Me.tlbPrnscreenEti.Id = 42
        Me.tlbPrnscreenEti.Name = "tlbPrnscreenEti"
        Me.tlbPrnscreenEti.Visible = True
        '
        'tlbPrnscreenAll
        '
        Me.tlbPrnscreenAll.Caption = "Stampa entrambe a video"
        Me.tlbPrnscreenAll.GlyphPath = ""
        Me.tlbPrnscreenAll.Id = 43
        Me.tlbPrnscreenAll.Name = "tlbPrnscreenAll"
        Me.tlbPrnscreenAll.Visible = True
        '
        'tlbAggiungiRighe
        '
        Me.tlbAggiungiRighe.Caption = "Aggiungi righe da altro documento"
        Me.tlbAggiungiRighe.GlyphPath = ""
        Me.tlbAggiungiRighe.Id = 45
        Me.tlbAggiungiRighe.Name = "tlbAggiungiRighe"
        Me.tlbAggiungiRighe.NTSIsCheckBox = False
        Me.tlbAggiungiRighe.Visible = True
        '
        'tlbDividi
        '
        Me.tlbDividi.Caption = "Dividi riga"
        Me.tlbDividi.Glyph = CType(resources.GetObject("tlbDividi.Glyph"), System.Drawing.Image)
        Me.tlbDividi.GlyphPath = ""
        Me.tlbDividi.Id = 20
        Me.tlbDividi.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F8), System.Windows.Forms.Keys))
        Me.tlbDividi.Name = "tlbDividi"
        Me.tlbDividi.Visible = True
        '
        'tlbImposta
        '
        Me.tlbImposta.Caption = "Imposta codice/numero pacco sulle righe selezionate "
        Me.tlbImposta.Glyph = CType(resources.GetObject("tlbImposta.Glyph"), System.Drawing.Image)
        Me.tlbImposta.GlyphPath = ""
        Me.tlbImposta.Id = 23
        Me.tlbImposta.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys))
        Me.tlbImposta.Name = "tlbImposta"
        Me.tlbImposta.Visible = True
        '
        'tlbGenera
        '
        Me.tlbGenera.Caption = "Genera codice pacco sulla riga corrente"
        Me.tlbGenera.Glyph = CType(resources.GetObject("tlbGenera.Glyph"), System.Drawing.Image)
        Me.tlbGenera.GlyphPath = ""
        Me.tlbGenera.Id = 24
        Me.tlbGenera.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys))
        Me.tlbGenera.Name = "tlbGenera"
        Me.tlbGenera.Visible = True
        '
        'tlbDuplica
        '
        Me.tlbDuplica.Caption = "Duplica righe selezionate"
        Me.tlbDuplica.Glyph = CType(resources.GetObject("tlbDuplica.Glyph"), System.Drawing.Image)
        Me.tlbDuplica.GlyphPath = ""
        Me.tlbDuplica.Id = 44
        Me.tlbDuplica.Name = "tlbDuplica"
        Me.tlbDuplica.Visible = True
        '
        'tlbStampa
        '
        Me.tlbStampa.Caption = "Stampa"
        Me.tlbStampa.Glyph = CType(resources.GetObject("tlbStampa.Glyph"), System.Drawing.Image)
        Me.tlbStampa.GlyphPath = ""
        Me.tlbStampa.Id = 25
        Me.tlbStampa.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F6)
        Me.tlbStampa.Name = "tlbStampa"
        Me.tlbStampa.Visible = True
        '
        'tlbStampaVideo
        '
        Me.tlbStampaVideo.Caption = "Stampa a video"
        Me.tlbStampaVideo.Glyph = CType(resources.GetObject("tlbStampaVideo.Glyph"), System.Drawing.Image)
        Me.tlbStampaVideo.GlyphPath = ""
        Me.tlbStampaVideo.Id = 26
        Me.tlbStampaVideo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F12)
        Me.tlbStampaVideo.Name = "tlbStampaVideo"
        Me.tlbStampaVideo.Visible = True
        '
        'tlbStampaPDF
        '
        Me.tlbStampaPDF.Caption = "Stampa su PDF"
        Me.tlbStampaPDF.Glyph = CType(resources.GetObject("tlbStampaPDF.Glyph"), System.Drawing.Image)
        Me.tlbStampaPDF.GlyphPath = ""
        Me.tlbStampaPDF.Id = 27
        Me.tlbStampaPDF.Name = "tlbStampaPDF"
        Me.tlbStampaPDF.Visible = True
        '
        'tlbGuida
        '
        Me.tlbGuida.Caption = "Guida"
        Me.tlbGuida.Glyph = CType(resources.GetObject("tlbGuida.Glyph"), System.Drawing.Image)
        Me.tlbGuida.GlyphPath = ""
        Me.tlbGuida.Id = 11
        Me.tlbGuida.Name = "tlbGuida"
        Me.tlbGuida.Visible = True
        '
        'tlbEsci
        '
        Me.tlbEsci.Caption = "Esci"
        Me.tlbEsci.Glyph = CType(resources.GetObject("tlbEsci.Glyph"), System.Drawing.Image)
        Me.tlbEsci.GlyphPath = ""
        Me.tlbEsci.Id = 12
        Me.tlbEsci.Name = "tlbEsci"
        Me.tlbEsci.Visible = True
        '
        'tsPack
        '
        Me.tsPack.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsPack.Location = New System.Drawing.Point(12, 23)
        Me.tsPack.Name = "tsPack"
        Me.tsPack.SelectedTabPage = Me.tsTestata
        Me.tsPack.Size = New System.Drawing.Size(602, 235)
        Me.tsPack.TabIndex = 9
        Me.tsPack.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tsTestata, Me.tsCorpo, Me.tsPiede, Me.tsNote})
        Me.tsPack.Text = "NtsTabControl1"
        '
        'tsTestata
        '
        Me.tsTestata.AllowDrop = True
        Me.tsTestata.Appearance.Header.Font = New System.Drawing.Font("Tahoma", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.tsTestata.Appearance.Header.Options.UseFont = True
        Me.tsTestata.Controls.Add(Me.pnTestata)
        Me.tsTestata.Enable = True
        Me.tsTestata.Name = "tsTestata"
        Me.tsTestata.Size = New System.Drawing.Size(593, 205)
        Me.tsTestata.Text = "Testata"
        '
        'pnTestata
        '
        Me.pnTestata.AllowDrop = True
        Me.pnTestata.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnTestata.Appearance.Options.UseBackColor = True
        Me.pnTestata.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnTestata.Controls.Add(Me.fmDadocu)
        Me.pnTestata.Controls.Add(Me.edTp_riferim)
        Me.pnTestata.Controls.Add(Me.edTp_conto)
        Me.pnTestata.Controls.Add(Me.edTp_datdoc)
        Me.pnTestata.Controls.Add(Me.lbDescrizione)
        Me.pnTestata.Controls.Add(Me.lbRiferimenti)
        Me.pnTestata.Controls.Add(Me.lbClifor)
        Me.pnTestata.Controls.Add(Me.lbDatdoc)
        Me.pnTestata.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnTestata.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnTestata.Location = New System.Drawing.Point(0, 0)
        Me.pnTestata.Name = "pnTestata"
        Me.pnTestata.NTSActiveTrasparency = True
        Me.pnTestata.Size = New System.Drawing.Size(593, 205)
        Me.pnTestata.TabIndex = 0
        Me.pnTestata.Text = "NtsPanel1"
        '
        'fmDadocu
        '
        Me.fmDadocu.AllowDrop = True
        Me.fmDadocu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fmDadocu.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmDadocu.Appearance.Options.UseBackColor = True
        Me.fmDadocu.Controls.Add(Me.lbDesctipo)
        Me.fmDadocu.Controls.Add(Me.edTp_mmnumdoc)
        Me.fmDadocu.Controls.Add(Me.edTp_mmserie)
        Me.fmDadocu.Controls.Add(Me.edTp_mmtipork)
        Me.fmDadocu.Controls.Add(Me.edTp_mmanno)
        Me.fmDadocu.Controls.Add(Me.lbBarra)
        Me.fmDadocu.Controls.Add(Me.lbSerie)
        Me.fmDadocu.Controls.Add(Me.lbTipo)
        Me.fmDadocu.Controls.Add(Me.lbAnno)
        Me.fmDadocu.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmDadocu.Location = New System.Drawing.Point(307, 97)
        Me.fmDadocu.Name = "fmDadocu"
        Me.fmDadocu.Size = New System.Drawing.Size(279, 104)
        Me.fmDadocu.TabIndex = 7
        Me.fmDadocu.Text = "Relativo al documento:"
        '
        'lbDesctipo
        '
        Me.lbDesctipo.BackColor = System.Drawing.Color.Transparent
        Me.lbDesctipo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDesctipo.Location = New System.Drawing.Point(137, 49)
        Me.lbDesctipo.Name = "lbDesctipo"
        Me.lbDesctipo.NTSDbField = ""
        Me.lbDesctipo.Size = New System.Drawing.Size(131, 20)
        Me.lbDesctipo.TabIndex = 8
        Me.lbDesctipo.Tooltip = ""
        Me.lbDesctipo.UseMnemonic = False
        '
        'edTp_mmnumdoc
        '
        Me.edTp_mmnumdoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTp_mmnumdoc.Enabled = False
        Me.edTp_mmnumdoc.Location = New System.Drawing.Point(153, 76)
        Me.edTp_mmnumdoc.Name = "edTp_mmnumdoc"
        Me.edTp_mmnumdoc.NTSDbField = ""
        Me.edTp_mmnumdoc.NTSFormat = "0"
        Me.edTp_mmnumdoc.NTSForzaVisZoom = False
        Me.edTp_mmnumdoc.NTSOldValue = ""
        Me.edTp_mmnumdoc.Properties.Appearance.Options.UseTextOptions = True
        Me.edTp_mmnumdoc.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTp_mmnumdoc.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTp_mmnumdoc.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTp_mmnumdoc.Properties.AutoHeight = False
        Me.edTp_mmnumdoc.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edTp_mmnumdoc.Properties.MaxLength = 65536
        Me.edTp_mmnumdoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTp_mmnumdoc.Size = New System.Drawing.Size(115, 20)
        Me.edTp_mmnumdoc.TabIndex = 7
        '
        'edTp_mmserie
        '
        Me.edTp_mmserie.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTp_mmserie.Enabled = False
        Me.edTp_mmserie.Location = New System.Drawing.Point(83, 76)
        Me.edTp_mmserie.Name = "edTp_mmserie"
        Me.edTp_mmserie.NTSDbField = ""
        Me.edTp_mmserie.NTSForzaVisZoom = False
        Me.edTp_mmserie.NTSOldValue = ""
        Me.edTp_mmserie.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTp_mmserie.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTp_mmserie.Properties.AutoHeight = False
        Me.edTp_mmserie.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edTp_mmserie.Properties.MaxLength = 65536
        Me.edTp_mmserie.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTp_mmserie.Size = New System.Drawing.Size(47, 20)
        Me.edTp_mmserie.TabIndex = 6
        '
        'edTp_mmtipork
        '
        Me.edTp_mmtipork.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTp_mmtipork.Enabled = False
        Me.edTp_mmtipork.Location = New System.Drawing.Point(83, 49)
        Me.edTp_mmtipork.Name = "edTp_mmtipork"
        Me.edTp_mmtipork.NTSDbField = ""
        Me.edTp_mmtipork.NTSForzaVisZoom = False
        Me.edTp_mmtipork.NTSOldValue = ""
        Me.edTp_mmtipork.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTp_mmtipork.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTp_mmtipork.Properties.AutoHeight = False
        Me.edTp_mmtipork.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edTp_mmtipork.Properties.MaxLength = 65536
        Me.edTp_mmtipork.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTp_mmtipork.Size = New System.Drawing.Size(47, 20)
        Me.edTp_mmtipork.TabIndex = 5
        '
        'edTp_mmanno
        '
        Me.edTp_mmanno.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTp_mmanno.EditValue = ""
        Me.edTp_mmanno.Enabled = False
        Me.edTp_mmanno.Location = New System.Drawing.Point(83, 23)
        Me.edTp_mmanno.Name = "edTp_mmanno"
        Me.edTp_mmanno.NTSDbField = ""
        Me.edTp_mmanno.NTSFormat = "0"
        Me.edTp_mmanno.NTSForzaVisZoom = False
        Me.edTp_mmanno.NTSOldValue = "0"
        Me.edTp_mmanno.Properties.Appearance.Options.UseTextOptions = True
        Me.edTp_mmanno.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTp_mmanno.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTp_mmanno.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTp_mmanno.Properties.AutoHeight = False
        Me.edTp_mmanno.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edTp_mmanno.Properties.MaxLength = 65536
        Me.edTp_mmanno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTp_mmanno.Size = New System.Drawing.Size(47, 20)
        Me.edTp_mmanno.TabIndex = 4
        '
        'lbBarra
        '
        Me.lbBarra.AutoSize = True
        Me.lbBarra.BackColor = System.Drawing.Color.Transparent
        Me.lbBarra.Location = New System.Drawing.Point(136, 79)
        Me.lbBarra.Name = "lbBarra"
        Me.lbBarra.NTSDbField = ""
        Me.lbBarra.Size = New System.Drawing.Size(11, 13)
        Me.lbBarra.TabIndex = 3
        Me.lbBarra.Text = "/"
        Me.lbBarra.Tooltip = ""
        Me.lbBarra.UseMnemonic = False
        '
        'lbSerie
        '
        Me.lbSerie.AutoSize = True
        Me.lbSerie.BackColor = System.Drawing.Color.Transparent
        Me.lbSerie.Location = New System.Drawing.Point(5, 79)
        Me.lbSerie.Name = "lbSerie"
        Me.lbSerie.NTSDbField = ""
        Me.lbSerie.Size = New System.Drawing.Size(72, 13)
        Me.lbSerie.TabIndex = 2
        Me.lbSerie.Text = "Serie/Numero"
        Me.lbSerie.Tooltip = ""
        Me.lbSerie.UseMnemonic = False
        '
        'lbTipo
        '
        Me.lbTipo.AutoSize = True
        Me.lbTipo.BackColor = System.Drawing.Color.Transparent
        Me.lbTipo.Location = New System.Drawing.Point(5, 52)
        Me.lbTipo.Name = "lbTipo"
        Me.lbTipo.NTSDbField = ""
        Me.lbTipo.Size = New System.Drawing.Size(27, 13)
        Me.lbTipo.TabIndex = 1
        Me.lbTipo.Text = "Tipo"
        Me.lbTipo.Tooltip = ""
        Me.lbTipo.UseMnemonic = False
        '
        'lbAnno
        '
        Me.lbAnno.AutoSize = True
        Me.lbAnno.BackColor = System.Drawing.Color.Transparent
        Me.lbAnno.Location = New System.Drawing.Point(5, 26)
        Me.lbAnno.Name = "lbAnno"
        Me.lbAnno.NTSDbField = ""
        Me.lbAnno.Size = New System.Drawing.Size(32, 13)
        Me.lbAnno.TabIndex = 0
        Me.lbAnno.Text = "Anno"
        Me.lbAnno.Tooltip = ""
        Me.lbAnno.UseMnemonic = False
        '
        'edTp_riferim
        '
        Me.edTp_riferim.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.edTp_riferim.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTp_riferim.Location = New System.Drawing.Point(95, 71)
        Me.edTp_riferim.Name = "edTp_riferim"
        Me.edTp_riferim.NTSDbField = ""
        Me.edTp_riferim.NTSForzaVisZoom = False
        Me.edTp_riferim.NTSOldValue = ""
        Me.edTp_riferim.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTp_riferim.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTp_riferim.Properties.AutoHeight = False
        Me.edTp_riferim.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edTp_riferim.Properties.MaxLength = 65536
        Me.edTp_riferim.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTp_riferim.Size = New System.Drawing.Size(491, 20)
        Me.edTp_riferim.TabIndex = 6
        '
        'edTp_conto
        '
        Me.edTp_conto.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTp_conto.EditValue = "0"
        Me.edTp_conto.Location = New System.Drawing.Point(95, 33)
        Me.edTp_conto.Name = "edTp_conto"
        Me.edTp_conto.NTSDbField = ""
        Me.edTp_conto.NTSFormat = "0"
        Me.edTp_conto.NTSForzaVisZoom = False
        Me.edTp_conto.NTSOldValue = ""
        Me.edTp_conto.Properties.Appearance.Options.UseTextOptions = True
        Me.edTp_conto.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTp_conto.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTp_conto.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTp_conto.Properties.AutoHeight = False
        Me.edTp_conto.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edTp_conto.Properties.MaxLength = 65536
        Me.edTp_conto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTp_conto.Size = New System.Drawing.Size(100, 20)
        Me.edTp_conto.TabIndex = 5
        '
        'edTp_datdoc
        '
        Me.edTp_datdoc.Cursor = System.Windows.Forms.Cursors.Hand
        Me.edTp_datdoc.Location = New System.Drawing.Point(95, 7)
        Me.edTp_datdoc.Name = "edTp_datdoc"
        Me.edTp_datdoc.NTSDbField = ""
        Me.edTp_datdoc.NTSForzaVisZoom = False
        Me.edTp_datdoc.NTSOldValue = ""
        Me.edTp_datdoc.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTp_datdoc.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTp_datdoc.Properties.AutoHeight = False
        Me.edTp_datdoc.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edTp_datdoc.Properties.MaxLength = 65536
        Me.edTp_datdoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTp_datdoc.Size = New System.Drawing.Size(100, 20)
        Me.edTp_datdoc.TabIndex = 4
        '
        'lbDescrizione
        '
        Me.lbDescrizione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbDescrizione.BackColor = System.Drawing.Color.Transparent
        Me.lbDescrizione.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDescrizione.Location = New System.Drawing.Point(201, 7)
        Me.lbDescrizione.Name = "lbDescrizione"
        Me.lbDescrizione.NTSDbField = ""
        Me.lbDescrizione.Size = New System.Drawing.Size(385, 61)
        Me.lbDescrizione.TabIndex = 3
        Me.lbDescrizione.Tooltip = ""
        Me.lbDescrizione.UseMnemonic = False
        '
        'lbRiferimenti
        '
        Me.lbRiferimenti.AutoSize = True
        Me.lbRiferimenti.BackColor = System.Drawing.Color.Transparent
        Me.lbRiferimenti.Location = New System.Drawing.Point(3, 74)
        Me.lbRiferimenti.Name = "lbRiferimenti"
        Me.lbRiferimenti.NTSDbField = ""
        Me.lbRiferimenti.Size = New System.Drawing.Size(58, 13)
        Me.lbRiferimenti.TabIndex = 2
        Me.lbRiferimenti.Text = "Riferimenti"
        Me.lbRiferimenti.Tooltip = ""
        Me.lbRiferimenti.UseMnemonic = False
        '
        'lbClifor
        '
        Me.lbClifor.AutoSize = True
        Me.lbClifor.BackColor = System.Drawing.Color.Transparent
        Me.lbClifor.Location = New System.Drawing.Point(3, 33)
        Me.lbClifor.Name = "lbClifor"
        Me.lbClifor.NTSDbField = ""
        Me.lbClifor.Size = New System.Drawing.Size(88, 13)
        Me.lbClifor.TabIndex = 1
        Me.lbClifor.Text = "Cliente/Fornitore"
        Me.lbClifor.Tooltip = ""
        Me.lbClifor.UseMnemonic = False
        '
        'lbDatdoc
        '
        Me.lbDatdoc.AutoSize = True
        Me.lbDatdoc.BackColor = System.Drawing.Color.Transparent
        Me.lbDatdoc.Location = New System.Drawing.Point(3, 10)
        Me.lbDatdoc.Name = "lbDatdoc"
        Me.lbDatdoc.NTSDbField = ""
        Me.lbDatdoc.Size = New System.Drawing.Size(86, 13)
        Me.lbDatdoc.TabIndex = 0
        Me.lbDatdoc.Text = "Data documento"
        Me.lbDatdoc.Tooltip = ""
        Me.lbDatdoc.UseMnemonic = False
        '
        'tsCorpo
        '
        Me.tsCorpo.AllowDrop = True
        Me.tsCorpo.Controls.Add(Me.pnCorpo)
        Me.tsCorpo.Enable = True
        Me.tsCorpo.Name = "tsCorpo"
        Me.tsCorpo.Size = New System.Drawing.Size(593, 205)
        Me.tsCorpo.Text = "Corpo"
        '
        'pnCorpo
        '
        Me.pnCorpo.AllowDrop = True
        Me.pnCorpo.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnCorpo.Appearance.Options.UseBackColor = True
        Me.pnCorpo.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnCorpo.Controls.Add(Me.grPack)
        Me.pnCorpo.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnCorpo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnCorpo.Location = New System.Drawing.Point(0, 0)
        Me.pnCorpo.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
        Me.pnCorpo.LookAndFeel.UseDefaultLookAndFeel = False
        Me.pnCorpo.Name = "pnCorpo"
        Me.pnCorpo.NTSActiveTrasparency = True
        Me.pnCorpo.Size = New System.Drawing.Size(593, 205)
        Me.pnCorpo.TabIndex = 0
        Me.pnCorpo.Text = "NtsPanel1"
        '
        'grPack
        '
        Me.grPack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grPack.EmbeddedNavigator.Name = ""
        Me.grPack.Location = New System.Drawing.Point(0, 0)
        Me.grPack.MainView = Me.grvPack
        Me.grPack.Name = "grPack"
        Me.grPack.Size = New System.Drawing.Size(593, 205)
        Me.grPack.TabIndex = 0
        Me.grPack.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvPack})
        '
        'grvPack
        '
        Me.grvPack.ActiveFilterEnabled = False
        Me.grvPack.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.xx_selez, Me.mp_riga, Me.mp_numpack, Me.mp_despack, Me.mp_codart, Me.mp_descr, Me.mp_unmis, Me.mp_colli, Me.mp_ump, Me.mp_quant, Me.mp_matric, Me.mp_peso, Me.mp_pesonetto, Me.xx_lottox, Me.mp_codvuo, Me.mp_note, Me.mp_misura1, Me.mp_misura2, Me.mp_misura3, Me.mp_ultagg, Me.mp_mmtipork, Me.mp_mmanno, Me.mp_mmserie, Me.mp_mmnumdoc, Me.mp_mmriga, Me.mp_volume, Me.mp_desint, Me.mp_code, Me.mp_datscad, Me.mp_anno, Me.mp_serie, Me.mp_numdoc, Me.mp_tctaglia, Me.mp_indtagl, Me.mp_idpallet})
        Me.grvPack.CustomizationFormBounds = New System.Drawing.Rectangle(680, 326, 208, 170)
        Me.grvPack.Enabled = True
        Me.grvPack.GridControl = Me.grPack
        Me.grvPack.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
        Me.grvPack.MinRowHeight = 14
        Me.grvPack.Name = "grvPack"
        Me.grvPack.NTSAllowDelete = True
        Me.grvPack.NTSAllowInsert = True
        Me.grvPack.NTSAllowUpdate = True
        Me.grvPack.NTSMenuContext = Nothing
        Me.grvPack.OptionsCustomization.AllowRowSizing = True
        Me.grvPack.OptionsFilter.AllowFilterEditor = False
        Me.grvPack.OptionsNavigation.EnterMoveNextColumn = True
        Me.grvPack.OptionsNavigation.UseTabKey = False
        Me.grvPack.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.grvPack.OptionsView.ColumnAutoWidth = False
        Me.grvPack.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.grvPack.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvPack.OptionsView.ShowGroupPanel = False
        Me.grvPack.RowHeight = 14
        '
        'xx_selez
        '
        Me.xx_selez.AppearanceCell.Options.UseBackColor = True
        Me.xx_selez.AppearanceCell.Options.UseTextOptions = True
        Me.xx_selez.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_selez.AppearanceHeader.Options.UseTextOptions = True
        Me.xx_selez.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.xx_selez.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.xx_selez.Caption = "Sel."
        Me.xx_selez.Enabled = True
        Me.xx_selez.FieldName = "xx_selez"
        Me.xx_selez.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_selez.Name = "xx_selez"
        Me.xx_selez.NTSRepositoryComboBox = Nothing
        Me.xx_selez.NTSRepositoryItemCheck = Nothing
        Me.xx_selez.NTSRepositoryItemMemo = Nothing
        Me.xx_selez.NTSRepositoryItemText = Nothing
        Me.xx_selez.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_selez.OptionsFilter.AllowFilter = False
        Me.xx_selez.Visible = True
        Me.xx_selez.VisibleIndex = 0
        Me.xx_selez.Width = 40
        '
        'mp_riga
        '
        Me.mp_riga.AppearanceCell.Options.UseBackColor = True
        Me.mp_riga.AppearanceCell.Options.UseTextOptions = True
        Me.mp_riga.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_riga.Caption = "Riga"
        Me.mp_riga.Enabled = False
        Me.mp_riga.FieldName = "mp_riga"
        Me.mp_riga.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_riga.Name = "mp_riga"
        Me.mp_riga.NTSRepositoryComboBox = Nothing
        Me.mp_riga.NTSRepositoryItemCheck = Nothing
        Me.mp_riga.NTSRepositoryItemMemo = Nothing
        Me.mp_riga.NTSRepositoryItemText = Nothing
        Me.mp_riga.OptionsColumn.AllowEdit = False
        Me.mp_riga.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_riga.OptionsColumn.ReadOnly = True
        Me.mp_riga.OptionsFilter.AllowFilter = False
        Me.mp_riga.Visible = True
        Me.mp_riga.VisibleIndex = 1
        Me.mp_riga.Width = 70
        '
        'mp_numpack
        '
        Me.mp_numpack.AppearanceCell.Options.UseBackColor = True
        Me.mp_numpack.AppearanceCell.Options.UseTextOptions = True
        Me.mp_numpack.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_numpack.Caption = "Codice pacco"
        Me.mp_numpack.Enabled = True
        Me.mp_numpack.FieldName = "mp_numpack"
        Me.mp_numpack.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_numpack.Name = "mp_numpack"
        Me.mp_numpack.NTSRepositoryComboBox = Nothing
        Me.mp_numpack.NTSRepositoryItemCheck = Nothing
        Me.mp_numpack.NTSRepositoryItemMemo = Nothing
        Me.mp_numpack.NTSRepositoryItemText = Nothing
        Me.mp_numpack.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_numpack.OptionsFilter.AllowFilter = False
        Me.mp_numpack.Visible = True
        Me.mp_numpack.VisibleIndex = 2
        Me.mp_numpack.Width = 70
        '
        'mp_despack
        '
        Me.mp_despack.AppearanceCell.Options.UseBackColor = True
        Me.mp_despack.AppearanceCell.Options.UseTextOptions = True
        Me.mp_despack.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_despack.Caption = "Descrizione pacco"
        Me.mp_despack.Enabled = True
        Me.mp_despack.FieldName = "mp_despack"
        Me.mp_despack.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_despack.Name = "mp_despack"
        Me.mp_despack.NTSRepositoryComboBox = Nothing
        Me.mp_despack.NTSRepositoryItemCheck = Nothing
        Me.mp_despack.NTSRepositoryItemMemo = Nothing
        Me.mp_despack.NTSRepositoryItemText = Nothing
        Me.mp_despack.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_despack.OptionsFilter.AllowFilter = False
        Me.mp_despack.Visible = True
        Me.mp_despack.VisibleIndex = 3
        Me.mp_despack.Width = 70
        '
        'mp_codart
        '
        Me.mp_codart.AppearanceCell.Options.UseBackColor = True
        Me.mp_codart.AppearanceCell.Options.UseTextOptions = True
        Me.mp_codart.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_codart.Caption = "Codice articolo"
        Me.mp_codart.Enabled = True
        Me.mp_codart.FieldName = "mp_codart"
        Me.mp_codart.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_codart.Name = "mp_codart"
        Me.mp_codart.NTSRepositoryComboBox = Nothing
        Me.mp_codart.NTSRepositoryItemCheck = Nothing
        Me.mp_codart.NTSRepositoryItemMemo = Nothing
        Me.mp_codart.NTSRepositoryItemText = Nothing
        Me.mp_codart.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_codart.OptionsFilter.AllowFilter = False
        Me.mp_codart.Visible = True
        Me.mp_codart.VisibleIndex = 4
        Me.mp_codart.Width = 70
        '
        'mp_descr
        '
        Me.mp_descr.AppearanceCell.Options.UseBackColor = True
        Me.mp_descr.AppearanceCell.Options.UseTextOptions = True
        Me.mp_descr.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_descr.Caption = "Descrizione"
        Me.mp_descr.Enabled = True
        Me.mp_descr.FieldName = "mp_descr"
        Me.mp_descr.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_descr.Name = "mp_descr"
        Me.mp_descr.NTSRepositoryComboBox = Nothing
        Me.mp_descr.NTSRepositoryItemCheck = Nothing
        Me.mp_descr.NTSRepositoryItemMemo = Nothing
        Me.mp_descr.NTSRepositoryItemText = Nothing
        Me.mp_descr.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_descr.OptionsFilter.AllowFilter = False
        Me.mp_descr.Visible = True
        Me.mp_descr.VisibleIndex = 5
        Me.mp_descr.Width = 70
        '
        'mp_unmis
        '
        Me.mp_unmis.AppearanceCell.Options.UseBackColor = True
        Me.mp_unmis.AppearanceCell.Options.UseTextOptions = True
        Me.mp_unmis.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_unmis.Caption = "U.M."
        Me.mp_unmis.Enabled = True
        Me.mp_unmis.FieldName = "mp_unmis"
        Me.mp_unmis.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_unmis.Name = "mp_unmis"
        Me.mp_unmis.NTSRepositoryComboBox = Nothing
        Me.mp_unmis.NTSRepositoryItemCheck = Nothing
        Me.mp_unmis.NTSRepositoryItemMemo = Nothing
        Me.mp_unmis.NTSRepositoryItemText = Nothing
        Me.mp_unmis.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_unmis.OptionsFilter.AllowFilter = False
        Me.mp_unmis.Visible = True
        Me.mp_unmis.VisibleIndex = 6
        Me.mp_unmis.Width = 70
        '
        'mp_colli
        '
        Me.mp_colli.AppearanceCell.Options.UseBackColor = True
        Me.mp_colli.AppearanceCell.Options.UseTextOptions = True
        Me.mp_colli.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_colli.Caption = "Colli"
        Me.mp_colli.Enabled = True
        Me.mp_colli.FieldName = "mp_colli"
        Me.mp_colli.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_colli.Name = "mp_colli"
        Me.mp_colli.NTSRepositoryComboBox = Nothing
        Me.mp_colli.NTSRepositoryItemCheck = Nothing
        Me.mp_colli.NTSRepositoryItemMemo = Nothing
        Me.mp_colli.NTSRepositoryItemText = Nothing
        Me.mp_colli.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_colli.OptionsFilter.AllowFilter = False
        Me.mp_colli.Visible = True
        Me.mp_colli.VisibleIndex = 7
        Me.mp_colli.Width = 70
        '
        'mp_ump
        '
        Me.mp_ump.AppearanceCell.Options.UseBackColor = True
        Me.mp_ump.AppearanceCell.Options.UseTextOptions = True
        Me.mp_ump.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_ump.Caption = "U.M.P."
        Me.mp_ump.Enabled = True
        Me.mp_ump.FieldName = "mp_ump"
        Me.mp_ump.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_ump.Name = "mp_ump"
        Me.mp_ump.NTSRepositoryComboBox = Nothing
        Me.mp_ump.NTSRepositoryItemCheck = Nothing
        Me.mp_ump.NTSRepositoryItemMemo = Nothing
        Me.mp_ump.NTSRepositoryItemText = Nothing
        Me.mp_ump.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_ump.OptionsFilter.AllowFilter = False
        Me.mp_ump.Visible = True
        Me.mp_ump.VisibleIndex = 8
        Me.mp_ump.Width = 70
        '
        'mp_quant
        '
        Me.mp_quant.AppearanceCell.Options.UseBackColor = True
        Me.mp_quant.AppearanceCell.Options.UseTextOptions = True
        Me.mp_quant.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_quant.Caption = "Quantità"
        Me.mp_quant.Enabled = True
        Me.mp_quant.FieldName = "mp_quant"
        Me.mp_quant.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_quant.Name = "mp_quant"
        Me.mp_quant.NTSRepositoryComboBox = Nothing
        Me.mp_quant.NTSRepositoryItemCheck = Nothing
        Me.mp_quant.NTSRepositoryItemMemo = Nothing
        Me.mp_quant.NTSRepositoryItemText = Nothing
        Me.mp_quant.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_quant.OptionsFilter.AllowFilter = False
        Me.mp_quant.Visible = True
        Me.mp_quant.VisibleIndex = 9
        Me.mp_quant.Width = 70
        '
        'mp_matric
        '
        Me.mp_matric.AppearanceCell.Options.UseBackColor = True
        Me.mp_matric.AppearanceCell.Options.UseTextOptions = True
        Me.mp_matric.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_matric.Caption = "Matricola"
        Me.mp_matric.Enabled = True
        Me.mp_matric.FieldName = "mp_matric"
        Me.mp_matric.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_matric.Name = "mp_matric"
        Me.mp_matric.NTSRepositoryComboBox = Nothing
        Me.mp_matric.NTSRepositoryItemCheck = Nothing
        Me.mp_matric.NTSRepositoryItemMemo = Nothing
        Me.mp_matric.NTSRepositoryItemText = Nothing
        Me.mp_matric.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_matric.OptionsFilter.AllowFilter = False
        Me.mp_matric.Visible = True
        Me.mp_matric.VisibleIndex = 10
        Me.mp_matric.Width = 70
        '
        'mp_peso
        '
        Me.mp_peso.AppearanceCell.Options.UseBackColor = True
        Me.mp_peso.AppearanceCell.Options.UseTextOptions = True
        Me.mp_peso.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_peso.Caption = "Peso"
        Me.mp_peso.Enabled = True
        Me.mp_peso.FieldName = "mp_peso"
        Me.mp_peso.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_peso.Name = "mp_peso"
        Me.mp_peso.NTSRepositoryComboBox = Nothing
        Me.mp_peso.NTSRepositoryItemCheck = Nothing
        Me.mp_peso.NTSRepositoryItemMemo = Nothing
        Me.mp_peso.NTSRepositoryItemText = Nothing
        Me.mp_peso.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_peso.OptionsFilter.AllowFilter = False
        Me.mp_peso.Visible = True
        Me.mp_peso.VisibleIndex = 11
        Me.mp_peso.Width = 70
        '
        'mp_pesonetto
        '
        Me.mp_pesonetto.AppearanceCell.Options.UseBackColor = True
        Me.mp_pesonetto.AppearanceCell.Options.UseTextOptions = True
        Me.mp_pesonetto.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_pesonetto.Caption = "Peso netto"
        Me.mp_pesonetto.Enabled = True
        Me.mp_pesonetto.FieldName = "mp_pesonetto"
        Me.mp_pesonetto.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_pesonetto.Name = "mp_pesonetto"
        Me.mp_pesonetto.NTSRepositoryComboBox = Nothing
        Me.mp_pesonetto.NTSRepositoryItemCheck = Nothing
        Me.mp_pesonetto.NTSRepositoryItemMemo = Nothing
        Me.mp_pesonetto.NTSRepositoryItemText = Nothing
        Me.mp_pesonetto.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_pesonetto.OptionsFilter.AllowFilter = False
        Me.mp_pesonetto.Visible = True
        Me.mp_pesonetto.VisibleIndex = 12
        Me.mp_pesonetto.Width = 70
        '
        'xx_lottox
        '
        Me.xx_lottox.AppearanceCell.Options.UseBackColor = True
        Me.xx_lottox.AppearanceCell.Options.UseTextOptions = True
        Me.xx_lottox.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_lottox.Caption = "Lotto"
        Me.xx_lottox.Enabled = True
        Me.xx_lottox.FieldName = "xx_lottox"
        Me.xx_lottox.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_lottox.Name = "xx_lottox"
        Me.xx_lottox.NTSRepositoryComboBox = Nothing
        Me.xx_lottox.NTSRepositoryItemCheck = Nothing
        Me.xx_lottox.NTSRepositoryItemMemo = Nothing
        Me.xx_lottox.NTSRepositoryItemText = Nothing
        Me.xx_lottox.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_lottox.OptionsFilter.AllowFilter = False
        Me.xx_lottox.Visible = True
        Me.xx_lottox.VisibleIndex = 13
        Me.xx_lottox.Width = 70
        '
        'mp_codvuo
        '
        Me.mp_codvuo.AppearanceCell.Options.UseBackColor = True
        Me.mp_codvuo.AppearanceCell.Options.UseTextOptions = True
        Me.mp_codvuo.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_codvuo.Caption = "Cod. cont."
        Me.mp_codvuo.Enabled = True
        Me.mp_codvuo.FieldName = "mp_codvuo"
        Me.mp_codvuo.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_codvuo.Name = "mp_codvuo"
        Me.mp_codvuo.NTSRepositoryComboBox = Nothing
        Me.mp_codvuo.NTSRepositoryItemCheck = Nothing
        Me.mp_codvuo.NTSRepositoryItemMemo = Nothing
        Me.mp_codvuo.NTSRepositoryItemText = Nothing
        Me.mp_codvuo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_codvuo.OptionsFilter.AllowFilter = False
        Me.mp_codvuo.Visible = True
        Me.mp_codvuo.VisibleIndex = 14
        Me.mp_codvuo.Width = 70
        '
        'mp_note
        '
        Me.mp_note.AppearanceCell.Options.UseBackColor = True
        Me.mp_note.AppearanceCell.Options.UseTextOptions = True
        Me.mp_note.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_note.Caption = "Note"
        Me.mp_note.Enabled = True
        Me.mp_note.FieldName = "mp_note"
        Me.mp_note.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_note.Name = "mp_note"
        Me.mp_note.NTSRepositoryComboBox = Nothing
        Me.mp_note.NTSRepositoryItemCheck = Nothing
        Me.mp_note.NTSRepositoryItemMemo = Nothing
        Me.mp_note.NTSRepositoryItemText = Nothing
        Me.mp_note.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_note.OptionsFilter.AllowFilter = False
        Me.mp_note.Visible = True
        Me.mp_note.VisibleIndex = 15
        Me.mp_note.Width = 70
        '
        'mp_misura1
        '
        Me.mp_misura1.AppearanceCell.Options.UseBackColor = True
        Me.mp_misura1.AppearanceCell.Options.UseTextOptions = True
        Me.mp_misura1.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_misura1.Caption = "Misura 1"
        Me.mp_misura1.Enabled = True
        Me.mp_misura1.FieldName = "mp_misura1"
        Me.mp_misura1.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_misura1.Name = "mp_misura1"
        Me.mp_misura1.NTSRepositoryComboBox = Nothing
        Me.mp_misura1.NTSRepositoryItemCheck = Nothing
        Me.mp_misura1.NTSRepositoryItemMemo = Nothing
        Me.mp_misura1.NTSRepositoryItemText = Nothing
        Me.mp_misura1.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_misura1.OptionsFilter.AllowFilter = False
        Me.mp_misura1.Visible = True
        Me.mp_misura1.VisibleIndex = 16
        Me.mp_misura1.Width = 70
        '
        'mp_misura2
        '
        Me.mp_misura2.AppearanceCell.Options.UseBackColor = True
        Me.mp_misura2.AppearanceCell.Options.UseTextOptions = True
        Me.mp_misura2.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_misura2.Caption = "Misura 2"
        Me.mp_misura2.Enabled = True
        Me.mp_misura2.FieldName = "mp_misura2"
        Me.mp_misura2.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_misura2.Name = "mp_misura2"
        Me.mp_misura2.NTSRepositoryComboBox = Nothing
        Me.mp_misura2.NTSRepositoryItemCheck = Nothing
        Me.mp_misura2.NTSRepositoryItemMemo = Nothing
        Me.mp_misura2.NTSRepositoryItemText = Nothing
        Me.mp_misura2.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_misura2.OptionsFilter.AllowFilter = False
        Me.mp_misura2.Visible = True
        Me.mp_misura2.VisibleIndex = 17
        Me.mp_misura2.Width = 70
        '
        'mp_misura3
        '
        Me.mp_misura3.AppearanceCell.Options.UseBackColor = True
        Me.mp_misura3.AppearanceCell.Options.UseTextOptions = True
        Me.mp_misura3.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_misura3.Caption = "Misura 3"
        Me.mp_misura3.Enabled = True
        Me.mp_misura3.FieldName = "mp_misura3"
        Me.mp_misura3.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_misura3.Name = "mp_misura3"
        Me.mp_misura3.NTSRepositoryComboBox = Nothing
        Me.mp_misura3.NTSRepositoryItemCheck = Nothing
        Me.mp_misura3.NTSRepositoryItemMemo = Nothing
        Me.mp_misura3.NTSRepositoryItemText = Nothing
        Me.mp_misura3.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_misura3.OptionsFilter.AllowFilter = False
        Me.mp_misura3.Visible = True
        Me.mp_misura3.VisibleIndex = 18
        Me.mp_misura3.Width = 70
        '
        'mp_ultagg
        '
        Me.mp_ultagg.AppearanceCell.Options.UseBackColor = True
        Me.mp_ultagg.AppearanceCell.Options.UseTextOptions = True
        Me.mp_ultagg.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_ultagg.Caption = "Data ult. agg."
        Me.mp_ultagg.Enabled = False
        Me.mp_ultagg.FieldName = "mp_ultagg"
        Me.mp_ultagg.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_ultagg.Name = "mp_ultagg"
        Me.mp_ultagg.NTSRepositoryComboBox = Nothing
        Me.mp_ultagg.NTSRepositoryItemCheck = Nothing
        Me.mp_ultagg.NTSRepositoryItemMemo = Nothing
        Me.mp_ultagg.NTSRepositoryItemText = Nothing
        Me.mp_ultagg.OptionsColumn.AllowEdit = False
        Me.mp_ultagg.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_ultagg.OptionsColumn.ReadOnly = True
        Me.mp_ultagg.OptionsFilter.AllowFilter = False
        Me.mp_ultagg.Visible = True
        Me.mp_ultagg.VisibleIndex = 19
        Me.mp_ultagg.Width = 70
        '
        'mp_mmtipork
        '
        Me.mp_mmtipork.AppearanceCell.Options.UseBackColor = True
        Me.mp_mmtipork.AppearanceCell.Options.UseTextOptions = True
        Me.mp_mmtipork.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_mmtipork.Caption = "Tipo Doc."
        Me.mp_mmtipork.Enabled = False
        Me.mp_mmtipork.FieldName = "mp_mmtipork"
        Me.mp_mmtipork.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_mmtipork.Name = "mp_mmtipork"
        Me.mp_mmtipork.NTSRepositoryComboBox = Nothing
        Me.mp_mmtipork.NTSRepositoryItemCheck = Nothing
        Me.mp_mmtipork.NTSRepositoryItemMemo = Nothing
        Me.mp_mmtipork.NTSRepositoryItemText = Nothing
        Me.mp_mmtipork.OptionsColumn.AllowEdit = False
        Me.mp_mmtipork.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_mmtipork.OptionsColumn.ReadOnly = True
        Me.mp_mmtipork.OptionsFilter.AllowFilter = False
        Me.mp_mmtipork.Visible = True
        Me.mp_mmtipork.VisibleIndex = 20
        Me.mp_mmtipork.Width = 70
        '
        'mp_mmanno
        '
        Me.mp_mmanno.AppearanceCell.Options.UseBackColor = True
        Me.mp_mmanno.AppearanceCell.Options.UseTextOptions = True
        Me.mp_mmanno.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_mmanno.Caption = "Anno Doc."
        Me.mp_mmanno.Enabled = False
        Me.mp_mmanno.FieldName = "mp_mmanno"
        Me.mp_mmanno.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_mmanno.Name = "mp_mmanno"
        Me.mp_mmanno.NTSRepositoryComboBox = Nothing
        Me.mp_mmanno.NTSRepositoryItemCheck = Nothing
        Me.mp_mmanno.NTSRepositoryItemMemo = Nothing
        Me.mp_mmanno.NTSRepositoryItemText = Nothing
        Me.mp_mmanno.OptionsColumn.AllowEdit = False
        Me.mp_mmanno.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_mmanno.OptionsColumn.ReadOnly = True
        Me.mp_mmanno.OptionsFilter.AllowFilter = False
        Me.mp_mmanno.Visible = True
        Me.mp_mmanno.VisibleIndex = 21
        Me.mp_mmanno.Width = 70
        '
        'mp_mmserie
        '
        Me.mp_mmserie.AppearanceCell.Options.UseBackColor = True
        Me.mp_mmserie.AppearanceCell.Options.UseTextOptions = True
        Me.mp_mmserie.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_mmserie.Caption = "Serie Doc."
        Me.mp_mmserie.Enabled = False
        Me.mp_mmserie.FieldName = "mp_mmserie"
        Me.mp_mmserie.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_mmserie.Name = "mp_mmserie"
        Me.mp_mmserie.NTSRepositoryComboBox = Nothing
        Me.mp_mmserie.NTSRepositoryItemCheck = Nothing
        Me.mp_mmserie.NTSRepositoryItemMemo = Nothing
        Me.mp_mmserie.NTSRepositoryItemText = Nothing
        Me.mp_mmserie.OptionsColumn.AllowEdit = False
        Me.mp_mmserie.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_mmserie.OptionsColumn.ReadOnly = True
        Me.mp_mmserie.OptionsFilter.AllowFilter = False
        Me.mp_mmserie.Visible = True
        Me.mp_mmserie.VisibleIndex = 22
        Me.mp_mmserie.Width = 70
        '
        'mp_mmnumdoc
        '
        Me.mp_mmnumdoc.AppearanceCell.Options.UseBackColor = True
        Me.mp_mmnumdoc.AppearanceCell.Options.UseTextOptions = True
        Me.mp_mmnumdoc.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_mmnumdoc.Caption = "Num. Doc."
        Me.mp_mmnumdoc.Enabled = False
        Me.mp_mmnumdoc.FieldName = "mp_mmnumdoc"
        Me.mp_mmnumdoc.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_mmnumdoc.Name = "mp_mmnumdoc"
        Me.mp_mmnumdoc.NTSRepositoryComboBox = Nothing
        Me.mp_mmnumdoc.NTSRepositoryItemCheck = Nothing
        Me.mp_mmnumdoc.NTSRepositoryItemMemo = Nothing
        Me.mp_mmnumdoc.NTSRepositoryItemText = Nothing
        Me.mp_mmnumdoc.OptionsColumn.AllowEdit = False
        Me.mp_mmnumdoc.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_mmnumdoc.OptionsColumn.ReadOnly = True
        Me.mp_mmnumdoc.OptionsFilter.AllowFilter = False
        Me.mp_mmnumdoc.Visible = True
        Me.mp_mmnumdoc.VisibleIndex = 23
        Me.mp_mmnumdoc.Width = 70
        '
        'mp_mmriga
        '
        Me.mp_mmriga.AppearanceCell.Options.UseBackColor = True
        Me.mp_mmriga.AppearanceCell.Options.UseTextOptions = True
        Me.mp_mmriga.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_mmriga.Caption = "Riga Documento"
        Me.mp_mmriga.Enabled = False
        Me.mp_mmriga.FieldName = "mp_mmriga"
        Me.mp_mmriga.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_mmriga.Name = "mp_mmriga"
        Me.mp_mmriga.NTSRepositoryComboBox = Nothing
        Me.mp_mmriga.NTSRepositoryItemCheck = Nothing
        Me.mp_mmriga.NTSRepositoryItemMemo = Nothing
        Me.mp_mmriga.NTSRepositoryItemText = Nothing
        Me.mp_mmriga.OptionsColumn.AllowEdit = False
        Me.mp_mmriga.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_mmriga.OptionsColumn.ReadOnly = True
        Me.mp_mmriga.OptionsFilter.AllowFilter = False
        Me.mp_mmriga.Visible = True
        Me.mp_mmriga.VisibleIndex = 24
        Me.mp_mmriga.Width = 70
        '
        'mp_volume
        '
        Me.mp_volume.AppearanceCell.Options.UseBackColor = True
        Me.mp_volume.AppearanceCell.Options.UseTextOptions = True
        Me.mp_volume.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_volume.Caption = "Volume"
        Me.mp_volume.Enabled = True
        Me.mp_volume.FieldName = "mp_volume"
        Me.mp_volume.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_volume.Name = "mp_volume"
        Me.mp_volume.NTSRepositoryComboBox = Nothing
        Me.mp_volume.NTSRepositoryItemCheck = Nothing
        Me.mp_volume.NTSRepositoryItemMemo = Nothing
        Me.mp_volume.NTSRepositoryItemText = Nothing
        Me.mp_volume.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_volume.OptionsFilter.AllowFilter = False
        Me.mp_volume.Visible = True
        Me.mp_volume.VisibleIndex = 25
        Me.mp_volume.Width = 70
        '
        'mp_desint
        '
        Me.mp_desint.AppearanceCell.Options.UseBackColor = True
        Me.mp_desint.AppearanceCell.Options.UseTextOptions = True
        Me.mp_desint.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_desint.Caption = "Descrizione interna"
        Me.mp_desint.Enabled = True
        Me.mp_desint.FieldName = "mp_desint"
        Me.mp_desint.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_desint.Name = "mp_desint"
        Me.mp_desint.NTSRepositoryComboBox = Nothing
        Me.mp_desint.NTSRepositoryItemCheck = Nothing
        Me.mp_desint.NTSRepositoryItemMemo = Nothing
        Me.mp_desint.NTSRepositoryItemText = Nothing
        Me.mp_desint.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_desint.OptionsFilter.AllowFilter = False
        Me.mp_desint.Visible = True
        Me.mp_desint.VisibleIndex = 26
        Me.mp_desint.Width = 70
        '
        'mp_code
        '
        Me.mp_code.AppearanceCell.Options.UseBackColor = True
        Me.mp_code.AppearanceCell.Options.UseTextOptions = True
        Me.mp_code.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_code.Caption = "Barcode"
        Me.mp_code.Enabled = True
        Me.mp_code.FieldName = "mp_code"
        Me.mp_code.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_code.Name = "mp_code"
        Me.mp_code.NTSRepositoryComboBox = Nothing
        Me.mp_code.NTSRepositoryItemCheck = Nothing
        Me.mp_code.NTSRepositoryItemMemo = Nothing
        Me.mp_code.NTSRepositoryItemText = Nothing
        Me.mp_code.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_code.OptionsFilter.AllowFilter = False
        Me.mp_code.Visible = True
        Me.mp_code.VisibleIndex = 27
        Me.mp_code.Width = 70
        '
        'mp_datscad
        '
        Me.mp_datscad.AppearanceCell.Options.UseBackColor = True
        Me.mp_datscad.AppearanceCell.Options.UseTextOptions = True
        Me.mp_datscad.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_datscad.Caption = "Data scadenza"
        Me.mp_datscad.Enabled = True
        Me.mp_datscad.FieldName = "mp_datscad"
        Me.mp_datscad.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_datscad.Name = "mp_datscad"
        Me.mp_datscad.NTSRepositoryComboBox = Nothing
        Me.mp_datscad.NTSRepositoryItemCheck = Nothing
        Me.mp_datscad.NTSRepositoryItemMemo = Nothing
        Me.mp_datscad.NTSRepositoryItemText = Nothing
        Me.mp_datscad.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_datscad.OptionsFilter.AllowFilter = False
        Me.mp_datscad.Visible = True
        Me.mp_datscad.VisibleIndex = 28
        Me.mp_datscad.Width = 70
        '
        'mp_anno
        '
        Me.mp_anno.AppearanceCell.Options.UseBackColor = True
        Me.mp_anno.AppearanceCell.Options.UseTextOptions = True
        Me.mp_anno.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_anno.Caption = "Riga Documento"
        Me.mp_anno.Enabled = False
        Me.mp_anno.FieldName = "mp_anno"
        Me.mp_anno.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_anno.Name = "mp_anno"
        Me.mp_anno.NTSRepositoryComboBox = Nothing
        Me.mp_anno.NTSRepositoryItemCheck = Nothing
        Me.mp_anno.NTSRepositoryItemMemo = Nothing
        Me.mp_anno.NTSRepositoryItemText = Nothing
        Me.mp_anno.OptionsColumn.AllowEdit = False
        Me.mp_anno.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_anno.OptionsColumn.ReadOnly = True
        Me.mp_anno.OptionsFilter.AllowFilter = False
        Me.mp_anno.Width = 70
        '
        'mp_serie
        '
        Me.mp_serie.AppearanceCell.Options.UseBackColor = True
        Me.mp_serie.AppearanceCell.Options.UseTextOptions = True
        Me.mp_serie.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_serie.Caption = "Riga Documento"
        Me.mp_serie.Enabled = False
        Me.mp_serie.FieldName = "mp_serie"
        Me.mp_serie.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_serie.Name = "mp_serie"
        Me.mp_serie.NTSRepositoryComboBox = Nothing
        Me.mp_serie.NTSRepositoryItemCheck = Nothing
        Me.mp_serie.NTSRepositoryItemMemo = Nothing
        Me.mp_serie.NTSRepositoryItemText = Nothing
        Me.mp_serie.OptionsColumn.AllowEdit = False
        Me.mp_serie.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_serie.OptionsColumn.ReadOnly = True
        Me.mp_serie.OptionsFilter.AllowFilter = False
        Me.mp_serie.Width = 70
        '
        'mp_numdoc
        '
        Me.mp_numdoc.AppearanceCell.Options.UseBackColor = True
        Me.mp_numdoc.AppearanceCell.Options.UseTextOptions = True
        Me.mp_numdoc.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_numdoc.Caption = "Riga Documento"
        Me.mp_numdoc.Enabled = False
        Me.mp_numdoc.FieldName = "mp_numdoc"
        Me.mp_numdoc.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_numdoc.Name = "mp_numdoc"
        Me.mp_numdoc.NTSRepositoryComboBox = Nothing
        Me.mp_numdoc.NTSRepositoryItemCheck = Nothing
        Me.mp_numdoc.NTSRepositoryItemMemo = Nothing
        Me.mp_numdoc.NTSRepositoryItemText = Nothing
        Me.mp_numdoc.OptionsColumn.AllowEdit = False
        Me.mp_numdoc.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_numdoc.OptionsColumn.ReadOnly = True
        Me.mp_numdoc.OptionsFilter.AllowFilter = False
        Me.mp_numdoc.Width = 70
        '
        'mp_tctaglia
        '
        Me.mp_tctaglia.AppearanceCell.Options.UseBackColor = True
        Me.mp_tctaglia.AppearanceCell.Options.UseTextOptions = True
        Me.mp_tctaglia.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_tctaglia.Caption = "Taglia"
        Me.mp_tctaglia.Enabled = False
        Me.mp_tctaglia.FieldName = "mp_tctaglia"
        Me.mp_tctaglia.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_tctaglia.Name = "mp_tctaglia"
        Me.mp_tctaglia.NTSRepositoryComboBox = Nothing
        Me.mp_tctaglia.NTSRepositoryItemCheck = Nothing
        Me.mp_tctaglia.NTSRepositoryItemMemo = Nothing
        Me.mp_tctaglia.NTSRepositoryItemText = Nothing
        Me.mp_tctaglia.OptionsColumn.AllowEdit = False
        Me.mp_tctaglia.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_tctaglia.OptionsColumn.ReadOnly = True
        Me.mp_tctaglia.OptionsFilter.AllowFilter = False
        Me.mp_tctaglia.Visible = True
        Me.mp_tctaglia.VisibleIndex = 29
        '
        'mp_indtagl
        '
        Me.mp_indtagl.AppearanceCell.Options.UseBackColor = True
        Me.mp_indtagl.AppearanceCell.Options.UseTextOptions = True
        Me.mp_indtagl.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_indtagl.Caption = "Indice taglia"
        Me.mp_indtagl.Enabled = False
        Me.mp_indtagl.FieldName = "mp_indtagl"
        Me.mp_indtagl.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_indtagl.Name = "mp_indtagl"
        Me.mp_indtagl.NTSRepositoryComboBox = Nothing
        Me.mp_indtagl.NTSRepositoryItemCheck = Nothing
        Me.mp_indtagl.NTSRepositoryItemMemo = Nothing
        Me.mp_indtagl.NTSRepositoryItemText = Nothing
        Me.mp_indtagl.OptionsColumn.AllowEdit = False
        Me.mp_indtagl.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_indtagl.OptionsColumn.ReadOnly = True
        Me.mp_indtagl.OptionsFilter.AllowFilter = False
        '
        'mp_idpallet
        '
        Me.mp_idpallet.AppearanceCell.Options.UseBackColor = True
        Me.mp_idpallet.AppearanceCell.Options.UseTextOptions = True
        Me.mp_idpallet.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mp_idpallet.Caption = "Id pallet"
        Me.mp_idpallet.Enabled = True
        Me.mp_idpallet.FieldName = "mp_idpallet"
        Me.mp_idpallet.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.mp_idpallet.Name = "mp_idpallet"
        Me.mp_idpallet.NTSRepositoryComboBox = Nothing
        Me.mp_idpallet.NTSRepositoryItemCheck = Nothing
        Me.mp_idpallet.NTSRepositoryItemMemo = Nothing
        Me.mp_idpallet.NTSRepositoryItemText = Nothing
        Me.mp_idpallet.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.mp_idpallet.OptionsFilter.AllowFilter = False
        Me.mp_idpallet.Visible = True
        Me.mp_idpallet.VisibleIndex = 30
        '
        'tsPiede
        '
        Me.tsPiede.AllowDrop = True
        Me.tsPiede.Controls.Add(Me.pnPiede)
        Me.tsPiede.Enable = True
        Me.tsPiede.Name = "tsPiede"
        Me.tsPiede.Size = New System.Drawing.Size(593, 205)
        Me.tsPiede.Text = "Piede"
        '
        'pnPiede
        '
        Me.pnPiede.AllowDrop = True
        Me.pnPiede.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnPiede.Appearance.Options.UseBackColor = True
        Me.pnPiede.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnPiede.Controls.Add(Me.fmAccompagnatori)
        Me.pnPiede.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnPiede.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnPiede.Location = New System.Drawing.Point(0, 0)
        Me.pnPiede.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
        Me.pnPiede.LookAndFeel.UseDefaultLookAndFeel = False
        Me.pnPiede.Name = "pnPiede"
        Me.pnPiede.NTSActiveTrasparency = True
        Me.pnPiede.Size = New System.Drawing.Size(593, 205)
        Me.pnPiede.TabIndex = 0
        Me.pnPiede.Text = "NtsPanel1"
        '
        'fmAccompagnatori
        '
        Me.fmAccompagnatori.AllowDrop = True
        Me.fmAccompagnatori.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fmAccompagnatori.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmAccompagnatori.Appearance.Options.UseBackColor = True
        Me.fmAccompagnatori.Controls.Add(Me.pnControlliPiede)
        Me.fmAccompagnatori.Controls.Add(Me.pnTotali)
        Me.fmAccompagnatori.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmAccompagnatori.Location = New System.Drawing.Point(0, 0)
        Me.fmAccompagnatori.Name = "fmAccompagnatori"
        Me.fmAccompagnatori.Size = New System.Drawing.Size(593, 205)
        Me.fmAccompagnatori.TabIndex = 0
        Me.fmAccompagnatori.Text = "Dati accompagnatori"
        '
        'pnControlliPiede
        '
        Me.pnControlliPiede.AllowDrop = True
        Me.pnControlliPiede.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnControlliPiede.Appearance.Options.UseBackColor = True
        Me.pnControlliPiede.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnControlliPiede.Controls.Add(Me.lbCodVet)
        Me.pnControlliPiede.Controls.Add(Me.lbCodVett2)
        Me.pnControlliPiede.Controls.Add(Me.lbDescdest2)
        Me.pnControlliPiede.Controls.Add(Me.lbDest1)
        Me.pnControlliPiede.Controls.Add(Me.lbDescdest1)
        Me.pnControlliPiede.Controls.Add(Me.lbDest2)
        Me.pnControlliPiede.Controls.Add(Me.lbDescvett2)
        Me.pnControlliPiede.Controls.Add(Me.edTp_codvett)
        Me.pnControlliPiede.Controls.Add(Me.lbDescVet)
        Me.pnControlliPiede.Controls.Add(Me.edTp_codvett2)
        Me.pnControlliPiede.Controls.Add(Me.edTp_coddest2)
        Me.pnControlliPiede.Controls.Add(Me.edTp_coddest)
        Me.pnControlliPiede.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnControlliPiede.Location = New System.Drawing.Point(5, 23)
        Me.pnControlliPiede.Name = "pnControlliPiede"
        Me.pnControlliPiede.NTSActiveTrasparency = True
        Me.pnControlliPiede.Size = New System.Drawing.Size(372, 176)
        Me.pnControlliPiede.TabIndex = 95
        Me.pnControlliPiede.Text = "NtsPanel1"
        '
        'lbCodVet
        '
        Me.lbCodVet.AutoSize = True
        Me.lbCodVet.BackColor = System.Drawing.Color.Transparent
        Me.lbCodVet.Location = New System.Drawing.Point(3, 13)
        Me.lbCodVet.Name = "lbCodVet"
        Me.lbCodVet.NTSDbField = ""
        Me.lbCodVet.Size = New System.Drawing.Size(78, 13)
        Me.lbCodVet.TabIndex = 0
        Me.lbCodVet.Text = "Codice Vettore"
        Me.lbCodVet.Tooltip = ""
        Me.lbCodVet.UseMnemonic = False
        '
        'lbCodVett2
        '
        Me.lbCodVett2.AutoSize = True
        Me.lbCodVett2.BackColor = System.Drawing.Color.Transparent
        Me.lbCodVett2.Location = New System.Drawing.Point(3, 39)
        Me.lbCodVett2.Name = "lbCodVett2"
        Me.lbCodVett2.NTSDbField = ""
        Me.lbCodVett2.Size = New System.Drawing.Size(87, 13)
        Me.lbCodVett2.TabIndex = 1
        Me.lbCodVett2.Text = "Codice Vettore 2"
        Me.lbCodVett2.Tooltip = ""
        Me.lbCodVett2.UseMnemonic = False
        '
        'lbDescdest2
        '
        Me.lbDescdest2.BackColor = System.Drawing.Color.Transparent
        Me.lbDescdest2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDescdest2.Location = New System.Drawing.Point(152, 88)
        Me.lbDescdest2.Name = "lbDescdest2"
        Me.lbDescdest2.NTSDbField = ""
        Me.lbDescdest2.Size = New System.Drawing.Size(215, 20)
        Me.lbDescdest2.TabIndex = 11
        Me.lbDescdest2.Tooltip = ""
        Me.lbDescdest2.UseMnemonic = False
        '
        'lbDest1
        '
        Me.lbDest1.AutoSize = True
        Me.lbDest1.BackColor = System.Drawing.Color.Transparent
        Me.lbDest1.Location = New System.Drawing.Point(3, 65)
        Me.lbDest1.Name = "lbDest1"
        Me.lbDest1.NTSDbField = ""
        Me.lbDest1.Size = New System.Drawing.Size(88, 13)
        Me.lbDest1.TabIndex = 2
        Me.lbDest1.Text = "Destin. diversa 1"
        Me.lbDest1.Tooltip = ""
        Me.lbDest1.UseMnemonic = False
        '
        'lbDescdest1
        '
        Me.lbDescdest1.BackColor = System.Drawing.Color.Transparent
        Me.lbDescdest1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDescdest1.Location = New System.Drawing.Point(152, 62)
        Me.lbDescdest1.Name = "lbDescdest1"
        Me.lbDescdest1.NTSDbField = ""
        Me.lbDescdest1.Size = New System.Drawing.Size(215, 20)
        Me.lbDescdest1.TabIndex = 10
        Me.lbDescdest1.Tooltip = ""
        Me.lbDescdest1.UseMnemonic = False
        '
        'lbDest2
        '
        Me.lbDest2.AutoSize = True
        Me.lbDest2.BackColor = System.Drawing.Color.Transparent
        Me.lbDest2.Location = New System.Drawing.Point(3, 91)
        Me.lbDest2.Name = "lbDest2"
        Me.lbDest2.NTSDbField = ""
        Me.lbDest2.Size = New System.Drawing.Size(88, 13)
        Me.lbDest2.TabIndex = 3
        Me.lbDest2.Text = "Destin. diversa 2"
        Me.lbDest2.Tooltip = ""
        Me.lbDest2.UseMnemonic = False
        '
        'lbDescvett2
        '
        Me.lbDescvett2.BackColor = System.Drawing.Color.Transparent
        Me.lbDescvett2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDescvett2.Location = New System.Drawing.Point(152, 36)
        Me.lbDescvett2.Name = "lbDescvett2"
        Me.lbDescvett2.NTSDbField = ""
        Me.lbDescvett2.Size = New System.Drawing.Size(215, 20)
        Me.lbDescvett2.TabIndex = 9
        Me.lbDescvett2.Tooltip = ""
        Me.lbDescvett2.UseMnemonic = False
        '
        'edTp_codvett
        '
        Me.edTp_codvett.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTp_codvett.EditValue = "0"
        Me.edTp_codvett.Location = New System.Drawing.Point(97, 10)
        Me.edTp_codvett.Name = "edTp_codvett"
        Me.edTp_codvett.NTSDbField = ""
        Me.edTp_codvett.NTSFormat = "0"
        Me.edTp_codvett.NTSForzaVisZoom = False
        Me.edTp_codvett.NTSOldValue = ""
        Me.edTp_codvett.Properties.Appearance.Options.UseTextOptions = True
        Me.edTp_codvett.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTp_codvett.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTp_codvett.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTp_codvett.Properties.AutoHeight = False
        Me.edTp_codvett.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edTp_codvett.Properties.MaxLength = 65536
        Me.edTp_codvett.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTp_codvett.Size = New System.Drawing.Size(49, 20)
        Me.edTp_codvett.TabIndex = 4
        '
        'lbDescVet
        '
        Me.lbDescVet.BackColor = System.Drawing.Color.Transparent
        Me.lbDescVet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDescVet.Location = New System.Drawing.Point(152, 10)
        Me.lbDescVet.Name = "lbDescVet"
        Me.lbDescVet.NTSDbField = ""
        Me.lbDescVet.Size = New System.Drawing.Size(215, 20)
        Me.lbDescVet.TabIndex = 8
        Me.lbDescVet.Tooltip = ""
        Me.lbDescVet.UseMnemonic = False
        '
        'edTp_codvett2
        '
        Me.edTp_codvett2.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTp_codvett2.EditValue = "0"
        Me.edTp_codvett2.Location = New System.Drawing.Point(97, 36)
        Me.edTp_codvett2.Name = "edTp_codvett2"
        Me.edTp_codvett2.NTSDbField = ""
        Me.edTp_codvett2.NTSFormat = "0"
        Me.edTp_codvett2.NTSForzaVisZoom = False
        Me.edTp_codvett2.NTSOldValue = ""
        Me.edTp_codvett2.Properties.Appearance.Options.UseTextOptions = True
        Me.edTp_codvett2.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTp_codvett2.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTp_codvett2.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTp_codvett2.Properties.AutoHeight = False
        Me.edTp_codvett2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edTp_codvett2.Properties.MaxLength = 65536
        Me.edTp_codvett2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTp_codvett2.Size = New System.Drawing.Size(49, 20)
        Me.edTp_codvett2.TabIndex = 5
        '
        'edTp_coddest2
        '
        Me.edTp_coddest2.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTp_coddest2.EditValue = "0"
        Me.edTp_coddest2.Location = New System.Drawing.Point(97, 88)
        Me.edTp_coddest2.Name = "edTp_coddest2"
        Me.edTp_coddest2.NTSDbField = ""
        Me.edTp_coddest2.NTSFormat = "0"
        Me.edTp_coddest2.NTSForzaVisZoom = False
        Me.edTp_coddest2.NTSOldValue = ""
        Me.edTp_coddest2.Properties.Appearance.Options.UseTextOptions = True
        Me.edTp_coddest2.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTp_coddest2.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTp_coddest2.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTp_coddest2.Properties.AutoHeight = False
        Me.edTp_coddest2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edTp_coddest2.Properties.MaxLength = 65536
        Me.edTp_coddest2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTp_coddest2.Size = New System.Drawing.Size(49, 20)
        Me.edTp_coddest2.TabIndex = 7
        '
        'edTp_coddest
        '
        Me.edTp_coddest.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTp_coddest.EditValue = "0"
        Me.edTp_coddest.Location = New System.Drawing.Point(97, 62)
        Me.edTp_coddest.Name = "edTp_coddest"
        Me.edTp_coddest.NTSDbField = ""
        Me.edTp_coddest.NTSFormat = "0"
        Me.edTp_coddest.NTSForzaVisZoom = False
        Me.edTp_coddest.NTSOldValue = ""
        Me.edTp_coddest.Properties.Appearance.Options.UseTextOptions = True
        Me.edTp_coddest.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTp_coddest.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTp_coddest.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTp_coddest.Properties.AutoHeight = False
        Me.edTp_coddest.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edTp_coddest.Properties.MaxLength = 65536
        Me.edTp_coddest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTp_coddest.Size = New System.Drawing.Size(49, 20)
        Me.edTp_coddest.TabIndex = 6
        '
        'pnTotali
        '
        Me.pnTotali.AllowDrop = True
        Me.pnTotali.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnTotali.Appearance.Options.UseBackColor = True
        Me.pnTotali.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnTotali.Controls.Add(Me.fmTotali)
        Me.pnTotali.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnTotali.Location = New System.Drawing.Point(377, 23)
        Me.pnTotali.Name = "pnTotali"
        Me.pnTotali.NTSActiveTrasparency = True
        Me.pnTotali.Size = New System.Drawing.Size(215, 176)
        Me.pnTotali.TabIndex = 94
        Me.pnTotali.Text = "NtsPanel1"
        '
        'fmTotali
        '
        Me.fmTotali.AllowDrop = True
        Me.fmTotali.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmTotali.Appearance.Options.UseBackColor = True
        Me.fmTotali.Controls.Add(Me.ckTp_sblocca)
        Me.fmTotali.Controls.Add(Me.edTp_totvolume)
        Me.fmTotali.Controls.Add(Me.edTp_peso)
        Me.fmTotali.Controls.Add(Me.edTp_pesonetto)
        Me.fmTotali.Controls.Add(Me.edTp_totcoll)
        Me.fmTotali.Controls.Add(Me.lbVolume)
        Me.fmTotali.Controls.Add(Me.lbNetto)
        Me.fmTotali.Controls.Add(Me.lbLordo)
        Me.fmTotali.Controls.Add(Me.lbColli)
        Me.fmTotali.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmTotali.Location = New System.Drawing.Point(1, 3)
        Me.fmTotali.Name = "fmTotali"
        Me.fmTotali.Size = New System.Drawing.Size(212, 155)
        Me.fmTotali.TabIndex = 12
        Me.fmTotali.Text = "Totali"
        '
        'ckTp_sblocca
        '
        Me.ckTp_sblocca.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckTp_sblocca.Location = New System.Drawing.Point(8, 128)
        Me.ckTp_sblocca.Name = "ckTp_sblocca"
        Me.ckTp_sblocca.NTSCheckValue = "S"
        Me.ckTp_sblocca.NTSUnCheckValue = "N"
        Me.ckTp_sblocca.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckTp_sblocca.Properties.Appearance.Options.UseBackColor = True
        Me.ckTp_sblocca.Properties.AutoHeight = False
        Me.ckTp_sblocca.Properties.Caption = "Sblocca"
        Me.ckTp_sblocca.Size = New System.Drawing.Size(75, 19)
        Me.ckTp_sblocca.TabIndex = 8
        '
        'edTp_totvolume
        '
        Me.edTp_totvolume.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTp_totvolume.EditValue = "0"
        Me.edTp_totvolume.Enabled = False
        Me.edTp_totvolume.Location = New System.Drawing.Point(68, 101)
        Me.edTp_totvolume.Name = "edTp_totvolume"
        Me.edTp_totvolume.NTSDbField = ""
        Me.edTp_totvolume.NTSFormat = "0"
        Me.edTp_totvolume.NTSForzaVisZoom = False
        Me.edTp_totvolume.NTSOldValue = ""
        Me.edTp_totvolume.Properties.Appearance.Options.UseTextOptions = True
        Me.edTp_totvolume.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTp_totvolume.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTp_totvolume.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTp_totvolume.Properties.AutoHeight = False
        Me.edTp_totvolume.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edTp_totvolume.Properties.MaxLength = 65536
        Me.edTp_totvolume.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTp_totvolume.Size = New System.Drawing.Size(131, 20)
        Me.edTp_totvolume.TabIndex = 7
        '
        'edTp_peso
        '
        Me.edTp_peso.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTp_peso.EditValue = "0"
        Me.edTp_peso.Enabled = False
        Me.edTp_peso.Location = New System.Drawing.Point(68, 49)
        Me.edTp_peso.Name = "edTp_peso"
        Me.edTp_peso.NTSDbField = ""
        Me.edTp_peso.NTSFormat = "0"
        Me.edTp_peso.NTSForzaVisZoom = False
        Me.edTp_peso.NTSOldValue = ""
        Me.edTp_peso.Properties.Appearance.Options.UseTextOptions = True
        Me.edTp_peso.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTp_peso.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTp_peso.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTp_peso.Properties.AutoHeight = False
        Me.edTp_peso.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edTp_peso.Properties.MaxLength = 65536
        Me.edTp_peso.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTp_peso.Size = New System.Drawing.Size(131, 20)
        Me.edTp_peso.TabIndex = 6
        '
        'edTp_pesonetto
        '
        Me.edTp_pesonetto.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTp_pesonetto.EditValue = "0"
        Me.edTp_pesonetto.Enabled = False
        Me.edTp_pesonetto.Location = New System.Drawing.Point(68, 75)
        Me.edTp_pesonetto.Name = "edTp_pesonetto"
        Me.edTp_pesonetto.NTSDbField = ""
        Me.edTp_pesonetto.NTSFormat = "0"
        Me.edTp_pesonetto.NTSForzaVisZoom = False
        Me.edTp_pesonetto.NTSOldValue = ""
        Me.edTp_pesonetto.Properties.Appearance.Options.UseTextOptions = True
        Me.edTp_pesonetto.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTp_pesonetto.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTp_pesonetto.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTp_pesonetto.Properties.AutoHeight = False
        Me.edTp_pesonetto.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edTp_pesonetto.Properties.MaxLength = 65536
        Me.edTp_pesonetto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTp_pesonetto.Size = New System.Drawing.Size(131, 20)
        Me.edTp_pesonetto.TabIndex = 5
        '
        'edTp_totcoll
        '
        Me.edTp_totcoll.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTp_totcoll.EditValue = "0"
        Me.edTp_totcoll.Enabled = False
        Me.edTp_totcoll.Location = New System.Drawing.Point(68, 23)
        Me.edTp_totcoll.Name = "edTp_totcoll"
        Me.edTp_totcoll.NTSDbField = ""
        Me.edTp_totcoll.NTSFormat = "0"
        Me.edTp_totcoll.NTSForzaVisZoom = False
        Me.edTp_totcoll.NTSOldValue = ""
        Me.edTp_totcoll.Properties.Appearance.Options.UseTextOptions = True
        Me.edTp_totcoll.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTp_totcoll.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTp_totcoll.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTp_totcoll.Properties.AutoHeight = False
        Me.edTp_totcoll.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edTp_totcoll.Properties.MaxLength = 65536
        Me.edTp_totcoll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTp_totcoll.Size = New System.Drawing.Size(131, 20)
        Me.edTp_totcoll.TabIndex = 4
        '
        'lbVolume
        '
        Me.lbVolume.AutoSize = True
        Me.lbVolume.BackColor = System.Drawing.Color.Transparent
        Me.lbVolume.Location = New System.Drawing.Point(5, 104)
        Me.lbVolume.Name = "lbVolume"
        Me.lbVolume.NTSDbField = ""
        Me.lbVolume.Size = New System.Drawing.Size(41, 13)
        Me.lbVolume.TabIndex = 3
        Me.lbVolume.Text = "Volume"
        Me.lbVolume.Tooltip = ""
        Me.lbVolume.UseMnemonic = False
        '
        'lbNetto
        '
        Me.lbNetto.AutoSize = True
        Me.lbNetto.BackColor = System.Drawing.Color.Transparent
        Me.lbNetto.Location = New System.Drawing.Point(5, 80)
        Me.lbNetto.Name = "lbNetto"
        Me.lbNetto.NTSDbField = ""
        Me.lbNetto.Size = New System.Drawing.Size(59, 13)
        Me.lbNetto.TabIndex = 2
        Me.lbNetto.Text = "Peso netto"
        Me.lbNetto.Tooltip = ""
        Me.lbNetto.UseMnemonic = False
        '
        'lbLordo
        '
        Me.lbLordo.AutoSize = True
        Me.lbLordo.BackColor = System.Drawing.Color.Transparent
        Me.lbLordo.Location = New System.Drawing.Point(5, 52)
        Me.lbLordo.Name = "lbLordo"
        Me.lbLordo.NTSDbField = ""
        Me.lbLordo.Size = New System.Drawing.Size(57, 13)
        Me.lbLordo.TabIndex = 1
        Me.lbLordo.Text = "Peso lordo"
        Me.lbLordo.Tooltip = ""
        Me.lbLordo.UseMnemonic = False
        '
        'lbColli
        '
        Me.lbColli.AutoSize = True
        Me.lbColli.BackColor = System.Drawing.Color.Transparent
        Me.lbColli.Location = New System.Drawing.Point(5, 26)
        Me.lbColli.Name = "lbColli"
        Me.lbColli.NTSDbField = ""
        Me.lbColli.Size = New System.Drawing.Size(26, 13)
        Me.lbColli.TabIndex = 0
        Me.lbColli.Text = "Colli"
        Me.lbColli.Tooltip = ""
        Me.lbColli.UseMnemonic = False
        '
        'tsNote
        '
        Me.tsNote.AllowDrop = True
        Me.tsNote.Controls.Add(Me.pnNote)
        Me.tsNote.Enable = True
        Me.tsNote.Name = "tsNote"
        Me.tsNote.Size = New System.Drawing.Size(593, 205)
        Me.tsNote.Text = "Note"
        '
        'pnNote
        '
        Me.pnNote.AllowDrop = True
        Me.pnNote.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnNote.Appearance.Options.UseBackColor = True
        Me.pnNote.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnNote.Controls.Add(Me.edTp_note)
        Me.pnNote.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnNote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnNote.Location = New System.Drawing.Point(0, 0)
        Me.pnNote.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
        Me.pnNote.LookAndFeel.UseDefaultLookAndFeel = False
        Me.pnNote.Name = "pnNote"
        Me.pnNote.NTSActiveTrasparency = True
        Me.pnNote.Size = New System.Drawing.Size(593, 205)
        Me.pnNote.TabIndex = 1
        Me.pnNote.Text = "NtsPanel1"
        '
        'edTp_note
        '
        Me.edTp_note.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTp_note.Dock = System.Windows.Forms.DockStyle.Fill
        Me.edTp_note.Location = New System.Drawing.Point(0, 0)
        Me.edTp_note.Name = "edTp_note"
        Me.edTp_note.NTSDbField = ""
        Me.edTp_note.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTp_note.Size = New System.Drawing.Size(593, 205)
        Me.edTp_note.TabIndex = 0
        '
        'pnPack
        '
        Me.pnPack.AllowDrop = True
        Me.pnPack.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnPack.Appearance.Options.UseBackColor = True
        Me.pnPack.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnPack.Controls.Add(Me.lbTitolo)
        Me.pnPack.Controls.Add(Me.tsPack)
        Me.pnPack.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnPack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnPack.Location = New System.Drawing.Point(0, 30)
        Me.pnPack.Name = "pnPack"
        Me.pnPack.NTSActiveTrasparency = True
        Me.pnPack.Size = New System.Drawing.Size(626, 269)
        Me.pnPack.TabIndex = 10
        Me.pnPack.Text = "NtsPanel1"
        '
        'lbTitolo
        '
        Me.lbTitolo.AutoSize = True
        Me.lbTitolo.BackColor = System.Drawing.Color.Transparent
        Me.lbTitolo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTitolo.Location = New System.Drawing.Point(12, 7)
        Me.lbTitolo.Name = "lbTitolo"
        Me.lbTitolo.NTSDbField = ""
        Me.lbTitolo.Size = New System.Drawing.Size(294, 13)
        Me.lbTitolo.TabIndex = 10
        Me.lbTitolo.Text = "Packing list n° 0 del 00/00/00 - 00000000: Nessuno"
        Me.lbTitolo.Tooltip = ""
        Me.lbTitolo.UseMnemonic = False
        '
        'FRMVEPACK
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(626, 299)
        Me.Controls.Add(Me.pnPack)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Name = "FRMVEPACK"
        Me.Text = "GESTIONE PACKING LIST"
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tsPack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsPack.ResumeLayout(False)
        Me.tsTestata.ResumeLayout(False)
        CType(Me.pnTestata, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTestata.ResumeLayout(False)
        Me.pnTestata.PerformLayout()
        CType(Me.fmDadocu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmDadocu.ResumeLayout(False)
        Me.fmDadocu.PerformLayout()
        CType(Me.edTp_mmnumdoc.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTp_mmserie.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTp_mmtipork.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTp_mmanno.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTp_riferim.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTp_conto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTp_datdoc.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsCorpo.ResumeLayout(False)
        CType(Me.pnCorpo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnCorpo.ResumeLayout(False)
        CType(Me.grPack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvPack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsPiede.ResumeLayout(False)
        CType(Me.pnPiede, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnPiede.ResumeLayout(False)
        CType(Me.fmAccompagnatori, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmAccompagnatori.ResumeLayout(False)
        CType(Me.pnControlliPiede, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnControlliPiede.ResumeLayout(False)
        Me.pnControlliPiede.PerformLayout()
        CType(Me.edTp_codvett.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTp_codvett2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTp_coddest2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTp_coddest.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnTotali, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTotali.ResumeLayout(False)
        CType(Me.fmTotali, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmTotali.ResumeLayout(False)
        Me.fmTotali.PerformLayout()
        CType(Me.ckTp_sblocca.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTp_totvolume.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTp_peso.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTp_pesonetto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTp_totcoll.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsNote.ResumeLayout(False)
        CType(Me.pnNote, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnNote.ResumeLayout(False)
        CType(Me.edTp_note.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnPack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnPack.ResumeLayout(False)
        Me.pnPack.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
