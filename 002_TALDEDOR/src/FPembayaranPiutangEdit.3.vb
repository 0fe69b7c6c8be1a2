Partial Public Class FPembayaranPiutangEdit
    Inherits DevExpress.XtraEditors.XtraForm

    Dim kode_akun_biaya_default As String
    Dim kode_akun_potongan_default As String
    Dim dengan_bg As Char

    Private Sub FPembayaranPiutangEdit_Load(sender As Object, e As EventArgs)
        Dim today As DateTime
        _cacheKodeAkunDokumen.Clear()
        today = DateTime.Today
        DTBayar.DateTime = today
        ' The date range defaults to the whole current month, for example 1 to 29 in February of a
        ' leap year.
        DTDRTanggal.DateTime = New DateTime(today.Year, today.Month, 1)
        DTSDTanggal.DateTime = New DateTime(today.Year, today.Month, DateTime.DaysInMonth(today.Year, today.Month))
        formatAngkaTextbox()        ' ASLI
        ConfigureNominalBayarEditor()
        ' Only "NEW" generates a new code. Any other value loads the existing document whose code
        ' is already in TextEdit1.
        If statuspembayaranpiutang = "NEW" Then
            kodeotomatis()
            isipelanggan()
            Call isiakun()
            Call IsiAkunSetupPembayaranPiutang()
            Call pilihNotaPiutang()
            Call pilihakunBayar()
            IsiAkunKas()
            Call isiLookupRTP()
            GridControl1.DataSource = CreatePembayaranPiutangTable()
            Koneksi.ApplyGridHeaderCaps(GridView1)
        Else
            isipelanggan()
            Call isiakun()
            Call IsiAkunSetupPembayaranPiutang()
            Call pilihNotaPiutang()
            Call pilihakunBayar()
            Call IsiAkunKas()
            Call isiLookupRTP()

            ' The header loads after the setup defaults, so the accounts stored on the document
            ' replace the default lookups.
            Try
                EnsureKolomBiayaHeaderPembayaranPiutang()

                Call Koneksi.bukaDB()
                Koneksi.sqlCommand.Connection = Koneksi.sqlConnection
                Koneksi.sqlCommand.CommandType = CommandType.Text
                ' A null biaya or potongan is read as 0, so the amount boxes never start empty.
                Koneksi.sqlCommand.CommandText = "select tanggal, keterangan, IFNULL(biaya,0) as biaya, IFNULL(potongan,0) as potongan, kodeakun, kodeakunpotongan from trshheader where kodesh = @kodesh"
                Koneksi.sqlCommand.Parameters.Clear()
                Koneksi.sqlCommand.Parameters.AddWithValue("@kodesh", TextEdit1.Text)
                Koneksi.sqlReader = Koneksi.sqlCommand.ExecuteReader
                If Koneksi.sqlReader.HasRows = True Then
                    ' If several header rows match, the last one read wins.
                    While Koneksi.sqlReader.Read
                        If IsDBNull(Koneksi.sqlReader.Item("tanggal")) = False Then
                            DTBayar.EditValue = Convert.ToDateTime(Koneksi.sqlReader.Item("tanggal"))
                        End If
                        MemoEdit1.Text = CStr(Koneksi.sqlReader.Item("keterangan"))
                        TextEdit3.Text = Koneksi.sqlReader.Item("biaya").ToString()
                        TextEdit4.Text = Koneksi.sqlReader.Item("potongan").ToString()
                        SetLookupAkunValue(LookUpEdit1, Convert.ToString(Koneksi.sqlReader.Item("kodeakun")))
                        SetLookupAkunValue(LookUpEdit2, Convert.ToString(Koneksi.sqlReader.Item("kodeakunpotongan")))
                    End While
                End If
                Call Koneksi.TutupDB()
            Catch ex As Exception
                PopupHelper.Show(ex.Message)
                Call Koneksi.TutupDB()
                ' On a header error the lines and totals are not loaded.
                Exit Sub
            End Try

            Try
                Call Koneksi.bukaDB()
                Dim selKodeAkunBayar As String
                ' Older tables may lack kodeakunbayar, so the query falls back to the line's own
                ' kodeakun.
                If HasKolomTable("trshdetail", "kodeakunbayar") Then
                    selKodeAkunBayar = "IFNULL(d.kodeakunbayar, d.kodeakun)"
                Else
                    selKodeAkunBayar = "d.kodeakun"
                End If
                ' A return line shows the first non-zero of returan, bayar, totalbayar and
                ' totalfaktur as a positive number, which the select then negates. For example,
                ' returan 0, bayar 0 and totalbayar 150000 give 150000, shown as -150000.
                Dim selReturnAbs As String = "ABS(COALESCE(NULLIF(d.returan,0), NULLIF(d.bayar,0), NULLIF(d.totalbayar,0), NULLIF(d.totalfaktur,0), 0))"
                ' Bayar sums what other, non-deleted payment documents paid on the same invoice,
                ' so this document's own payment is not counted twice. NominalBayar for an invoice
                ' line is bayar plus potongan.
                Dim sSelect As String = "select d.kodesi as Kode, d.tanggal as TanggalFaktur, d.namapelanggan as Pelanggan, " &
                    "(case when upper(ifnull(d.status,''))='RETUR' or left(ifnull(d.kodesi,''),2)='SR' then (0-" & selReturnAbs & ") else d.totalbayar end) as TotalBayar, " &
                    "IFNULL((select sum(x.bayar) from trshdetail x where x.kodesi = d.kodesi and x.kodesh <> d.kodesh and IFNULL(x.dlt,'0')='0'),0) as Bayar, " &
                    "(case when upper(ifnull(d.status,''))='RETUR' or left(ifnull(d.kodesi,''),2)='SR' then (0-" & selReturnAbs & ") else ifnull(d.bayar,0)+ifnull(d.potongan,0) end) as NominalBayar, " &
                    "ifnull(d.potongan,0) as PotonganDet, " &
                    "IFNULL(NULLIF(d.kodeakun,''), @kodeakunpiutang) as KodeAkun, " & selKodeAkunBayar & " as KodeAkunBayar, " &
                    "d.status as Status " &
                    "from trshdetail d where d.kodesh = @kodesh"
                Dim da As New MySql.Data.MySqlClient.MySqlDataAdapter(sSelect, Koneksi.konek)

                ' The default receivable account fills in for lines with an empty kodeakun. A null
                ' default becomes an empty string.
                da.SelectCommand.Parameters.AddWithValue("@kodeakunpiutang", (If(kode_akun_piutang_default, "")).Trim())
                da.SelectCommand.Parameters.AddWithValue("@kodesh", TextEdit1.Text)

                Dim DT = New DataTable()
                da.Fill(DT)

                ' A return line whose stored amounts are all zero gets its return amount looked up
                ' again. It is stored as a negative so it reduces the total. Nothing changes if
                ' that lookup returns zero or less.
                For Each rowDt As DataRow In DT.Rows
                    Dim kodeFakturDt As String = Convert.ToString(rowDt("Kode")).Trim()
                    If kodeFakturDt.StartsWith("SR", StringComparison.OrdinalIgnoreCase) Then
                        Dim nominalDt As Decimal = toDecimal(rowDt("NominalBayar"))
                        Dim totalBayarDt As Decimal = toDecimal(rowDt("TotalBayar"))
                        If nominalDt = 0 AndAlso totalBayarDt = 0 Then
                            Dim realReturnDt As Decimal = GetReturNominalSaatEdit(kodeFakturDt)
                            If realReturnDt > 0 Then
                                rowDt("TotalBayar") = -realReturnDt
                                rowDt("NominalBayar") = -realReturnDt
                            End If
                        End If
                    End If
                Next

                GridControl1.DataSource = DT
                Koneksi.ApplyGridHeaderCaps(GridView1)
                GridView1.Columns("TanggalFaktur").DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                GridView1.Columns("TanggalFaktur").DisplayFormat.FormatString = "dd-MM-yyyy"

                GridView1.Columns("TotalBayar").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                GridView1.Columns("TotalBayar").DisplayFormat.FormatString = "N2"

                GridView1.Columns("Bayar").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                GridView1.Columns("Bayar").DisplayFormat.FormatString = "N2"

                GridView1.Columns("NominalBayar").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                GridView1.Columns("NominalBayar").DisplayFormat.FormatString = "N2"

                GridView1.BestFitColumns()
                ' Line status is recalculated only after the grid is bound and before the totals
                ' are computed.
                HitungUlangStatusSemuaBaris()

                Call Koneksi.TutupDB()
            Catch ex As Exception
                PopupHelper.Show(ex.Message)
                Call Koneksi.TutupDB()
                Exit Sub
            End Try
            Call kalkulasitotal()
        End If
    End Sub

    Sub IsiAkunKas()
        Try
            Call Koneksi.bukaDB()
            Koneksi.sqlCommand.Connection = Koneksi.sqlConnection
            Koneksi.sqlCommand.CommandType = CommandType.Text
            Koneksi.sqlCommand.CommandText = "select kodeakun from mssetupakun where form = 'KASIR' and deskripsi = 'KODE AKUN TUNAI'"
            Koneksi.sqlReader = Koneksi.sqlCommand.ExecuteReader
            If Koneksi.sqlReader.HasRows = True Then
                While Koneksi.sqlReader.Read
                    ' The last matching row wins. On error the method swallows it, and
                    ' kode_akun_kas keeps its earlier value.
                    kode_akun_kas = Koneksi.sqlReader.Item("kodeakun")
                End While
            End If
            Call Koneksi.TutupDB()
        Catch ex As Exception
            Call Koneksi.TutupDB()
        End Try
    End Sub

    Public Sub IsiAkunSetupPembayaranPiutang()
        Try
            ' Both defaults are cleared first, so a reload without setup rows does not keep old
            ' codes.
            kode_akun_biaya_default = ""
            kode_akun_potongan_default = ""
            kode_akun_piutang_default = Koneksi.GetSetupAkun("PENJUALAN", "KODE AKUN BAYAR", "")

            ' MySql.Data allows only one open reader per connection, so any reader still open is
            ' closed before a new one runs.
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If

            Call Koneksi.bukaDB()

            ' Form and description are compared trimmed and in upper case, so spacing or case in
            ' the setup table does not hide a row.
            Dim setupSql As String = "select upper(trim(deskripsi)) as deskripsi, trim(kodeakun) as kodeakun from mssetupakun where upper(trim(form)) = 'PEMBAYARAN PIUTANG' and upper(trim(deskripsi)) in ('KODE AKUN BIAYA','KODE AKUN POTONGAN')"
            Using cmd As New MySql.Data.MySqlClient.MySqlCommand(setupSql, sqlConnection)
                sqlReader = cmd.ExecuteReader
                If sqlReader.HasRows = True Then
                    While sqlReader.Read
                        Dim deskripsi As String = sqlReader.Item("deskripsi").ToString().Trim().ToUpperInvariant()
                        Dim kodeAkun As String = sqlReader.Item("kodeakun").ToString()

                        If deskripsi = "KODE AKUN BIAYA" Then
                            kode_akun_biaya_default = kodeAkun
                            SetLookupAkunValue(LookUpEdit1, kodeAkun)
                        ElseIf deskripsi = "KODE AKUN POTONGAN" Then
                            kode_akun_potongan_default = kodeAkun
                            SetLookupAkunValue(LookUpEdit2, kodeAkun)
                        End If
                    End While
                End If
            End Using

            ' Without a setup row, the default is whatever the lookup currently holds, which may
            ' be empty.
            If String.IsNullOrWhiteSpace(kode_akun_biaya_default) Then
                kode_akun_biaya_default = Convert.ToString(LookUpEdit1.EditValue).Trim()
            End If
            If String.IsNullOrWhiteSpace(kode_akun_potongan_default) Then
                kode_akun_potongan_default = Convert.ToString(LookUpEdit2.EditValue).Trim()
            End If

            Call Koneksi.TutupDB()
        Catch ex As Exception
            ' Errors are swallowed here, so the defaults can stay empty.
            Call Koneksi.TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' dengan_bg is "1" when the box is checked and "0" otherwise.
    ''' </summary>
    Sub checkdenganbg()
        If CheckEdit1.Checked = True Then
            'dengan bg
            dengan_bg = "1"
        Else
            'tanpa bg
            dengan_bg = "0"
        End If
    End Sub

End Class
