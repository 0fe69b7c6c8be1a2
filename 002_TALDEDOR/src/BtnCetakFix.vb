' Presets FixedActionButtonBase as a print-icon button captioned "CETAK", with a dim gray glyph
' drawn on a white icon box.
Imports System.ComponentModel

<ToolboxItem(True)>
Public Class BtnCetakFix
    Inherits FixedActionButtonBase

    Public Sub New()
        Caption = "CETAK"
        IconKind = FixedIconKind.Print
        GlyphColor = Color.DimGray
        GlyphBackColor = Color.White
        TextColorFix = Color.FromArgb(45, 60, 90)
    End Sub

End Class
