Imports MySql.Data.MySqlClient

Partial Public Class FPembayaranHutangEdit2
    Inherits DevExpress.XtraEditors.XtraForm

    Dim dengan_bg As Char

    Private Sub FPembayaranHutangEdit2_Load(ByVal sender As Object, ByVal e As EventArgs)
        Dim dtmskrg As Date
        dtmskrg = Date.Today
        DTBayar.DateTime = dtmskrg
        DTDRTanggal.DateTime = New Date(dtmskrg.Year, dtmskrg.Month, 1)
        ' DaysInMonth gives the true last day, including 29 February in leap years.
        DTSDTanggal.DateTime = New Date(dtmskrg.Year, dtmskrg.Month, Date.DaysInMonth(dtmskrg.Year, dtmskrg.Month))
        formatAngkaTextbox()
        ConfigureNominalBayarEditor()
        ' A new payment gets its code here, while the edit path reads rows using the code already
        ' in TextEdit1.
        If statuspembayaranhutang = "NEW" Then
            kodeotomatis()
            isisupplier()
            isiakun()
            IsiAkunSetupPembayaranHutang()
            pilihnota()
            pilihakunBayar()
            IsiAkunKas()
            GridControl1.DataSource = CreatePembayaranHutangTable()
            Koneksi.ApplyGridHeaderCaps(GridView1)
        Else
            ' Lookups are filled and the setup defaults applied before the header is read, so the
            ' header's accounts can select entries and override the defaults.
            isisupplier()
            isiakun()
            IsiAkunSetupPembayaranHutang()
            pilihnota()
            pilihakunBayar()
            IsiAkunKas()
            'tampilkan data
            Try
                bukaDB()
                Dim tglph As Date
                sqlCommand.Connection = sqlConnection
                sqlCommand.CommandType = CommandType.Text
                sqlCommand.Parameters.Clear()
                sqlCommand.CommandText = "select tanggal, keterangan, potongan, kodeakun, kodeakunpotongan from trphheader where kodeph = @kodeph"
                sqlCommand.Parameters.AddWithValue("@kodeph", TextEdit1.Text)
                sqlReader = sqlCommand.ExecuteReader
                ' The shared command is cleared so its parameters do not carry into later queries.
                sqlCommand.Parameters.Clear()

                If sqlReader.HasRows Then
                    ' If several header rows match, the last one's values remain.
                    While sqlReader.Read
                        If Not IsDBNull(sqlReader.Item("tanggal")) Then
                            tglph = Convert.ToDateTime(sqlReader.Item("tanggal"))
                            DTBayar.EditValue = tglph
                        End If
                        MemoEdit1.Text = sqlReader.Item("keterangan")
                        TextEdit3.Text = sqlReader.Item("potongan").ToString
                        SetLookupAkunValue(LookUpEdit1, Convert.ToString(sqlReader.Item("kodeakun")))
                        SetLookupAkunValue(LookUpEdit2, Convert.ToString(sqlReader.Item("kodeakunpotongan")))
                    End While
                End If
                TutupDB()
            Catch ex As Exception
                PopupHelper.Show(ex.Message)
                TutupDB()
                ' A failed header read skips the detail load and the total calculation.
                Exit Sub
            End Try

            Try
                bukaDB()
                ' Schemas without a kodeakunbayar column fall back to d.kodeakun, so the same
                ' query runs on both.
                Dim kolomKodeAkunBayar = If(HasKolomTable("trphdetail", "kodeakunbayar"), "IFNULL(d.kodeakunbayar, d.kodeakun)", "d.kodeakun")
                ' Picks the first non-zero of returan, bayar, totalbayar and totalfaktur, made
                ' positive; for example returan 0 and bayar 150000 give 150000, which the query
                ' negates to -150000 for return rows.
                Dim valueBayarSign = "ABS(COALESCE(NULLIF(d.returan,0), NULLIF(d.bayar,0), NULLIF(d.totalbayar,0), NULLIF(d.totalfaktur,0), 0))"
                Dim qdetail As String
                ' Bayar sums this invoice's payments in other non-deleted payments, leaving out
                ' the one being edited so it does not count against itself.
                qdetail = "select d.kodepi as Kode, d.tanggal as TanggalFaktur, d.namasupplier as Supplier, " & _
                          "(case when upper(ifnull(d.status,''))='RETUR' or left(ifnull(d.kodepi,''),2)='PR' then (0-" & valueBayarSign & ") else d.totalbayar end) as TotalBayar, " & _
                          "IFNULL((select IFNULL(NULLIF(p.kodeasli,''), d.kodepi) from vwpiheader p where p.kodepi = d.kodepi limit 1), d.kodepi) as KodeAsli, " & _
                          "IFNULL((select sum(x.bayar) from trphdetail x where x.kodepi = d.kodepi and x.kodeph <> d.kodeph and IFNULL(x.dlt,'0')='0'),0) as Bayar, " & _
                          "(case when upper(ifnull(d.status,''))='RETUR' or left(ifnull(d.kodepi,''),2)='PR' then (0-" & valueBayarSign & ") else d.bayar end) as NominalBayar, " & _
                          "IFNULL(d.potongan,0) as PotonganDet, " & _
                          "d.kodeakun as KodeAkun, " & kolomKodeAkunBayar & " as KodeAkunBayar, d.status as Status " & _
                          "from trphdetail d where d.kodeph = @kodeph"
                Dim adapterDet As New MySqlDataAdapter(qdetail, Koneksi.konek)
                adapterDet.SelectCommand.Parameters.AddWithValue("@kodeph", TextEdit1.Text)
                Dim dtdet As New DataTable
                adapterDet.Fill(dtdet)

                ' Normalisasi baris retur agar nominal retur selalu negatif (seperti transaksi retur manual)
                For Each rowR As DataRow In dtdet.Rows
                    Dim kodePIRetur As String = Convert.ToString(rowR("Kode")).Trim()
                    If kodePIRetur.StartsWith("PR", StringComparison.OrdinalIgnoreCase) Then
                        Dim nominalKolom As Decimal = toDecimal(rowR("NominalBayar"))
                        Dim totalKolom As Decimal = toDecimal(rowR("TotalBayar"))
                        ' Only rows where both amounts came back zero get the return amount looked
                        ' up, and only a positive result is written, as a negative value.
                        If nominalKolom = 0D AndAlso totalKolom = 0D Then
                            Dim nominalRetur As Decimal = GetReturNominalSaatEdit(kodePIRetur)
                            If nominalRetur > 0D Then
                                rowR("TotalBayar") = 0D - nominalRetur
                                rowR("NominalBayar") = 0D - nominalRetur
                            End If
                        End If
                    End If
                Next

                For Each rowStatus As DataRow In dtdet.Rows
                    Dim kodePIRow As String = Convert.ToString(rowStatus("Kode")).Trim()
                    ' Return rows are marked RETUR and skip the clamp below, because their
                    ' negative amounts would otherwise be compared with the remaining balance.
                    If kodePIRow.StartsWith("PR", StringComparison.OrdinalIgnoreCase) Then
                        rowStatus("Status") = "RETUR"
                        Continue For
                    End If

                    Dim totalBayar As Decimal = toDecimal(rowStatus("TotalBayar"))
                    Dim bayar As Decimal = toDecimal(rowStatus("Bayar"))
                    ' Remaining balance is floored at zero. With total 1,000,000 and 400,000 paid
                    ' elsewhere, a nominal of 700,000 is clamped to 600,000 and becomes LUNAS,
                    ' while 500,000 stays KREDIT.
                    Dim sisaBayar As Decimal = totalBayar - bayar
                    If sisaBayar < 0D Then sisaBayar = 0D
                    Dim nominal As Decimal = toDecimal(rowStatus("NominalBayar"))
                    If nominal > sisaBayar Then
                        nominal = sisaBayar
                        rowStatus("NominalBayar") = nominal
                    End If

                    ' After clamping, equality means the line pays off the rest; any smaller
                    ' amount, including zero, is KREDIT.
                    If nominal = sisaBayar Then
                        rowStatus("Status") = "LUNAS"
                    Else
                        rowStatus("Status") = "KREDIT"
                    End If
                Next

                ' Bound after normalising so the grid shows adjusted amounts; the column formats
                ' below need the columns this binding creates.
                GridControl1.DataSource = dtdet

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

                ' The discount total comes from the detail lines, while TextEdit3 holds the
                ' header's own potongan.
                Dim totalpotongan As Decimal = 0D
                For Each rowPot As DataRow In dtdet.Rows
                    totalpotongan += toDecimal(rowPot("PotonganDet"))
                Next
                TextEdit4.EditValue = totalpotongan
                TutupDB()
            Catch ex As Exception
                PopupHelper.Show(ex.Message)
                TutupDB()
                Exit Sub
            End Try
            kalkulasitotal()
        End If
    End Sub


    Sub IsiAkunKas()
        Try
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select kodeakun from mssetupakun where form = 'KASIR' and deskripsi = 'KODE AKUN TUNAI'"
            sqlReader = sqlCommand.ExecuteReader

            If sqlReader.HasRows Then
                While sqlReader.Read
                    ' With no matching row, kode_akun_kas keeps its earlier value, and errors are
                    ' swallowed without a message.
                    kode_akun_kas = sqlReader.Item("kodeakun")
                End While
            End If
            TutupDB()
        Catch ex As Exception
            TutupDB()
        End Try
    End Sub

    Public Sub IsiAkunSetupPembayaranHutang()
        Try
            ' The shared reader is closed before the connection is reused, since a MySQL
            ' connection allows only one open reader.
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            bukaDB()
            ' Trimmed upper-case comparison lets setup rows match despite stray spaces or mixed
            ' case.
            Dim query As String = "select upper(trim(deskripsi)) as deskripsi, trim(kodeakun) as kodeakun from mssetupakun where upper(trim(form)) = 'PEMBAYARAN HUTANG' and upper(trim(deskripsi)) in ('KODE AKUN BIAYA','KODE AKUN POTONGAN')"
            Using cmd As New MySqlCommand(query, sqlConnection)
                sqlReader = cmd.ExecuteReader()
                If sqlReader.HasRows Then
                    While sqlReader.Read
                        Dim deskripsi As String = sqlReader.Item("deskripsi").ToString().Trim().ToUpperInvariant()
                        Dim kodeAkun As String = sqlReader.Item("kodeakun").ToString()
                        If deskripsi = "KODE AKUN BIAYA" Then
                            SetLookupAkunValue(LookUpEdit1, kodeAkun)
                        ElseIf deskripsi = "KODE AKUN POTONGAN" Then
                            SetLookupAkunValue(LookUpEdit2, kodeAkun)
                        End If
                    End While
                End If
            End Using
            TutupDB()
        Catch ex As Exception
            TutupDB()
        End Try
    End Sub

    Sub checkdenganbg()
        If CheckEdit1.Checked = True Then
            dengan_bg = "1"
        Else
            dengan_bg = "0"
        End If
    End Sub
End Class
