' Styles the sales-list grid, adds sum totals to it, and sends a WhatsApp message about the
' focused sale. KirimWaPelanggan drives the WhatsApp path. It always copies the invoice image
' through FCETAKINVOICES, but only goes on to open WhatsApp when the sale's "tutup" value is "1".
' In that case it looks up the customer's number and the company name, and each lookup opens and
' closes the shared Koneksi connection through bukaDB and TutupDB. A helper also turns the
' selected month and year into a first-to-last-day date range.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports DevExpress.Utils
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Drawing
Imports DevExpress.XtraEditors.Controls
Imports MySql.Data.MySqlClient
Imports System.Threading
Partial Public Class FLISTPENJUALAN
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Negative row handles (group and filter rows) are skipped. Only data rows whose displayed
    ''' "ekspedisi" text is exactly "BY SYSTEM" get the gradient. HighPriority lets this row color
    ''' override other appearance settings.
    ''' </summary>
    Private Sub GridView1_RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowStyleEventArgs) Handles GridView1.RowStyle
        Dim View As GridView = sender
        If e.RowHandle >= 0 AndAlso View.GetRowCellDisplayText(e.RowHandle, View.Columns("ekspedisi")) = "BY SYSTEM" Then
            e.Appearance.BackColor = Color.Salmon
            e.Appearance.BackColor2 = Color.SeaShell
            e.HighPriority = True
        End If
    End Sub

    ''' <summary>
    ''' Existing summaries are cleared first, so calling this again does not stack duplicate sums.
    ''' Field names with no matching column are silently skipped.
    ''' </summary>
    Private Sub SetupFooter()
        Dim columns() As String = {"biaya", "subtotal", "pajak", "total"}
        GridView1.OptionsView.ShowFooter = True

        GridView1.GroupSummary.Clear()

        For Each columnName As String In columns
            Dim col As DevExpress.XtraGrid.Columns.GridColumn =
            GridView1.Columns.ColumnByFieldName(columnName)

            If col IsNot Nothing Then
                col.Summary.Clear()
                col.Summary.Add(DevExpress.Data.SummaryItemType.Sum,
                            columnName,
                            "{0:n2}")

                ' The group summary is tied to the same column, so each group's sum sits under
                ' that column, in the same two-decimal format as the footer.
                GridView1.GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum,
                                        columnName, col, "{0:n2}")
            End If
        Next
    End Sub
    ''' <summary>
    ''' Only the "colKunciAksi" cell is colored. A "tutup" value of "1" gives red, and any other
    ''' value gives green, including a null, which converts to an empty string.
    ''' </summary>
    Private Sub GridView1_RowCellStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles GridView1.RowCellStyle
        If e.RowHandle >= 0 AndAlso e.Column IsNot Nothing AndAlso e.Column.FieldName = "colKunciAksi" Then
            Dim isTerkunci As String = Convert.ToString(GridView1.GetRowCellValue(e.RowHandle, "tutup"))

            If isTerkunci = "1" Then
                e.Appearance.BackColor = Color.IndianRed
                e.Appearance.ForeColor = Color.White
            Else
                e.Appearance.BackColor = Color.MediumSeaGreen
                e.Appearance.ForeColor = Color.White
            End If
        End If
    End Sub
    ''' <summary>
    ''' With wajibTerkunci set, an unlocked sale only copies the invoice and stops, before the
    ''' customer code is checked. Without it, a missing customer code stops first, and an unlocked
    ''' sale then copies the invoice and stops. Only a locked sale reaches the number lookup and
    ''' WhatsApp.
    ''' </summary>
    Private Sub KirimWaPelanggan(Optional ByVal wajibTerkunci As Boolean = False)
        Dim row = GridView1.GetFocusedDataRow()
        If row Is Nothing Then
            PopupHelper.Show("Pilih data penjualan terlebih dahulu.")
            Return
        End If

        Dim statusKunci As String = Convert.ToString(row("tutup"))
        Dim noNota As String = Convert.ToString(row("kodesi")).Trim()
        Dim statusFaktur As String = Convert.ToString(row("status")).Trim()

        If wajibTerkunci AndAlso statusKunci <> "1" Then
            Try
                FCETAKINVOICES.CopyInvoiceImageToClipboard(noNota, statusFaktur)
                PopupHelper.Show("Invoice berhasil dicopy. WA baru bisa dibuka setelah penjualan dikunci.")
            Catch ex As Exception
                PopupHelper.Show("Gagal copy invoice: " & ex.Message)
            End Try
            Return
        End If

        Dim kodePelanggan As String = Convert.ToString(row("kodepelanggan")).Trim()
        If String.IsNullOrWhiteSpace(kodePelanggan) Then
            PopupHelper.Show("Kode pelanggan tidak ditemukan pada transaksi ini.")
            Return
        End If

        If statusKunci <> "1" Then
            Try
                FCETAKINVOICES.CopyInvoiceImageToClipboard(noNota, statusFaktur)
                PopupHelper.Show("Invoice berhasil dicopy.")
            Catch ex As Exception
                PopupHelper.Show("Gagal copy invoice: " & ex.Message)
            End Try
            Return
        End If

        Dim nomorWa As String = GetPelangganWaNumber(kodePelanggan)
        ' Nothing means the query failed and the error was already shown. An empty string means
        ' the customer has no number stored.
        If nomorWa Is Nothing Then Return
        If String.IsNullOrWhiteSpace(nomorWa) Then
            PopupHelper.Show("No. WA pelanggan belum diisi.")
            Return
        End If

        Dim namaPerusahaan As String = GetNamaPerusahaanWa()
        Dim pesanWA As String = "Terima kasih sudah berbelanja di (" & namaPerusahaan & "). Barang akan segera kami siapkan segera." & Environment.NewLine &
                            "No. Nota: " & noNota

        ' sekalian copy invoice (WA cuma buka text, gambar tidak otomatis ke chat)
        Try
            FCETAKINVOICES.CopyInvoiceImageToClipboard(noNota, statusFaktur)
        Catch
            ' kalau gagal copy, tetap buka WA
        End Try

        OpenWaByPhone(nomorWa, pesanWA)
    End Sub
    ''' <summary>
    ''' Returns an empty string when no row or value is found, which the caller reports separately
    ''' from a query error.
    ''' </summary>
    Private Function GetPelangganWaNumber(ByVal kodePelanggan As String) As String
        Dim nomorWa As String = ""

        ' Any query error is shown to the user and Nothing is returned, so the caller stops
        ' without opening WhatsApp.
        Try
            Call bukaDB()
            Using cmd As New MySqlCommand("select wa from mspelanggan where kodepelanggan=@kp limit 1", Koneksi.sqlConnection)
                cmd.Parameters.AddWithValue("@kp", kodePelanggan)
                Dim hasil = cmd.ExecuteScalar()
                If hasil IsNot Nothing AndAlso Not IsDBNull(hasil) Then
                    nomorWa = Convert.ToString(hasil).Trim()
                End If
            End Using
        Catch ex As Exception
            PopupHelper.Show("Gagal mengambil No. WA pelanggan: " & ex.Message)
            Return Nothing
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try

        ' Strips spaces and dashes and swaps a leading 0 for country code 62. For example,
        ' "0812-345 67" becomes "6281234567". A number that does not start with 0 is returned as
        ' stripped.
        nomorWa = nomorWa.Replace(" ", "").Replace("-", "")
        If nomorWa.StartsWith("0") Then
            nomorWa = "62" & nomorWa.Substring(1)
        End If

        Return nomorWa
    End Function
    ''' <summary>
    ''' Reads the name from the msperusahaan row with the lowest id. It falls back to "Perusahaan"
    ''' on any error, a null, or a blank name, so message building never fails here.
    ''' </summary>
    Private Function GetNamaPerusahaanWa() As String
        Dim nama As String = "Perusahaan"
        Try
            Call bukaDB()
            Using cmd As New MySqlCommand("SELECT COALESCE(namaperusahaan,'') FROM msperusahaan ORDER BY id LIMIT 1", Koneksi.sqlConnection)
                Dim hasil = cmd.ExecuteScalar()
                If hasil IsNot Nothing AndAlso Not IsDBNull(hasil) Then
                    Dim temp As String = Convert.ToString(hasil).Trim()
                    If temp <> "" Then nama = temp
                End If
            End Using
        Catch
            ' ignore
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try

        Return nama
    End Function

    ''' <summary>
    ''' Tries the desktop whatsapp: scheme first, and the wa.me web link only if that start throws.
    ''' The message is escaped with Uri.EscapeDataString, so spaces, parentheses and the newline
    ''' survive in the query string.
    ''' </summary>
    Private Sub OpenWaByPhone(ByVal phone As String, ByVal message As String)
        Try
            Process.Start("whatsapp://send?phone=" & phone & "&text=" & Uri.EscapeDataString(message))
        Catch
            Try
                Process.Start("https://wa.me/" & phone & "?text=" & Uri.EscapeDataString(message))
            Catch ex As Exception
                PopupHelper.Show("Gagal membuka WhatsApp: " & ex.Message)
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Reads int_bulan after calling bulan(). An unparsable or non-positive year falls back to the
    ''' current year. A month outside 1–12 falls back to the current month and overwrites int_bulan.
    ''' </summary>
    Private Sub GetSelectedMonthYearDateRange(ByRef startDate As Date, ByRef endDate As Date)
        bulan()

        Dim selectedYear As Integer = 0
        Integer.TryParse(Convert.ToString(TXTTAHUN.EditValue), selectedYear)
        If selectedYear <= 0 Then
            selectedYear = Date.Now.Year
        End If

        If int_bulan <= 0 OrElse int_bulan > 12 Then
            int_bulan = Date.Now.Month
        End If

        startDate = New Date(selectedYear, int_bulan, 1)
        ' Adding one month to day 1 and stepping back a day gives the true last day of any month,
        ' leap February included. For month 2 of a leap year, the 1st plus one month is March 1,
        ' and minus one day gives the 29th.
        endDate = startDate.AddMonths(1).AddDays(-1)
    End Sub

End Class
