' FPELUNASANBGMASUK's txtnominal_TextChanged makes one of these (Dim txtfocus As New FFOKUS) and never shows it:
' a plain form with nothing on it.
Public Class FFOKUS
    Inherits DevExpress.XtraEditors.XtraForm
End Class
