' Publishes six integer module values as read-only properties and declares extra toolbar,
' grid-column and panel controls for the form. Each property just returns its matching _P field,
' so callers can read these values but never assign them.
Partial Public Class FRMVEPACK
  Inherits FRM__CHIL

  ''' <summary>
  ''' WithEvents lets Handles clauses bind to these controls, and assigning a new instance moves
  ''' those bindings to it.
  ''' </summary>
  Public WithEvents tlbAggiungiRighe As SytaVan.NTSBarMenuItem
  Public WithEvents mp_tctaglia As SytaVan.NTSGridColumn
  Public WithEvents mp_indtagl As SytaVan.NTSGridColumn
  Public WithEvents pnTotali As SytaVan.NTSPanel
  Public WithEvents pnControlliPiede As SytaVan.NTSPanel

  Public ReadOnly Property Moduli() As Integer
    Get
      Return Moduli_P
    End Get
  End Property

  Public ReadOnly Property ModuliExt() As Integer
    Get
      Return ModuliExt_P
    End Get
  End Property

  Public ReadOnly Property ModuliSup() As Integer
    Get
      Return ModuliSup_P
    End Get
  End Property

  Public ReadOnly Property ModuliSupExt() As Integer
    Get
      Return ModuliSupExt_P
    End Get
  End Property

  Public ReadOnly Property ModuliPtn() As Integer
    Get
      Return ModuliPtn_P
    End Get
  End Property

  Public ReadOnly Property ModuliPtnExt() As Integer
    Get
      Return ModuliPtnExt_P
    End Get
  End Property
End Class
