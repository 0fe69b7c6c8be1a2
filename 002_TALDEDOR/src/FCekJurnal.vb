''' <summary>
''' Shows the journal lines (vwakunjurnalbfexport) of the document open in the editor that calls
''' it, FEDITOPNAME's JURNAL button, with debit/credit totals.
''' </summary>
Public Class FCekJurnal
    Public KodeTransaksi As String = ""

    Private Sub FCekJurnal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The opname editor opens this dialog without passing a code: its current document is read
        ' from the editor itself.
        Dim kode As String = KodeTransaksi
        If String.IsNullOrWhiteSpace(kode) Then kode = FEDITOPNAME.txtkodepo.Text
        kode = If(kode, "").Trim()
        lblkode.Text = kode

        Dim dt As DataTable = Koneksi.LoadAkunJurnalByKodePh(kode)
        GridControl1.DataSource = dt
        GridView1.OptionsBehavior.Editable = False
        GridView1.OptionsView.ShowFooter = True
        For Each kolom As DevExpress.XtraGrid.Columns.GridColumn In GridView1.Columns
            Dim nama = kolom.FieldName.ToUpperInvariant()
            If nama = "SALDOD" OrElse nama = "SALDOK" Then
                kolom.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                kolom.DisplayFormat.FormatString = "N2"
                kolom.Summary.Add(DevExpress.Data.SummaryItemType.Sum, kolom.FieldName, "{0:n2}")
            End If
        Next
        GridView1.BestFitColumns()

        Dim totalD As Decimal = 0D
        Dim totalK As Decimal = 0D
        For Each r As DataRow In dt.Rows
            totalD += Koneksi.ToDecimalSafe(r("SALDOD"))
            totalK += Koneksi.ToDecimalSafe(r("SALDOK"))
        Next
        If dt.Rows.Count = 0 Then
            lblstatus.Text = "Belum ada data jurnal untuk transaksi ini."
        ElseIf totalD = totalK Then
            lblstatus.Text = "BALANCE"
        Else
            lblstatus.Text = "TIDAK BALANCE: selisih " & Format(totalD - totalK, "N2")
        End If
    End Sub

    Private Sub btnkeluar_Click(sender As Object, e As EventArgs) Handles btnkeluar.Click
        Me.Close()
    End Sub

End Class
