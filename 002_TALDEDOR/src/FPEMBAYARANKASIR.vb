Imports System.Globalization

''' <summary>
''' The cashier's payment dialog (FKASIR BAYAR). The bill is paid with one or more KAS/BANK
''' accounts, each with its own amount; the amounts may exceed the bill and the excess is change.
''' FKASIR reads the chosen customer and HasilPembayaranTable (KodeAkun, NamaAkun, Nominal) after
''' an OK and saves the sale itself.
''' </summary>
Public Class FPEMBAYARANKASIR
    Private ReadOnly _totalTagihan As Decimal
    Private ReadOnly _akunTable As DataTable
    Private ReadOnly _pelangganTable As DataTable
    Private ReadOnly _hasil As New DataTable()

    Public Sub New(totalTagihan As Decimal, akunTable As DataTable, kodeAkun As String, pelangganTable As DataTable, defaultKodePelanggan As String)
        InitializeComponent()
        _totalTagihan = totalTagihan
        _akunTable = If(akunTable, New DataTable())
        _pelangganTable = If(pelangganTable, New DataTable())
        _hasil.Columns.Add("KodeAkun", GetType(String))
        _hasil.Columns.Add("NamaAkun", GetType(String))
        _hasil.Columns.Add("Nominal", GetType(Decimal))

        With lookupakun.Properties
            .DataSource = _akunTable
            .ValueMember = "KodeAkun"
            .DisplayMember = If(_akunTable.Columns.Contains("DisplayText"), "DisplayText", "NamaAkun")
        End With
        lookupakun.EditValue = kodeAkun
        With lookuppelanggan.Properties
            .DataSource = _pelangganTable
            .ValueMember = "KodePelanggan"
            .DisplayMember = "NamaPelanggan"
        End With
        lookuppelanggan.EditValue = defaultKodePelanggan

        GridControl1.DataSource = _hasil
        lbltotaltagihan.Text = FormatNumber(_totalTagihan, 0)
        txtnominal.Text = FormatNumber(_totalTagihan, 0)
        HitungPembayaran()
    End Sub

    Public ReadOnly Property SelectedKodePelanggan As String
        Get
            Return Convert.ToString(lookuppelanggan.EditValue)
        End Get
    End Property

    Public ReadOnly Property SelectedNamaPelanggan As String
        Get
            Dim kode As String = SelectedKodePelanggan
            For Each row As DataRow In _pelangganTable.Rows
                If String.Equals(Convert.ToString(row("KodePelanggan")), kode, StringComparison.OrdinalIgnoreCase) Then
                    Return Convert.ToString(row("NamaPelanggan"))
                End If
            Next
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' One row per account used. FKASIR reads it only after an OK, which needs enough paid.
    ''' </summary>
    Public ReadOnly Property HasilPembayaranTable As DataTable
        Get
            Return _hasil
        End Get
    End Property

    Private Function ToDec(value As String) As Decimal
        Dim hasil As Decimal = 0D
        Decimal.TryParse(value, NumberStyles.Number, CultureInfo.CurrentCulture, hasil)
        Return hasil
    End Function

    Private Function TotalDibayar() As Decimal
        Dim total As Decimal = 0D
        For Each row As DataRow In _hasil.Rows
            total += Convert.ToDecimal(row("Nominal"))
        Next
        Return total
    End Function

    ''' <summary>
    ''' Shows what is paid and the change (negative while the bill is not covered).
    ''' </summary>
    Private Sub HitungPembayaran()
        Dim dibayar As Decimal = TotalDibayar()
        lbldibayar.Text = FormatNumber(dibayar, 0)
        lblkembalian.Text = FormatNumber(dibayar - _totalTagihan, 0)
    End Sub

    ''' <summary>
    ''' Adds the typed amount to the chosen account (a second entry on the same account adds up)
    ''' and proposes what is still open as the next amount.
    ''' </summary>
    Private Function TambahPembayaran() As Boolean
        Dim nominal As Decimal = ToDec(txtnominal.Text)
        Dim kodeAkun As String = Convert.ToString(lookupakun.EditValue)
        If nominal <= 0D OrElse String.IsNullOrWhiteSpace(kodeAkun) Then Return False

        Dim namaAkun As String = ""
        For Each akun As DataRow In _akunTable.Rows
            If String.Equals(Convert.ToString(akun("KodeAkun")), kodeAkun, StringComparison.OrdinalIgnoreCase) Then
                namaAkun = Convert.ToString(akun("NamaAkun"))
                Exit For
            End If
        Next

        Dim ada As DataRow = Nothing
        For Each row As DataRow In _hasil.Rows
            If String.Equals(Convert.ToString(row("KodeAkun")), kodeAkun, StringComparison.OrdinalIgnoreCase) Then ada = row
        Next
        If ada Is Nothing Then
            _hasil.Rows.Add(kodeAkun, namaAkun, nominal)
        Else
            ada("Nominal") = Convert.ToDecimal(ada("Nominal")) + nominal
        End If

        HitungPembayaran()
        txtnominal.Text = FormatNumber(Math.Max(0D, _totalTagihan - TotalDibayar()), 0)
        Return True
    End Function

    Private Sub btntambah_Click(sender As Object, e As EventArgs) Handles btntambah.Click
        TambahPembayaran()
        txtnominal.Focus()
    End Sub

    Private Sub txtnominal_KeyDown(sender As Object, e As KeyEventArgs) Handles txtnominal.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            TambahPembayaran()
        End If
    End Sub

    Private Sub btnhapus_Click(sender As Object, e As EventArgs) Handles btnhapus.Click
        Dim row As DataRow = GridView1.GetFocusedDataRow()
        If row Is Nothing Then Exit Sub
        _hasil.Rows.Remove(row)
        HitungPembayaran()
        txtnominal.Text = FormatNumber(Math.Max(0D, _totalTagihan - TotalDibayar()), 0)
    End Sub

    ''' <summary>
    ''' With no payment row yet, the amount in the box is taken as the first one.
    ''' </summary>
    Private Sub btnbayar_Click(sender As Object, e As EventArgs) Handles btnbayar.Click
        If _hasil.Rows.Count = 0 Then TambahPembayaran()
        If String.IsNullOrWhiteSpace(SelectedKodePelanggan) Then
            MsgBox("Pelanggan belum dipilih.", MsgBoxStyle.Information, "Kasir")
            Exit Sub
        End If
        If TotalDibayar() < _totalTagihan Then
            MsgBox("Nominal bayar kurang dari total belanja.", MsgBoxStyle.Information, "Kasir")
            Exit Sub
        End If
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub btnbatal_Click(sender As Object, e As EventArgs) Handles btnbatal.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub FPEMBAYARANKASIR_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        txtnominal.Focus()
        txtnominal.SelectAll()
    End Sub

End Class
