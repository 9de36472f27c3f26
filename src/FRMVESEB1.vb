''' <summary>Sales document to take a packing list from: type letter, year, series and number; refuses one that does not exist.</summary>
Public Class FRMVESEB1
  Inherits FRMVESEPA

  Public Sub New()
    strTabella = "TESTMAG"
    edTipo.Text = "B"
  End Sub
End Class
