Imports DevExpress.XtraReports.UI

''' <summary>
''' Parcel labels (one line per parcel, "1 / n" ...) for the invoice focused in the open FLISTPENJUALAN,
''' whose Coli column holds the parcel count; FLISTPENJUALAN opens this form without passing a code.
''' </summary>
Public Class FCETAKCOLI

    ''' <summary>
    ''' The code and parcel count are taken from the focused row of the first open FLISTPENJUALAN,
    ''' because that list passes nothing to this form.
    ''' </summary>
    Private Sub FCETAKCOLI_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Dim kode As String = ""
        ' Defaults: the code stays empty and one label is printed when no list is open, no row is
        ' focused or Coli is missing.
        Dim jumlahColi As Integer = 1
        Dim list = Application.OpenForms.OfType(Of FLISTPENJUALAN)().FirstOrDefault()
        If list IsNot Nothing Then
            Dim row = list.GridView1.GetFocusedDataRow()
            If row IsNot Nothing Then
                kode = Convert.ToString(row("kodesi"))
                ' Math.Max keeps at least one label, so a Coli of 0 or -2 still prints one. A null
                ' Coli or a missing column leaves the default of 1.
                If row.Table.Columns.Contains("Coli") AndAlso Not IsDBNull(row("Coli")) Then jumlahColi = Math.Max(1, CInt(row("Coli")))
            End If
        End If
        CetakDokumenHelper.Tampilkan(Me, Function() BuatLaporan(kode, jumlahColi))
    End Sub

    ''' <summary>
    ''' Reads the invoice header; when none matches the code it returns Nothing and no labels are
    ''' made.
    ''' </summary>
    Function BuatLaporan(kode As String, jumlahColi As Integer) As XtraReport
        Dim h = AmbilData("select kodesi, TanggalFaktur, NamaPelanggan, alamat from vwsiheader where kodesi = @kode", kode)
        If h.Rows.Count = 0 Then Return Nothing
        ' The label table is built in memory rather than queried, one row per parcel, with four
        ' string columns matching the field list below.
        Dim d As New DataTable()
        d.Columns.Add("coli", GetType(String))
        d.Columns.Add("kodesi", GetType(String))
        d.Columns.Add("namapelanggan", GetType(String))
        d.Columns.Add("alamat", GetType(String))
        ' Numbers each parcel against the count: with 3 parcels the rows read "1 / 3", "2 / 3" and
        ' "3 / 3", and each repeats invoice, customer and address.
        For i As Integer = 1 To jumlahColi
            d.Rows.Add(i & " / " & jumlahColi, Teks(h, "kodesi"), Teks(h, "NamaPelanggan"), Teks(h, "alamat"))
        Next
        ' The footer Jumlah Coli repeats the count used for the loop, so it always equals the
        ' number of label rows.
        Return BuatBukti("LABEL COLI",
                         {"No. Faktur", Teks(h, "kodesi"), "Tanggal", Teks(h, "TanggalFaktur"), "Kepada", Teks(h, "NamaPelanggan"), "Alamat", Teks(h, "alamat")},
                         d, {"coli", "kodesi", "namapelanggan", "alamat"},
                         {"Coli", "No. Faktur", "Kepada", "Alamat"},
                         {80, 140, 220, 300},
                         {"Jumlah Coli", jumlahColi.ToString()})
    End Function
End Class
