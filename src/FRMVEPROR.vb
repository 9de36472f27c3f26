''' <summary>Order to take a packing list from: type letter, year, series and number; refuses one that does not exist.</summary>
Public Class FRMVEPROR
  Inherits FRMVESEPA

  Public Sub New()
    strTabella = "TESTORD"
    edTipo.Text = "R"
  End Sub
End Class
