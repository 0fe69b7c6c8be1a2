Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Text.RegularExpressions
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports
Imports DevExpress.XtraReports.Parameters
Imports DevExpress.XtraReports.UI

''' <summary>
''' Every helper in this module shares the single sqlConnection. Methods that call bukaDB and
''' TutupDB open and close it around their own work. The rest (ColumnExists, TableExists, the
''' Ensure* steps, AmbilBarcodeKonversi, ExecNonQuery, ExecScalar, GetDataTable, FillDataSet) run on
''' it as it is, so the caller must open it first.
''' </summary>
Module Koneksi
    ' ── Global singleton connection ──────────────────────────────────────────
    Public namaserver As String
    ''' <summary>
    ''' These settings, together with namaserver above, are overwritten from Koneksi.ini by bacanote
    ''' on every bukaDB call, so assigning them directly does not survive the next open.
    ''' </summary>
    Public userid As String
    Public password As String
    Public database As String
    ''' <summary>
    ''' Port used when Koneksi.ini has no valid fifth line or that line parses to 0.
    ''' </summary>
    Public dbport As UInteger = 3306UI
    ''' <summary>
    ''' The one connection used across the application. bukaDB closes it in whatever state it is in
    ''' and reopens it. So a helper that calls bukaDB while a caller is still using this connection
    ''' (an open reader or transaction) ends that work, and the helper's TutupDB then leaves it
    ''' closed for the caller.
    ''' </summary>
    Public sqlConnection As New MySqlConnection()
    Public sqlCommand As New MySqlCommand()
    ''' <summary>
    ''' These names are relative. FullPath joins them with myPath, so the files sit beside the
    ''' executable rather than in the current working directory.
    ''' </summary>
    Private Const INI_KONEKSI As String = "Koneksi.ini"
    Private Const INI_DASHBOARD As String = "Dashboard.ini"
    Private Const INI_FOOTNOTE As String = "footnote.ini"
    Private Const INI_PERUSAHAAN As String = "Perusahaan.ini"
    Private Const INI_FAKTURDIGITAL As String = "fakturdigital.ini"
    Private Const INI_SKIN As String = "Skin.ini"
    ''' <summary>
    ''' Set in a Finally, so the driver patch is attempted only once per process, even when it
    ''' fails.
    ''' </summary>
    Private utf8mb3CompatInitialized As Boolean = False

    ' ── Global data access ────────────────────────────────────────────────────
    Public sqlAdapter As New MySqlDataAdapter()
    ''' <summary>
    ''' Shared reader. ResetGlobalReader closes it at every bukaDB and TutupDB, because a connection
    ''' with an open reader cannot run another command.
    ''' </summary>
    Public sqlReader As MySqlDataReader
    Public ds As DataSet
    Public tabel As String
    Public konfirmasi As MsgBoxResult = New MsgBoxResult()
    Public cur As New Form()
    Public sr As StreamReader
    Public sw As StreamWriter
    ''' <summary>
    ''' Base directory of the running application. FullPath combines it with the ini file names.
    ''' </summary>
    Public myPath As String = AppDomain.CurrentDomain.BaseDirectory
    Public kodebarang, transaksi, PPN, statusedit, angka, kodejurnal, cek1, cek2, cek3 As String
    Public angka2 As Decimal
    Public konek As String
    Public editan As Integer
    Public kodeprint As String
    Public jenisedit As Boolean
    Public qtydo As Decimal
    Public nambahdata As Boolean
    Public showcustomer As String
    Public dasarppn As Decimal
    Public metodeppn As String
    Public qtydecimalplaces As Integer
    ''' <summary>
    ''' Filled by ApplyQtyDecimalSchemaOnCurrentConnection with one line per detail table whose
    ''' column change failed. An empty string means the last sync raised no per-table error.
    ''' ApplyQtyDecimalSchema and SaveQtyDecimalPlaces return True even when this is non-empty, so
    ''' callers read it to report a partial failure.
    ''' </summary>
    Public qtydecimalplaceschemasyncmessage As String = ""
    ''' <summary>
    ''' Keyed by SetupAkunKey (upper-cased "FORM|DESKRIPSI") and compared case-insensitively.
    ''' LoadSetupAkunGlobal refills it, and GetSetupAkun reads it without touching the database.
    ''' </summary>
    Public setupAkunCache As Dictionary(Of String, String) = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    ''' <summary>
    ''' Purchase and debit-note account codes copied out of setupAkunCache by LoadSetupAkunGlobal.
    ''' They are reset to "" at the start of each load, so a failed load leaves them empty.
    ''' </summary>
    Public gKodeAkunPembelianBiaya As String = ""
    Public gKodeAkunPembelianPpn As String = ""
    Public gKodeAkunPembelianTotal As String = ""
    Public gKodeAkunPembelianPotongan As String = ""
    Public gKodeAkunDebitNotePenyesuaianPersediaan As String = ""
    Public kode_divisi, nama_divisi As String

    ''' <summary>
    ''' Decides from the prefix alone, after trimming, whether a value is a bcrypt string of version
    ''' 2a, 2b or 2y; Nothing counts as "". VerifyPassword uses it to choose between bcrypt checking
    ''' and a direct comparison. ValidatePasswordForHashing uses it to refuse a hash typed in as a
    ''' new password.
    ''' </summary>
    Public Function IsBcryptHash(value As String) As Boolean
        Dim v As String = If(value, "").Trim()
        Return v.StartsWith("$2a$", StringComparison.Ordinal) _
            OrElse v.StartsWith("$2b$", StringComparison.Ordinal) _
            OrElse v.StartsWith("$2y$", StringComparison.Ordinal)
    End Function

    ''' <summary>
    ''' Produces a bcrypt string with a fresh random salt on each call, so hashing the same password
    ''' twice gives different strings that both pass VerifyPassword. An empty or Nothing password
    ''' returns "" instead of a hash. With the default cost of 12 the key setup runs 2^12 rounds.
    ''' </summary>
    Public Function HashPasswordBcrypt(plainPassword As String, Optional costFactor As Integer = 12) As String
        Dim pwd As String = If(plainPassword, "")
        If pwd = "" Then Return ""

        ' VB array bounds are inclusive, so salt(15) holds 16 bytes, which is the salt length
        ' bcrypt takes.
        Dim salt(15) As Byte
        Call New Org.BouncyCastle.Security.SecureRandom().NextBytes(salt)

        Try
            ' Requests the 2y version tag. If this overload throws, the Catch below retries with
            ' the overload that chooses the version itself, using the same salt and cost.
            Return Org.BouncyCastle.Crypto.Generators.OpenBsdBCrypt.Generate("2y", pwd.ToCharArray(), salt, costFactor)
        Catch
            Return Org.BouncyCastle.Crypto.Generators.OpenBsdBCrypt.Generate(pwd.ToCharArray(), salt, costFactor)
        End Try
    End Function

    ''' <summary>
    ''' Returns True only for a matching password. An empty stored value fails at once. A value that
    ''' IsBcryptHash accepts goes to the bcrypt check, where a malformed hash gives False instead of
    ''' an exception. Any other stored value is compared to the input with an exact, case-sensitive
    ''' ordinal comparison.
    ''' </summary>
    Public Function VerifyPassword(plainPassword As String, storedPassword As String) As Boolean
        Dim plain As String = If(plainPassword, "")
        Dim stored As String = If(storedPassword, "")
        If stored = "" Then Return False
        If IsBcryptHash(stored) Then
            Try
                Return Org.BouncyCastle.Crypto.Generators.OpenBsdBCrypt.CheckPassword(stored, plain.ToCharArray())
            Catch
                Return False
            End Try
        End If
        ' legacy plain text fallback
        Return String.Equals(plain, stored, StringComparison.Ordinal)
    End Function

    ''' <summary>
    ''' Same check as ColumnExists, but on a caller-supplied connection and, when given, inside the
    ''' caller's transaction, so it can run in the middle of a transactional save. Any error,
    ''' including a closed connection, returns False, and the caller then acts as if the column were
    ''' missing.
    ''' </summary>
    Private Function ColumnExistsOnConnection(conn As MySqlConnection, tableName As String, columnName As String, Optional tx As MySqlTransaction = Nothing) As Boolean
        If conn Is Nothing Then Return False

        Try
            Using cmd As New MySqlCommand(
                "SELECT COUNT(*) " &
                "FROM information_schema.columns " &
                "WHERE table_schema = DATABASE() AND table_name = @table AND column_name = @column",
                conn)
                If tx IsNot Nothing Then cmd.Transaction = tx
                cmd.Parameters.AddWithValue("@table", tableName)
                cmd.Parameters.AddWithValue("@column", columnName)
                Dim result = cmd.ExecuteScalar()
                ' An empty result or NULL count is treated as "no such column".
                If result Is Nothing OrElse IsDBNull(result) Then Return False
                Return Convert.ToInt32(result) > 0
            End Using
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Overload for callers without a transaction. It uses the shared sqlConnection, which must
    ''' already be open because this method does not call bukaDB.
    ''' </summary>
    Public Function ResolveHbKonversiPelangganFromPenjualanHistory(kodePelanggan As String, kodeBarang As String, kodeLokasi As String, satuan As String, hargaSatuan As Decimal) As Decimal
        Return ResolveHbKonversiPelangganFromPenjualanHistory(sqlConnection, Nothing, kodePelanggan, kodeBarang, kodeLokasi, satuan, hargaSatuan)
    End Function

    ''' <summary>
    ''' Returns a unit cost from one past sales line of this customer and item, or 0 when either
    ''' code is blank or no line qualifies. Lines rank by same location, then same unit, then a
    ''' price within 0.0001 of hargaSatuan, and only then by newest invoice date and highest ID. So
    ''' a matching older line beats a non-matching newer one. Example: the chosen line has qty 4 and
    ''' FIFO cost 10,000, giving 2,500.00; without FIFO rows the result is its stored hbkonversi.
    ''' </summary>
    Public Function ResolveHbKonversiPelangganFromPenjualanHistory(conn As MySqlConnection, tx As MySqlTransaction, kodePelanggan As String, kodeBarang As String, kodeLokasi As String, satuan As String, hargaSatuan As Decimal) As Decimal
        If conn Is Nothing OrElse String.IsNullOrWhiteSpace(kodePelanggan) OrElse String.IsNullOrWhiteSpace(kodeBarang) Then
            Return 0D
        End If

        ' The soft-delete filters are added only when the DLT column exists, so the query also
        ' runs on schemas without it. Rows with DLT NULL or '0' count as active.
        Dim headerDltSql As String = If(ColumnExistsOnConnection(conn, "trsiheader", "DLT", tx), " AND COALESCE(sh.DLT,'0')='0'", "")
        Dim detailDltSql As String = If(ColumnExistsOnConnection(conn, "trsidetail", "DLT", tx), " AND COALESCE(sd.DLT,'0')='0'", "")
        ' fc sums FIFO consumption per sales invoice and detail ID for PENJUALAN rows; the join
        ' compares the detail ID as text through the CHAR cast. The CASE gives 0 for a line with
        ' qty zero or below, FIFO value divided by qty when FIFO qty exists, and hbkonversi
        ' otherwise. The WHERE drops lines that have neither a positive hbkonversi nor a FIFO
        ' value.
        Dim sqlAcuan As String =
            "SELECT CASE " &
            "         WHEN COALESCE(sd.qty,0) <= 0 THEN 0 " &
            "         WHEN COALESCE(fc.qty_fifo,0) > 0 THEN ROUND(COALESCE(fc.nilai_hpp,0) / NULLIF(sd.qty,0), 2) " &
            "         ELSE COALESCE(sd.hbkonversi,0) " &
            "       END AS hb " &
            "FROM trsidetail sd " &
            "INNER JOIN trsiheader sh ON sh.kodesi = sd.kodesi " &
            "LEFT JOIN ( " &
            "   SELECT out_no, out_detail_id, SUM(COALESCE(qty_pakai,0)) AS qty_fifo, SUM(COALESCE(nilai_hpp,0)) AS nilai_hpp " &
            "   FROM trfifo_consumption WHERE out_type='PENJUALAN' GROUP BY out_no, out_detail_id " &
            ") fc ON fc.out_no = sd.kodesi AND fc.out_detail_id = CAST(sd.ID AS CHAR) " &
            "WHERE sh.kodepelanggan = @kodepelanggan " &
            "  AND sd.kodebarang = @kodebarang " &
            "  AND (COALESCE(sd.hbkonversi,0) > 0 OR COALESCE(fc.nilai_hpp,0) > 0)" &
            headerDltSql &
            detailDltSql &
            " ORDER BY CASE WHEN COALESCE(sd.kodelokasi,'') = @kodelokasi THEN 0 ELSE 1 END, " &
            "         CASE WHEN COALESCE(sd.satuan,'') = @satuan THEN 0 ELSE 1 END, " &
            "         CASE WHEN ABS(COALESCE(sd.hargasatuan,0) - @harga) < 0.0001 THEN 0 ELSE 1 END, " &
            "         sh.tanggalfaktur DESC, sd.ID DESC " &
            "LIMIT 1"

        Using cmd As New MySqlCommand(sqlAcuan, conn)
            If tx IsNot Nothing Then cmd.Transaction = tx
            cmd.Parameters.AddWithValue("@kodepelanggan", kodePelanggan.Trim())
            cmd.Parameters.AddWithValue("@kodebarang", kodeBarang.Trim())
            cmd.Parameters.AddWithValue("@kodelokasi", If(kodeLokasi, "").Trim())
            cmd.Parameters.AddWithValue("@satuan", If(satuan, "").Trim())
            cmd.Parameters.AddWithValue("@harga", hargaSatuan)
            Dim result = cmd.ExecuteScalar()
            ' When no line qualifies, ExecuteScalar returns Nothing, and this returns 0.
            If result Is Nothing OrElse IsDBNull(result) Then Return 0D
            Return Convert.ToDecimal(result)
        End Using
    End Function

    ''' <summary>
    ''' Overload on the shared sqlConnection without a transaction; the connection must already be
    ''' open.
    ''' </summary>
    Public Function GetHppTerakhirBarang(kodeBarang As String) As Decimal
        Return GetHppTerakhirBarang(sqlConnection, Nothing, kodeBarang)
    End Function

    ''' <summary>
    ''' Returns the item's hpp, or HB when hpp is 0 or NULL, or 0 when both are empty or the code is
    ''' blank or unknown. NULLIF turns a stored 0 into NULL so COALESCE moves on. Example: hpp 0 and
    ''' HB 7,500 gives 7,500; hpp 6,800 gives 6,800 whatever HB holds.
    ''' </summary>
    Public Function GetHppTerakhirBarang(conn As MySqlConnection, tx As MySqlTransaction, kodeBarang As String) As Decimal
        If conn Is Nothing OrElse String.IsNullOrWhiteSpace(kodeBarang) Then
            Return 0D
        End If

        Using cmd As New MySqlCommand("SELECT COALESCE(NULLIF(hpp,0), NULLIF(HB,0), 0) FROM msbarang WHERE kodebarang=@kodebarang LIMIT 1", conn)
            If tx IsNot Nothing Then cmd.Transaction = tx
            cmd.Parameters.AddWithValue("@kodebarang", kodeBarang.Trim())
            Dim result = cmd.ExecuteScalar()
            If result Is Nothing OrElse IsDBNull(result) Then
                Return 0D
            End If
            Return Convert.ToDecimal(result)
        End Using
    End Function

    ''' <summary>
    ''' Fills up to four labels for one item; a label passed as Nothing is skipped. Sold quantity
    ''' comes from the database function fx_qtyterjual, or from a sales-minus-returns query when the
    ''' function fails or gives NULL. Name, price and stock come from a matching lookupData row when
    ''' there is one, else vwbarang, else msbarang with stock 0. It opens and closes the shared
    ''' connection itself, so the caller must not be in the middle of its own work on sqlConnection.
    ''' </summary>
    Public Sub TampilkanInfoBarang(kodeBarang As String, lblNamaBarang As DevExpress.XtraEditors.LabelControl, lblHarga As DevExpress.XtraEditors.LabelControl, lblJumlahTerjual As DevExpress.XtraEditors.LabelControl, lblStock As DevExpress.XtraEditors.LabelControl, Optional lookupData As DataTable = Nothing)
        kodeBarang = If(kodeBarang, "").Trim()
        If String.IsNullOrWhiteSpace(kodeBarang) Then
            If lblJumlahTerjual IsNot Nothing Then lblJumlahTerjual.Text = "0"
            If lblNamaBarang IsNot Nothing Then lblNamaBarang.Text = "-"
            If lblHarga IsNot Nothing Then lblHarga.Text = "-"
            If lblStock IsNot Nothing Then lblStock.Text = "-"
            Exit Sub
        End If

        ' Reset before any query, so the previous item's figure is not left showing if both
        ' quantity queries fail.
        If lblJumlahTerjual IsNot Nothing Then lblJumlahTerjual.Text = "0"

        Try
            bukaDB()

            Dim qtyTerjual As Decimal = 0
            Dim qtyBerhasil As Boolean = False

            Try
                Using cmdQtyTerjual As New MySqlCommand("select fx_qtyterjual(@kode) as qtyterjual", sqlConnection)
                    cmdQtyTerjual.Parameters.AddWithValue("@kode", kodeBarang)
                    Dim resultQtyTerjual = cmdQtyTerjual.ExecuteScalar()
                    If resultQtyTerjual IsNot Nothing AndAlso Not IsDBNull(resultQtyTerjual) Then
                        ' When the function returns any non-NULL value, qtyBerhasil becomes True
                        ' even if the text does not parse. TryParse then leaves qtyTerjual at 0
                        ' and the fallback query is not tried.
                        Decimal.TryParse(Convert.ToString(resultQtyTerjual), qtyTerjual)
                        qtyBerhasil = True
                    End If
                End Using
            Catch
                qtyBerhasil = False
            End Try

            If Not qtyBerhasil Then
                Try
                    ' Net sold quantity is active sales detail qty minus active sales-return
                    ' detail qty for the item; each side is 0 when it has no rows. Example: 50
                    ' sold and 5 returned gives 45. A query error leaves 0.
                    Dim sqlFallbackQtyTerjual As String = "SELECT IFNULL((SELECT SUM(IFNULL(d.qty,0)) " &
                                                           "               FROM trsidetail d JOIN trsiheader h ON h.kodesi=d.kodesi " &
                                                           "               WHERE d.kodebarang=@kode AND IFNULL(d.DLT,'0')='0' AND IFNULL(h.DLT,'0')='0'),0) " &
                                                           "     - IFNULL((SELECT SUM(IFNULL(r.qty,0)) " &
                                                           "               FROM trsrdetail r JOIN trsrheader rh ON rh.kodesr=r.kodesr " &
                                                           "               WHERE r.kodebarang=@kode AND IFNULL(r.DLT,'0')='0' AND IFNULL(rh.DLT,'0')='0'),0) AS qtyterjual"

                    Using cmdFallbackQtyTerjual As New MySqlCommand(sqlFallbackQtyTerjual, sqlConnection)
                        cmdFallbackQtyTerjual.Parameters.AddWithValue("@kode", kodeBarang)
                        Dim resultFallbackQtyTerjual = cmdFallbackQtyTerjual.ExecuteScalar()
                        If resultFallbackQtyTerjual IsNot Nothing AndAlso Not IsDBNull(resultFallbackQtyTerjual) Then
                            Decimal.TryParse(Convert.ToString(resultFallbackQtyTerjual), qtyTerjual)
                        End If
                    End Using
                Catch
                    qtyTerjual = 0
                End Try
            End If

            If lblJumlahTerjual IsNot Nothing Then
                ' With zero decimal places, FormatNumber rounds fractional quantities for display.
                lblJumlahTerjual.Text = FormatNumber(qtyTerjual, 0)
            End If

            Dim namaBarang As String = ""
            Dim hargaJual As Object = Nothing
            Dim sisaStock As Object = Nothing

            ' A lookup table the form already holds saves a database round trip. It needs a
            ' kodebarang column, and the code is quoted with doubled single quotes as
            ' DataTable.Select filter syntax requires. Only the first matching row is used, and a
            ' column missing from the table leaves its value unset.
            If lookupData IsNot Nothing AndAlso lookupData.Rows.Count > 0 AndAlso lookupData.Columns.Contains("kodebarang") Then
                Dim rowsLookup() As DataRow = lookupData.Select("kodebarang = '" & kodeBarang.Replace("'", "''") & "'")
                If rowsLookup IsNot Nothing AndAlso rowsLookup.Length > 0 Then
                    Dim rowLookup As DataRow = rowsLookup(0)
                    If lookupData.Columns.Contains("namabarang") Then namaBarang = Convert.ToString(rowLookup("namabarang"))
                    If lookupData.Columns.Contains("hj") Then hargaJual = rowLookup("hj")
                    If lookupData.Columns.Contains("sisastock") Then sisaStock = rowLookup("sisastock")
                End If
            End If

            ' The database is read only when the lookup gave no name, including a lookup row whose
            ' namabarang is blank. If a database row is then found, it also replaces the price and
            ' stock taken from the lookup.
            If String.IsNullOrWhiteSpace(namaBarang) Then
                Dim sqlInfoBarang As String = "select namabarang, hj, sisastock from vwbarang where kodebarang=@kode limit 1"

                Try
                    Using cmdInfoBarang As New MySqlCommand(sqlInfoBarang, sqlConnection)
                        cmdInfoBarang.Parameters.AddWithValue("@kode", kodeBarang)
                        Using rdrInfoBarang As MySqlDataReader = cmdInfoBarang.ExecuteReader()
                            If rdrInfoBarang.Read() Then
                                namaBarang = Convert.ToString(rdrInfoBarang("namabarang"))
                                hargaJual = rdrInfoBarang("hj")
                                sisaStock = rdrInfoBarang("sisastock")
                            End If
                        End Using
                    End Using
                Catch
                    ' Runs when the vwbarang query throws, for example when the view is absent.
                    ' Stock is reported as 0 here, and an exception from this query goes to the
                    ' outer Catch.
                    Using cmdFallbackInfoBarang As New MySqlCommand("select namabarang, hj, 0 as sisastock from msbarang where kodebarang=@kode limit 1", sqlConnection)
                        cmdFallbackInfoBarang.Parameters.AddWithValue("@kode", kodeBarang)
                        Using rdrInfoBarang As MySqlDataReader = cmdFallbackInfoBarang.ExecuteReader()
                            If rdrInfoBarang.Read() Then
                                namaBarang = Convert.ToString(rdrInfoBarang("namabarang"))
                                hargaJual = rdrInfoBarang("hj")
                                sisaStock = rdrInfoBarang("sisastock")
                            End If
                        End Using
                    End Using
                End Try
            End If

            If lblNamaBarang IsNot Nothing Then
                lblNamaBarang.Text = If(String.IsNullOrWhiteSpace(namaBarang), "-", namaBarang)
            End If

            If lblHarga IsNot Nothing Then
                Dim hargaDecimal As Decimal
                ' Price shows "-" when no value was found, the value is NULL, or it does not parse
                ' as a number.
                If hargaJual IsNot Nothing AndAlso Not IsDBNull(hargaJual) AndAlso Decimal.TryParse(Convert.ToString(hargaJual), hargaDecimal) Then
                    lblHarga.Text = FormatNumber(hargaDecimal, 0)
                Else
                    lblHarga.Text = "-"
                End If
            End If

            If lblStock IsNot Nothing Then
                Dim stockDecimal As Decimal
                If sisaStock IsNot Nothing AndAlso Not IsDBNull(sisaStock) AndAlso Decimal.TryParse(Convert.ToString(sisaStock), stockDecimal) Then
                    lblStock.Text = FormatNumber(stockDecimal, 0)
                Else
                    lblStock.Text = "-"
                End If
            End If

        Catch
            ' Any unhandled error sets name, price and stock to "-". The sold label keeps whatever
            ' was already set.
            If lblNamaBarang IsNot Nothing Then lblNamaBarang.Text = "-"
            If lblHarga IsNot Nothing Then lblHarga.Text = "-"
            If lblStock IsNot Nothing Then lblStock.Text = "-"
        Finally
            ' Errors while closing are swallowed, so they cannot replace an exception already
            ' being handled or change the labels.
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Finds one active conversion row whose trimmed barcode equals the trimmed input and returns
    ''' it with item data, in a table of at most one row. With kodeTingkat, a row of that tier is
    ''' preferred, then the smallest konversi; without it, the smallest konversi wins. A blank
    ''' barcode returns an empty table with no columns, so callers check Rows.Count first. It runs
    ''' on sqlConnection as it is, which the caller must have opened.
    ''' </summary>
    Public Function AmbilBarcodeKonversi(barcode As String, Optional kodeTingkat As String = "", Optional gunakanHargaJual As Boolean = True) As DataTable
        Dim dt As New DataTable()
        barcode = If(barcode, "").Trim()

        If String.IsNullOrWhiteSpace(barcode) Then
            Return dt
        End If

        ' Only one of these two fixed column names can enter the SQL text. harga carries the
        ' selling price when gunakanHargaJual is True and the purchase price otherwise.
        Dim kolomHarga As String = If(gunakanHargaJual, "k.hjkonversi", "k.hbkonversi")
        Dim sqlKonversi As String =
            "SELECT k.kodebarang, b.namabarang, k.satuan, IFNULL(k.konversi,1) AS konversi, " & kolomHarga & " AS harga, " &
            "IFNULL(k.diskon1,0) AS diskon1, IFNULL(k.diskon2,0) AS diskon2, IFNULL(k.diskon3,0) AS diskon3, IFNULL(k.potongan,0) AS potongan, " &
            "IFNULL(b.ppn,'Y') AS ppn, IFNULL(b.kodeakunpenjualan,'') AS kodeakunpenjualan, " &
            "IFNULL(b.kodeakunpersediaan,'') AS kodeakunpersediaan, IFNULL(b.kodeakunhpp,'') AS kodeakunhpp " &
            "FROM msbarangkonversi k JOIN msbarang b ON b.kodebarang=k.kodebarang " &
            "WHERE IFNULL(k.DLT,'0')='0' AND TRIM(IFNULL(k.barcode,''))=@barcode "

        ' Ordering plus LIMIT 1 keeps the result to one row even when several units share the
        ' barcode.
        If Not String.IsNullOrWhiteSpace(kodeTingkat) Then
            sqlKonversi &= "ORDER BY CASE WHEN k.kodetingkat=@kodetingkat THEN 0 ELSE 1 END, k.konversi LIMIT 1"
        Else
            sqlKonversi &= "ORDER BY k.konversi LIMIT 1"
        End If

        Using cmd As New MySqlCommand(sqlKonversi, sqlConnection)
            cmd.Parameters.AddWithValue("@barcode", barcode)
            If Not String.IsNullOrWhiteSpace(kodeTingkat) Then
                cmd.Parameters.AddWithValue("@kodetingkat", kodeTingkat)
            End If

            Using adpt As New MySqlDataAdapter(cmd)
                adpt.Fill(dt)
            End Using
        End Using

        Return dt
    End Function

    ''' <summary>
    ''' Nothing and DBNull return defaultValue. Other values go through their string form and are
    ''' parsed with the current culture, so "1.500" and "1,500" can mean different amounts on
    ''' machines with different regional settings.
    ''' </summary>
    Public Function ToDecimalSafe(value As Object, Optional defaultValue As Decimal = 0D) As Decimal
        If value Is Nothing OrElse IsDBNull(value) Then Return defaultValue

        Dim hasil As Decimal = defaultValue
        Decimal.TryParse(Convert.ToString(value), hasil)
        Return hasil
    End Function

    ''' <summary>
    ''' Formats a money value with two decimals and grouping in the current culture. NULL, DBNull
    ''' and unparsable text show as zero.
    ''' </summary>
    Private Function FormatUang(value As Object) As String
        Dim nilai As Decimal = 0D
        If value IsNot Nothing AndAlso Not IsDBNull(value) Then
            Decimal.TryParse(Convert.ToString(value), nilai)
        End If
        Return nilai.ToString("N2")
    End Function

    ''' <summary>
    ''' Builds the confirmation text for the PeriksaStatusFaktur* functions: a count line, a legend,
    ''' one line each for at most the first 30 rows, and a remainder line. Example: 45 rows list 30
    ''' and end with "... dan 15 baris lainnya." The table must have the columns Kode,
    ''' StatusSekarang, StatusSeharusnya, Total, Returan, Bayar and Sisa that those queries produce.
    ''' </summary>
    Private Function BuildStatusFakturMessage(dt As DataTable, jenis As String) As String
        Dim sb As New System.Text.StringBuilder()
        sb.AppendLine("Ditemukan " & dt.Rows.Count.ToString("N0") & " faktur " & jenis & " dengan status tidak sesuai.")
        sb.AppendLine()
        sb.AppendLine("Format: Kode | Status sekarang -> Status seharusnya | Total | Retur | Bayar | Sisa")

        Dim batas As Integer = Math.Min(dt.Rows.Count, 30)
        For i As Integer = 0 To batas - 1
            Dim r As DataRow = dt.Rows(i)
            sb.AppendLine("- " & Convert.ToString(r("Kode")) & " | " &
                          Convert.ToString(r("StatusSekarang")) & " -> " &
                          Convert.ToString(r("StatusSeharusnya")) & " | " &
                          FormatUang(r("Total")) & " | " &
                          FormatUang(r("Returan")) & " | " &
                          FormatUang(r("Bayar")) & " | " &
                          FormatUang(r("Sisa")))
        Next

        If dt.Rows.Count > batas Then
            sb.AppendLine("... dan " & (dt.Rows.Count - batas).ToString("N0") & " baris lainnya.")
        End If

        sb.AppendLine()
        sb.AppendLine("Pilih Yes untuk memperbaiki status faktur sesuai hasil pemeriksaan.")
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Finds active sales invoices whose stored status differs from the status implied by their
    ''' remaining balance, lists them, and on Yes rewrites each status. Returns True when nothing
    ''' differs or the rewrite finished. Returns False when the user declines or any error occurs,
    ''' in which case the error text is shown. The month and year filter applies only when both are
    ''' above zero.
    ''' </summary>
    Public Function PeriksaStatusFakturPenjualan(Optional bulan As Integer = 0, Optional tahun As Integer = 0) As Boolean
        Dim dt As New DataTable()

        Try
            bukaDB()
            Dim filterPeriode As String = ""
            If bulan > 0 AndAlso tahun > 0 Then
                filterPeriode = " AND MONTH(h.tanggalfaktur)=@bulan AND YEAR(h.tanggalfaktur)=@tahun "
            End If

            ' Sisa is the view total minus payments, rounded to 2 places; zero or below means
            ' LUNAS, otherwise KREDIT. Example: total 1,000,000 and bayar 1,000,000 give sisa 0
            ' and LUNAS, so an invoice stored as KREDIT is listed. The stored status is
            ' upper-cased before comparing, so "lunas" counts as matching. Returan is shown but
            ' does not enter the sisa calculation.
            Dim sql As String =
                "SELECT h.kodesi AS Kode, " &
                "IFNULL(h.status,'') AS StatusSekarang, " &
                "CASE WHEN ROUND(IFNULL(v.total,0) - IFNULL(p.bayar,0),2) <= 0 THEN 'LUNAS' ELSE 'KREDIT' END AS StatusSeharusnya, " &
                "IFNULL(v.total,0) AS Total, IFNULL(p.returan,0) AS Returan, IFNULL(p.bayar,0) AS Bayar, " &
                "ROUND(IFNULL(v.total,0) - IFNULL(p.bayar,0),2) AS Sisa " &
                "FROM trsiheader h " &
                "JOIN vwsiheader v ON v.kodesi=h.kodesi " &
                "LEFT JOIN vwpiutang2 p ON p.kodesi=h.kodesi " &
                "WHERE IFNULL(h.DLT,'0')='0'" & filterPeriode &
                "AND UPPER(IFNULL(h.status,'')) <> CASE WHEN ROUND(IFNULL(v.total,0) - IFNULL(p.bayar,0),2) <= 0 THEN 'LUNAS' ELSE 'KREDIT' END " &
                "ORDER BY h.tanggalfaktur, h.kodesi"

            Using adp As New MySqlDataAdapter(sql, sqlConnection)
                If bulan > 0 AndAlso tahun > 0 Then
                    adp.SelectCommand.Parameters.AddWithValue("@bulan", bulan)
                    adp.SelectCommand.Parameters.AddWithValue("@tahun", tahun)
                End If
                adp.Fill(dt)
            End Using

            If dt.Rows.Count = 0 Then
                PopupHelper.Show("Status faktur penjualan sudah sesuai.", "Pemeriksaan Faktur", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return True
            End If

            ' Any answer other than Yes returns False without changing data.
            If PopupHelper.Show(BuildStatusFakturMessage(dt, "penjualan"), "Pemeriksaan Faktur Penjualan", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                Return False
            End If

            ' One UPDATE per listed invoice, with no enclosing transaction. If one fails, rows
            ' already updated stay changed and the Catch shows the error.
            For Each r As DataRow In dt.Rows
                Using cmdUpd As New MySqlCommand("UPDATE trsiheader SET status=@status, tanggaledit=NOW() WHERE kodesi=@kode", sqlConnection)
                    cmdUpd.Parameters.AddWithValue("@status", Convert.ToString(r("StatusSeharusnya")))
                    cmdUpd.Parameters.AddWithValue("@kode", Convert.ToString(r("Kode")))
                    cmdUpd.ExecuteNonQuery()
                End Using
            Next

            PopupHelper.Show("Status faktur penjualan berhasil diperbaiki: " & dt.Rows.Count.ToString("N0") & " data.", "Pemeriksaan Faktur", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True
        Catch ex As Exception
            PopupHelper.Show(ex.Message, "Pemeriksaan Faktur Penjualan", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Same flow as PeriksaStatusFakturPenjualan for purchase invoices. It uses trpiheader, the
    ''' vwpiheader totals and the vwhutang2 payments, and the rewrite goes to trpiheader.
    ''' </summary>
    Public Function PeriksaStatusFakturPembelian(Optional bulan As Integer = 0, Optional tahun As Integer = 0) As Boolean
        Dim dt As New DataTable()

        Try
            bukaDB()
            Dim filterPeriode As String = ""
            If bulan > 0 AndAlso tahun > 0 Then
                filterPeriode = " AND MONTH(h.tanggalfaktur)=@bulan AND YEAR(h.tanggalfaktur)=@tahun "
            End If

            ' Same LUNAS/KREDIT rule: total minus payments rounded to 2 places, where zero or
            ' below is LUNAS, compared against the stored status upper-cased.
            Dim sql As String =
                "SELECT h.kodepi AS Kode, " &
                "IFNULL(h.status,'') AS StatusSekarang, " &
                "CASE WHEN ROUND(IFNULL(v.total,0) - IFNULL(p.bayar,0),2) <= 0 THEN 'LUNAS' ELSE 'KREDIT' END AS StatusSeharusnya, " &
                "IFNULL(v.total,0) AS Total, IFNULL(p.returan,0) AS Returan, IFNULL(p.bayar,0) AS Bayar, " &
                "ROUND(IFNULL(v.total,0) - IFNULL(p.bayar,0),2) AS Sisa " &
                "FROM trpiheader h " &
                "JOIN vwpiheader v ON v.kodepi=h.kodepi " &
                "LEFT JOIN vwhutang2 p ON p.kodepi=h.kodepi " &
                "WHERE IFNULL(h.DLT,'0')='0'" & filterPeriode &
                "AND UPPER(IFNULL(h.status,'')) <> CASE WHEN ROUND(IFNULL(v.total,0) - IFNULL(p.bayar,0),2) <= 0 THEN 'LUNAS' ELSE 'KREDIT' END " &
                "ORDER BY h.tanggalfaktur, h.kodepi"

            Using adp As New MySqlDataAdapter(sql, sqlConnection)
                If bulan > 0 AndAlso tahun > 0 Then
                    adp.SelectCommand.Parameters.AddWithValue("@bulan", bulan)
                    adp.SelectCommand.Parameters.AddWithValue("@tahun", tahun)
                End If
                adp.Fill(dt)
            End Using

            If dt.Rows.Count = 0 Then
                PopupHelper.Show("Status faktur pembelian sudah sesuai.", "Pemeriksaan Faktur", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return True
            End If

            If PopupHelper.Show(BuildStatusFakturMessage(dt, "pembelian"), "Pemeriksaan Faktur Pembelian", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                Return False
            End If

            For Each r As DataRow In dt.Rows
                Using cmdUpd As New MySqlCommand("UPDATE trpiheader SET status=@status, tanggaledit=NOW() WHERE kodepi=@kode", sqlConnection)
                    cmdUpd.Parameters.AddWithValue("@status", Convert.ToString(r("StatusSeharusnya")))
                    cmdUpd.Parameters.AddWithValue("@kode", Convert.ToString(r("Kode")))
                    cmdUpd.ExecuteNonQuery()
                End Using
            Next

            PopupHelper.Show("Status faktur pembelian berhasil diperbaiki: " & dt.Rows.Count.ToString("N0") & " data.", "Pemeriksaan Faktur", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True
        Catch ex As Exception
            PopupHelper.Show(ex.Message, "Pemeriksaan Faktur Pembelian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Checks a new password before hashing, in this order: not blank, 8 to 72 characters, not
    ''' itself a bcrypt string, and containing at least one letter and one digit. errorMessage is
    ''' cleared first and then holds the Indonesian reason for the first rule that fails. Example:
    ''' "abcdefgh" fails the letter-and-digit rule; "abc12345" passes.
    ''' </summary>
    Public Function ValidatePasswordForHashing(plainPassword As String, ByRef errorMessage As String) As Boolean
        Dim pwd As String = If(plainPassword, "")
        errorMessage = ""

        If String.IsNullOrWhiteSpace(pwd) Then
            errorMessage = "Password wajib diisi."
            Return False
        End If
        If pwd.Length < 8 Then
            errorMessage = "Password minimal 8 karakter."
            Return False
        End If
        If pwd.Length > 72 Then
            errorMessage = "Password maksimal 72 karakter (batas bcrypt)."
            Return False
        End If
        If IsBcryptHash(pwd) Then
            errorMessage = "Masukkan password asli, bukan hash bcrypt."
            Return False
        End If

        ' Char.IsLetter and Char.IsDigit also accept non-Latin letters and other Unicode digits.
        ' The loop stops as soon as both kinds are seen.
        Dim hasLetter As Boolean = False
        Dim hasDigit As Boolean = False
        For Each ch As Char In pwd
            If Char.IsLetter(ch) Then hasLetter = True
            If Char.IsDigit(ch) Then hasDigit = True
            If hasLetter AndAlso hasDigit Then Exit For
        Next

        If Not hasLetter OrElse Not hasDigit Then
            errorMessage = "Password harus mengandung huruf dan angka."
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Maps free text to one of three stored spellings: TANPA PPN, INCLUSIVE or EKSCLUSIVE. Nothing
    ''' and the listed aliases become TANPA PPN, EXCLUSIVE becomes EKSCLUSIVE, a rate of exactly 0
    ''' forces TANPA PPN, and any other text becomes INCLUSIVE. The default rate of -1 means the
    ''' rate is ignored. Examples: ("exclusive", 11) gives EKSCLUSIVE; ("", -1) gives INCLUSIVE;
    ''' ("INCLUSIVE", 0) gives TANPA PPN.
    ''' </summary>
    Public Function NormalizeMetodePpn(value As String, Optional nilaiPpn As Decimal = -1D) As String
        Dim metodeTeks As String = If(value, "TANPA PPN").Trim().ToUpperInvariant()

        If metodeTeks = "EXCLUSIVE" Then
            metodeTeks = "EKSCLUSIVE"
        End If

        If metodeTeks = "NON PPN" OrElse
           metodeTeks = "NON-PPN" OrElse
           metodeTeks = "TANPA" OrElse
           metodeTeks = "TANPA_PPN" OrElse
           metodeTeks = "NO PPN" Then
            metodeTeks = "TANPA PPN"
        End If

        ' Checked after the alias mapping and before the fallback, so a zero rate wins over any
        ' method text.
        If nilaiPpn = 0D Then
            Return "TANPA PPN"
        End If

        ' Unrecognised text, including an empty string, falls back to INCLUSIVE.
        If metodeTeks <> "TANPA PPN" AndAlso
           metodeTeks <> "INCLUSIVE" AndAlso
           metodeTeks <> "EKSCLUSIVE" Then
            metodeTeks = "INCLUSIVE"
        End If

        Return metodeTeks
    End Function

    ''' <summary>
    ''' Clamps to the range 0 to 3. NULL, DBNull and text that is not a whole number give 0.
    ''' Examples: "2" gives 2, "5" gives 3, "-1" gives 0, "1.5" gives 0.
    ''' </summary>
    Public Function NormalizeQtyDecimalPlaces(value As Object) As Integer
        Dim hasil As Integer = 0
        Integer.TryParse(Convert.ToString(value), hasil)
        If hasil < 0 Then hasil = 0
        If hasil > 3 Then hasil = 3
        Return hasil
    End Function

    ''' <summary>
    ''' A .NET numeric format such as "N2" for the current qtydecimalplaces. The value is clamped
    ''' again in case the global was set out of range.
    ''' </summary>
    Public Function GetQtyNumericFormatString() As String
        Return "N" & NormalizeQtyDecimalPlaces(qtydecimalplaces).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' A composite format such as "{0:n2}" for a report TextFormatString.
    ''' ApplyQtyFormattingToReport writes it into the qty controls.
    ''' </summary>
    Public Function GetQtyReportTextFormatString() As String
        Return "{0:n" & NormalizeQtyDecimalPlaces(qtydecimalplaces).ToString(System.Globalization.CultureInfo.InvariantCulture) & "}"
    End Function

    ''' <summary>
    ''' Formats with grouping in the current culture. With qtydecimalplaces 2, the value 1234.5
    ''' shows as 1,234.50 under an English culture.
    ''' </summary>
    Public Function FormatQty(value As Object) As String
        Return ToDecimalSafe(value).ToString(GetQtyNumericFormatString(), System.Globalization.CultureInfo.CurrentCulture)
    End Function

    ''' <summary>
    ''' PPN counts as disabled when the global rate dasarppn is zero or below, or the global method
    ''' normalises to TANPA PPN; a Nothing metodeppn also normalises to TANPA PPN. While this is
    ''' True, IsPpnInclusive and IsPpnEksclusive both return False. Example: dasarppn 11 with
    ''' metodeppn "exclusive" is enabled and exclusive.
    ''' </summary>
    Public Function IsPpnDisabled() As Boolean
        Return dasarppn <= 0D OrElse String.Equals(NormalizeMetodePpn(metodeppn, -1D), "TANPA PPN", StringComparison.OrdinalIgnoreCase)
    End Function

    Public Function IsPpnInclusive() As Boolean
        Return Not IsPpnDisabled() AndAlso String.Equals(NormalizeMetodePpn(metodeppn, -1D), "INCLUSIVE", StringComparison.OrdinalIgnoreCase)
    End Function

    Public Function IsPpnEksclusive() As Boolean
        Return Not IsPpnDisabled() AndAlso String.Equals(NormalizeMetodePpn(metodeppn, -1D), "EKSCLUSIVE", StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Creates msperusahaan if it is missing, then adds qtydecimalplaces to older tables that lack
    ''' it. sqlConnection must be open, and DDL failures propagate to the caller.
    ''' </summary>
    Public Sub EnsureMsPerusahaanSchema()
        If Not TableExists("msperusahaan") Then
            Using cmdCreate As New MySqlCommand(
                "CREATE TABLE IF NOT EXISTS msperusahaan (" &
                "namaperusahaan varchar(100) NULL, " &
                "alamatperusahaan varchar(500) NULL, " &
                "telpperusahaan varchar(30) NULL, " &
                "emailperusahaan varchar(50) NULL, " &
                "footnote varchar(500) NULL, " &
                "logo longblob NULL, " &
                "qtydecimalplaces int(11) NULL DEFAULT 0, " &
                "id int(11) NOT NULL, " &
                "PRIMARY KEY (id)" &
                ") ENGINE=InnoDB", sqlConnection)
                cmdCreate.ExecuteNonQuery()
            End Using
        End If

        If Not ColumnExists("msperusahaan", "qtydecimalplaces") Then
            ' The new column goes after logo when logo exists; otherwise MySQL appends it at the
            ' end.
            Dim afterClause As String = If(ColumnExists("msperusahaan", "logo"), " AFTER logo", "")
            Using cmdAlter As New MySqlCommand("ALTER TABLE msperusahaan ADD COLUMN qtydecimalplaces int(11) NULL DEFAULT 0" & afterClause, sqlConnection)
                cmdAlter.ExecuteNonQuery()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Reads qtydecimalplaces from row id 1 on the already open connection, after making sure the
    ''' column exists. A missing row gives Nothing, which NormalizeQtyDecimalPlaces turns into 0.
    ''' </summary>
    Private Function LoadQtyDecimalPlacesFromCurrentConnection() As Integer
        EnsureMsPerusahaanSchema()

        Using cmdLoad As New MySqlCommand("SELECT IFNULL(qtydecimalplaces,0) FROM msperusahaan WHERE id=1 LIMIT 1", sqlConnection)
            Return NormalizeQtyDecimalPlaces(cmdLoad.ExecuteScalar())
        End Using
    End Function

    ''' <summary>
    ''' Opens its own connection, stores the loaded value in qtydecimalplaces and returns it. Any
    ''' error sets it to 0, so quantity formatting falls back to whole numbers.
    ''' </summary>
    Public Function LoadQtyDecimalPlaces() As Integer
        Try
            bukaDB()
            qtydecimalplaces = LoadQtyDecimalPlacesFromCurrentConnection()
        Catch
            qtydecimalplaces = 0
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try

        Return qtydecimalplaces
    End Function

    ''' <summary>
    ''' Wraps a name in backticks and doubles any backtick inside it: a`b becomes `a``b`.
    ''' </summary>
    Private Function EscapeSqlIdentifier(name As String) As String
        Return "`" & If(name, "").Replace("`", "``") & "`"
    End Function

    ''' <summary>
    ''' Turns an information_schema COLUMN_DEFAULT into text for a DEFAULT clause, so MODIFY COLUMN
    ''' keeps the default. NULL gives "" and blank text gives ''. Anything that parses as a number
    ''' in the invariant or current culture is written back in invariant form. CURRENT_TIMESTAMP
    ''' stays an unquoted keyword; anything else becomes a quoted string with doubled quotes.
    ''' Example: "0.00" gives 0.00; "abc" gives 'abc'.
    ''' </summary>
    Private Function BuildSqlDefaultLiteral(value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""

        Dim rawValue As String = Convert.ToString(value, System.Globalization.CultureInfo.InvariantCulture)
        If String.IsNullOrWhiteSpace(rawValue) Then Return "''"

        Dim numeric As Decimal
        If Decimal.TryParse(rawValue, Globalization.NumberStyles.Any, System.Globalization.CultureInfo.InvariantCulture, numeric) OrElse
           Decimal.TryParse(rawValue, Globalization.NumberStyles.Any, System.Globalization.CultureInfo.CurrentCulture, numeric) Then
            Return numeric.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If

        If String.Equals(rawValue, "CURRENT_TIMESTAMP", StringComparison.OrdinalIgnoreCase) Then
            Return rawValue
        End If

        Return "'" & rawValue.Replace("'", "''") & "'"
    End Function

    ''' <summary>
    ''' Converts every qty-like numeric column of one table to DECIMAL(18, decimalPlaces), keeping
    ''' its nullability and default. A name counts as qty-like when it is qty, starts or ends with
    ''' qty, or is selisih; this matches IsQtyFieldName. Columns already DECIMAL/NUMERIC(18,
    ''' decimalPlaces) are left alone, and a missing table is skipped. The first failing ALTER
    ''' throws, so the table's remaining columns are not processed; the caller records the failure.
    ''' </summary>
    Private Sub EnsureQtyDecimalScaleForTable(tableName As String, decimalPlaces As Integer)
        If Not TableExists(tableName) Then Exit Sub

        Dim sqlInfo As String =
            "SELECT COLUMN_NAME, DATA_TYPE, NUMERIC_PRECISION, NUMERIC_SCALE, IS_NULLABLE, COLUMN_DEFAULT " &
            "FROM information_schema.columns " &
            "WHERE table_schema = DATABASE() " &
            "AND table_name = @table " &
            "AND DATA_TYPE IN ('decimal','numeric','double','float','int','bigint','smallint','mediumint','tinyint') " &
            "AND (LOWER(COLUMN_NAME)='qty' OR LOWER(COLUMN_NAME) LIKE 'qty%' OR LOWER(COLUMN_NAME) LIKE '%qty' OR LOWER(COLUMN_NAME)='selisih') " &
            "ORDER BY ORDINAL_POSITION"

        Using cmdInfo As New MySqlCommand(sqlInfo, sqlConnection)
            cmdInfo.Parameters.AddWithValue("@table", tableName)

            Dim dt As New DataTable()
            Using adp As New MySqlDataAdapter(cmdInfo)
                adp.Fill(dt)
            End Using

            For Each r As DataRow In dt.Rows
                Dim columnName As String = Convert.ToString(r("COLUMN_NAME"))
                Dim dataType As String = Convert.ToString(r("DATA_TYPE"))
                ' Float and double columns may report NULL precision or scale. Using -1 makes them
                ' fail the skip test below, so they are converted too.
                Dim precision As Integer = If(IsDBNull(r("NUMERIC_PRECISION")), -1, Convert.ToInt32(r("NUMERIC_PRECISION")))
                Dim scale As Integer = If(IsDBNull(r("NUMERIC_SCALE")), -1, Convert.ToInt32(r("NUMERIC_SCALE")))

                ' Example with decimalPlaces 3: qty DECIMAL(18,2) NOT NULL DEFAULT 0 is altered to
                ' DECIMAL(18,3) NOT NULL DEFAULT 0. qty DECIMAL(18,3) is skipped, and an INT qty
                ' column is converted.
                If (String.Equals(dataType, "decimal", StringComparison.OrdinalIgnoreCase) OrElse
                    String.Equals(dataType, "numeric", StringComparison.OrdinalIgnoreCase)) AndAlso
                   precision = 18 AndAlso scale = decimalPlaces Then
                    Continue For
                End If

                Dim nullSql As String = If(String.Equals(Convert.ToString(r("IS_NULLABLE")), "YES", StringComparison.OrdinalIgnoreCase), " NULL", " NOT NULL")
                Dim defaultSql As String = ""
                ' A DEFAULT clause is written only when the column had one, so columns without a
                ' default do not gain one.
                If Not IsDBNull(r("COLUMN_DEFAULT")) Then
                    defaultSql = " DEFAULT " & BuildSqlDefaultLiteral(r("COLUMN_DEFAULT"))
                End If

                Dim sqlAlter As String =
                    "ALTER TABLE " & EscapeSqlIdentifier(tableName) &
                    " MODIFY COLUMN " & EscapeSqlIdentifier(columnName) &
                    " DECIMAL(18," & decimalPlaces.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")" &
                    nullSql & defaultSql

                Using cmdAlter As New MySqlCommand(sqlAlter, sqlConnection)
                    cmdAlter.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Returns "" when there are no failures; otherwise a heading followed by one "- table :
    ''' message" line per failure.
    ''' </summary>
    Private Function BuildQtyDecimalSchemaWarningMessage(failures As List(Of String)) As String
        If failures Is Nothing OrElse failures.Count = 0 Then Return ""
        Return "Tabel qty yang gagal diubah:" & Environment.NewLine & "- " & String.Join(Environment.NewLine & "- ", failures.ToArray())
    End Function

    ''' <summary>
    ''' Applies the qty scale to a fixed list of eight detail tables on the already open connection.
    ''' Each table is tried separately, so one failure does not stop the others. The status message
    ''' is cleared first, so an old message does not survive a clean run.
    ''' </summary>
    Private Sub ApplyQtyDecimalSchemaOnCurrentConnection(decimalPlaces As Integer)
        decimalPlaces = NormalizeQtyDecimalPlaces(decimalPlaces)
        qtydecimalplaceschemasyncmessage = ""

        Dim failures As New List(Of String)()

        For Each tableName As String In New String() {
            "trsidetail", "trsrdetail", "trsodetail", "trpidetail", "trpodetail", "trprdetail", "tropnamedetail", "trhitungfisikdetail"
        }
            Try
                EnsureQtyDecimalScaleForTable(tableName, decimalPlaces)
            Catch ex As Exception
                failures.Add(tableName & " : " & ex.Message)
            End Try
        Next

        qtydecimalplaceschemasyncmessage = BuildQtyDecimalSchemaWarningMessage(failures)
    End Sub

    ''' <summary>
    ''' Opens and closes its own connection around the schema sync. It returns False only when
    ''' something outside the per-table handling throws, such as a failure to open. Per-table
    ''' failures still give True and are listed in qtydecimalplaceschemasyncmessage.
    ''' </summary>
    Public Function ApplyQtyDecimalSchema(decimalPlaces As Integer) As Boolean
        Try
            bukaDB()
            ApplyQtyDecimalSchemaOnCurrentConnection(decimalPlaces)
            Return True
        Catch
            Return False
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Clamps the value, saves it in msperusahaan row 1 (inserting that row if needed), updates the
    ''' global, then resizes the qty columns. Returns True once the value is saved, even if the
    ''' column resize fails. Resize failures end up in qtydecimalplaceschemasyncmessage or are
    ''' swallowed.
    ''' </summary>
    Public Function SaveQtyDecimalPlaces(decimalPlaces As Integer) As Boolean
        Try
            decimalPlaces = NormalizeQtyDecimalPlaces(decimalPlaces)

            bukaDB()
            EnsureMsPerusahaanSchema()

            Using cmdSave As New MySqlCommand(
                "INSERT INTO msperusahaan (id, qtydecimalplaces) VALUES (1, @qtydecimalplaces) " &
                "ON DUPLICATE KEY UPDATE qtydecimalplaces=@qtydecimalplaces", sqlConnection)
                cmdSave.Parameters.AddWithValue("@qtydecimalplaces", decimalPlaces)
                cmdSave.ExecuteNonQuery()
            End Using

            ' The global is updated before the resize, so report and grid formatting follows the
            ' saved value even when a column change fails.
            qtydecimalplaces = decimalPlaces

            Try
                ApplyQtyDecimalSchemaOnCurrentConnection(decimalPlaces)
            Catch
            End Try

            Return True
        Catch
            Return False
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Report-side version of the naming rule used by EnsureQtyDecimalScaleForTable. It lowercases
    ''' the name, keeps only the part after the last dot of a data-member path, and strips one pair
    ''' of square brackets. Example: "Detail.[QtyKirim]" becomes "qtykirim" and matches;
    ''' "hargasatuan" does not.
    ''' </summary>
    Private Function IsQtyFieldName(fieldName As String) As Boolean
        Dim field As String = If(fieldName, "").Trim().ToLowerInvariant()
        If String.IsNullOrWhiteSpace(field) Then Return False

        Dim dotPos As Integer = field.LastIndexOf("."c)
        If dotPos >= 0 Then field = field.Substring(dotPos + 1)

        If field.StartsWith("[") AndAlso field.EndsWith("]") AndAlso field.Length > 2 Then
            field = field.Substring(1, field.Length - 2)
        End If

        Return field = "qty" OrElse field.StartsWith("qty") OrElse field.EndsWith("qty") OrElse field = "selisih"
    End Function

    ''' <summary>
    ''' True when an expression references, in square brackets, a field whose name starts with qty
    ''' or is selisih, or a calculated field already known to carry a qty value. Example: "[qty] *
    ''' [harga]" is True; "[total] * 2" is True only when total is in qtyCalculatedFields.
    ''' </summary>
    Private Function ExpressionUsesQty(expression As String, qtyCalculatedFields As HashSet(Of String)) As Boolean
        Dim strExpression As String = If(expression, "")
        If String.IsNullOrWhiteSpace(strExpression) Then Return False
        If Regex.IsMatch(strExpression, "\[(qty[a-z0-9_]*|selisih)\]", RegexOptions.IgnoreCase) Then Return True

        If qtyCalculatedFields IsNot Nothing Then
            For Each calculatedField As String In qtyCalculatedFields
                If strExpression.IndexOf("[" & calculatedField & "]", StringComparison.OrdinalIgnoreCase) >= 0 Then
                    Return True
                End If
            Next
        End If

        Return False
    End Function

    ''' <summary>
    ''' Reads a property by name through reflection, so binding objects of any type can be
    ''' inspected. A Nothing target, a missing property or an error in the getter gives "".
    ''' </summary>
    Private Function GetObjectPropertyString(target As Object, propertyName As String) As String
        If target Is Nothing OrElse String.IsNullOrWhiteSpace(propertyName) Then
            Return ""
        End If

        Try
            Dim pi = target.GetType().GetProperty(propertyName)
            If pi Is Nothing Then Return ""

            Return Convert.ToString(pi.GetValue(target))
        Catch
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Sets TextFormatString through reflection, so control types without a writable property of
    ''' that name are skipped without an error.
    ''' </summary>
    Private Sub SetReportControlTextFormat(control As XRControl, formatString As String)
        If control Is Nothing OrElse String.IsNullOrWhiteSpace(formatString) Then Exit Sub

        Try
            Dim pi = control.GetType().GetProperty("TextFormatString")
            If pi IsNot Nothing AndAlso pi.CanWrite Then
                pi.SetValue(control, formatString)
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Collects calculated fields whose expressions use qty, either directly or through another
    ''' such field. It repeats full passes until a pass adds nothing, so the order of the fields
    ''' does not matter. Example: B = "[A] * 2" is listed before A = "[qty]". Pass 1 adds only A,
    ''' pass 2 adds B, and pass 3 adds nothing and stops.
    ''' </summary>
    Private Function GetQtyCalculatedFields(report As XtraReport) As HashSet(Of String)
        Dim qtyCalculatedFields As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        If report Is Nothing Then Return qtyCalculatedFields

        Dim changed As Boolean = True
        While changed
            changed = False
            For Each calculatedField As CalculatedField In report.CalculatedFields
                If qtyCalculatedFields.Contains(calculatedField.Name) Then Continue For
                If ExpressionUsesQty(calculatedField.Expression, qtyCalculatedFields) Then
                    qtyCalculatedFields.Add(calculatedField.Name)
                    changed = True
                End If
            Next
        End While

        Return qtyCalculatedFields
    End Function

    ''' <summary>
    ''' A control counts as a qty control in two cases. Either an expression binding for Text uses
    ''' qty, or a DataBindings entry for Text points at a qty-named data member. Errors while
    ''' reading either kind of binding are swallowed and count as "not qty".
    ''' </summary>
    Private Function ReportControlUsesQty(control As XRControl, qtyCalculatedFields As HashSet(Of String)) As Boolean
        If control Is Nothing Then Return False

        Try
            For Each binding As ExpressionBinding In control.ExpressionBindings
                If String.Equals(binding.PropertyName, "Text", StringComparison.OrdinalIgnoreCase) AndAlso
                   ExpressionUsesQty(binding.Expression, qtyCalculatedFields) Then
                    Return True
                End If
            Next
        Catch
        End Try

        ' DataBindings entries are read by property name through reflection, so their exact type
        ' does not matter here.
        Try
            For Each binding In control.DataBindings
                Dim propertyName As String = GetObjectPropertyString(binding, "PropertyName")
                Dim dataMember As String = GetObjectPropertyString(binding, "DataMember")
                If String.Equals(propertyName, "Text", StringComparison.OrdinalIgnoreCase) AndAlso IsQtyFieldName(dataMember) Then
                    Return True
                End If
            Next
        Catch
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Walks the control tree depth-first, so cells inside tables and controls inside containers
    ''' are reached as well as the top-level band controls.
    ''' </summary>
    Private Sub ApplyQtyFormatToReportControls(controls As XRControlCollection, formatString As String, qtyCalculatedFields As HashSet(Of String))
        If controls Is Nothing Then Exit Sub

        For Each control As XRControl In controls
            If ReportControlUsesQty(control, qtyCalculatedFields) Then
                SetReportControlTextFormat(control, formatString)
            End If

            If control.Controls IsNot Nothing AndAlso control.Controls.Count > 0 Then
                ApplyQtyFormatToReportControls(control.Controls, formatString, qtyCalculatedFields)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Gives every qty-bound control in every band of an XtraReport the text format for
    ''' qtydecimalplaces. Other object types are ignored and errors are swallowed. It uses whatever
    ''' qtydecimalplaces holds at call time, which is the value from the last LoadQtyDecimalPlaces
    ''' or SaveQtyDecimalPlaces.
    ''' </summary>
    Public Sub ApplyQtyFormattingToReport(report As Object)
        If report Is Nothing Then Exit Sub

        Try
            Dim xtraReport As XtraReport = TryCast(report, XtraReport)
            If xtraReport Is Nothing Then Exit Sub

            Dim qtyFormatString As String = GetQtyReportTextFormatString()
            Dim qtyCalculatedFields As HashSet(Of String) = GetQtyCalculatedFields(xtraReport)
            For Each band As Band In xtraReport.Bands
                ApplyQtyFormatToReportControls(band.Controls, qtyFormatString, qtyCalculatedFields)
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Closes and clears the shared sqlReader. bukaDB and TutupDB call it first, because a
    ''' connection with an open reader cannot run other commands. Errors while closing are ignored.
    ''' </summary>
    Public Sub ResetGlobalReader()
        Try
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        Catch
        Finally
            Try
                sqlReader = Nothing
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Picks the key column of a transaction header table: the caller's preferred name first, then
    ''' a fixed list of code columns. Returns the first that exists in the table, or "" when none
    ''' does. Distinct removes the preferred name from the list when it is already there, so that
    ''' name is checked only once.
    ''' </summary>
    Private Function ResolveHeaderKeyColumn(tableName As String, preferredKeyColumn As String) As String
        Dim keyCandidates As New List(Of String)

        If Not String.IsNullOrWhiteSpace(preferredKeyColumn) Then
            keyCandidates.Add(preferredKeyColumn.Trim().ToLowerInvariant())
        End If

        keyCandidates.AddRange(New String() {
            "kodepi", "kodesi", "kodesr", "kodepr", "kodepo", "kodeso", "kodeph", "kodesh"
        })

        For Each keyCandidate As String In keyCandidates.Distinct(StringComparer.OrdinalIgnoreCase)
            If ColumnExists(tableName, keyCandidate) Then
                Return keyCandidate
            End If
        Next

        Return ""
    End Function

    ''' <summary>
    ''' Shows the journal lines of one transaction in a modal grid. It needs a non-blank code, a key
    ''' column found by ResolveHeaderKeyColumn, and an active header row with that code. Otherwise,
    ''' or when no journal rows exist, it shows a message and returns. headerTable is placed into
    ''' the SQL text as given, so it must be a real table name.
    ''' </summary>
    Public Sub ShowJurnalTransaksiForm(owner As Form, kodeTransaksi As String, headerTable As String, preferredKeyColumn As String)
        Dim kode As String = If(kodeTransaksi, "").Trim()
        If String.IsNullOrWhiteSpace(kode) Then
            PopupHelper.Show("Belum ada data untuk transaksi ini.")
            Exit Sub
        End If

        Dim dt As New DataTable()

        Try
            bukaDB()
            Dim keyColumn As String = ResolveHeaderKeyColumn(headerTable, preferredKeyColumn)
            If String.IsNullOrWhiteSpace(keyColumn) Then
                PopupHelper.Show("Belum ada data untuk transaksi ini.")
                Exit Sub
            End If

            ' The soft-delete filter is added only when the header table has a dlt column.
            Dim dltSql As String = If(ColumnExists(headerTable, "dlt"), " and IFNULL(dlt,'0')='0'", "")
            Using cmdCheck As New MySqlCommand("select count(*) from " & headerTable & " where " & keyColumn & "=@kode" & dltSql, sqlConnection)
                cmdCheck.Parameters.AddWithValue("@kode", kode)
                Dim countHeader As Integer = Convert.ToInt32(cmdCheck.ExecuteScalar())
                If countHeader <= 0 Then
                    PopupHelper.Show("Belum ada data untuk transaksi ini.")
                    Exit Sub
                End If
            End Using

            ' Journal rows are fetched by the transaction code alone. LoadAkunJurnalByKodePh opens
            ' and closes the connection itself, so when it returns the connection is already
            ' closed and the Finally below has nothing left to close.
            dt = LoadAkunJurnalByKodePh(kode)
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            Exit Sub
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try

        ' The table is also empty when the journal query failed, because LoadAkunJurnalByKodePh
        ' returns an empty table on error.
        If dt.Rows.Count = 0 Then
            PopupHelper.Show("Belum ada data jurnal untuk transaksi ini.")
            Exit Sub
        End If

        ' The form is disposed after the dialog closes, and the grid with it, because the grid is
        ' added to the form's Controls.
        Using frm As New XtraForm()
        frm.Text = "Jurnal Transaksi - " & kode
        frm.StartPosition = FormStartPosition.CenterParent
        frm.Size = New Size(980, 560)

        Dim grid As New GridControl()
        Dim view As New GridView()
        grid.Dock = DockStyle.Fill
        grid.ViewCollection.Add(view)
        grid.MainView = view
        grid.DataSource = dt

        view.OptionsView.ShowGroupPanel = False
        view.OptionsBehavior.Editable = False
        view.OptionsView.ShowFooter = True
        grid.DataSource = dt
        view.PopulateColumns()
        ' Debit and credit columns get two-decimal formatting, right alignment and a footer sum,
        ' so the two totals can be compared at a glance.
        For Each column As DevExpress.XtraGrid.Columns.GridColumn In view.Columns
            Dim fieldName = column.FieldName.ToUpperInvariant()
            If fieldName = "SALDOD" OrElse fieldName = "SALDOK" Then
                column.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                column.DisplayFormat.FormatString = "N2"
                column.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
                column.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
                column.Summary.Add(DevExpress.Data.SummaryItemType.Sum, column.FieldName, "{0:n2}")
            End If
        Next

        view.BestFitColumns()
        frm.Controls.Add(grid)
        frm.ShowDialog(owner)
        End Using
    End Sub

    Private Function IsGlobalMetodePpnInclusive() As Boolean
        Return IsPpnInclusive()
    End Function

    ''' <summary>
    ''' Returns the non-zero journal lines of one transaction from vwakunjurnalbfexport, debit lines
    ''' first and then ordered by account code. Rows with both sides zero are dropped. A blank code
    ''' or any error returns an empty table. Example: rows (D 100, K 0), (D 0, K 100) and (D 0, K 0)
    ''' give two rows, debit first. Opens and closes the connection itself.
    ''' </summary>
    Public Function LoadAkunJurnalByKodePh(kodePh As String) As DataTable
        Dim dt As New DataTable()
        Dim kode As String = If(kodePh, "").Trim()

        If String.IsNullOrWhiteSpace(kode) Then
            Return dt
        End If

        Try

            bukaDB()
            Dim sql As String = "select kodeakun, namaakun, SALDOD, SALDOK " & _
                                "from vwakunjurnalbfexport " & _
                                "where kodeph=@kode " & _
                                "and not (ifnull(SALDOD,0)=0 and ifnull(SALDOK,0)=0) " & _
                                "order by case when ifnull(SALDOD,0)<>0 then 0 else 1 end, kodeakun"
            Using adp As New MySqlDataAdapter(sql, sqlConnection)
                adp.SelectCommand.Parameters.AddWithValue("@kode", kode)
                adp.Fill(dt)
            End Using
        Catch
            Return dt
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try

        Return dt
    End Function

    ''' <summary>
    ''' True when the date lies inside any active closing period in mstutupbuku. A period uses
    ''' tanggalmulai and tanggalakhir when set; otherwise it is the whole calendar month given by
    ''' tahun and bulan. For example, bulan 3 covers the first to the last day of the third month of
    ''' that year. An error returns False, so the date counts as open.
    ''' </summary>
    Public Function IsTanggalPeriodeTutup(tanggalTransaksi As Date) As Boolean
        Dim isOpened As Boolean = False
        Try
            ' The connection is opened only when it is not already open, and the Finally closes
            ' only what this call opened. So this check can run inside another method's open
            ' section without ending it.
            If sqlConnection Is Nothing OrElse sqlConnection.State <> ConnectionState.Open Then
                bukaDB()
                isOpened = True
            End If

            Dim sql As String =
                "SELECT COUNT(*) FROM mstutupbuku t " &
                "WHERE COALESCE(t.DLT,'0')='0' " &
                "  AND DATE(@tgl) BETWEEN " &
                "      COALESCE(t.tanggalmulai, DATE_ADD(MAKEDATE(t.tahun,1), INTERVAL (t.bulan - 1) MONTH)) " &
                "      AND COALESCE(t.tanggalakhir, LAST_DAY(DATE_ADD(MAKEDATE(t.tahun,1), INTERVAL (t.bulan - 1) MONTH)))"

            Using cmd As New MySqlCommand(sql, sqlConnection)
                cmd.Parameters.AddWithValue("@tgl", tanggalTransaksi.Date)
                Return Convert.ToInt32(cmd.ExecuteScalar()) > 0
            End Using
        Catch
            Return False
        Finally
            If isOpened Then
                Try
                    TutupDB()
                Catch
                End Try
            End If
        End Try
    End Function

    ''' <summary>
    ''' When the period is closed, shows a message naming the transaction and the date as
    ''' dd-MM-yyyy, and returns False so the caller stops saving. A blank or Nothing name is shown
    ''' as "Transaksi".
    ''' </summary>
    Public Function EnsureTransaksiPeriodeTerbuka(tanggalTransaksi As Date, namaTransaksi As String) As Boolean
        Dim labelTransaksi As String = If(namaTransaksi, "Transaksi").Trim()
        If labelTransaksi = "" Then labelTransaksi = "Transaksi"

        If IsTanggalPeriodeTutup(tanggalTransaksi) Then
            PopupHelper.Show(labelTransaksi & " tidak bisa disimpan karena tanggal " & Format(tanggalTransaksi, "dd-MM-yyyy") & " sudah masuk periode tutup buku.")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Recognises this driver error only by its message text, case-insensitively. A Nothing
    ''' exception gives False.
    ''' </summary>
    Public Function IsNoCurrentQueryInReaderError(ex As Exception) As Boolean
        If ex Is Nothing Then Return False
        Return If(ex.Message, "").IndexOf("No current query in data reader", StringComparison.OrdinalIgnoreCase) >= 0
    End Function

    ''' <summary>
    ''' Capitalises one header word. qty, hpp, ppn and id get fixed spellings; other words get an
    ''' upper-case first letter and a lower-case rest. Example: "KODE" gives "Kode", and "hpp" gives
    ''' "HPP".
    ''' </summary>
    Private Function FormatGridHeaderWord(token As String) As String
        Dim value As String = If(token, "").Trim()
        If value = "" Then Return ""

        Select Case value.ToLowerInvariant()
            Case "qty" : Return "Qty"
            Case "hpp" : Return "HPP"
            Case "ppn" : Return "PPN"
            Case "id" : Return "ID"
            Case Else
                Return Char.ToUpperInvariant(value.ToLowerInvariant()(0)) & value.ToLowerInvariant().Substring(1)
        End Select
    End Function

    ''' <summary>
    ''' Splits one run of letters into known words for a column caption. It tries an exact known
    ''' word, then the longest known word at the start plus a recursive split of the rest. Next
    ''' comes a split before the earliest known word found later in the token, and finally plain
    ''' capitalisation. Examples: "kodebarang" gives Kode, Barang; "salesmanid" gives Salesman, ID;
    ''' "xyzharga" gives Xyz, Harga.
    ''' </summary>
    Private Function SplitGridHeaderToken(token As String) As List(Of String)
        Dim parts As New List(Of String)
        Dim value As String = If(token, "").Trim()
        If value = "" Then Return parts

        ' Tokens with no lower-case letters, such as SALDOD, PPN or a run of digits, are kept
        ' exactly as they are.
        If value.All(Function(ch) Not Char.IsLetter(ch) OrElse Char.IsUpper(ch)) Then
            parts.Add(value)
            Return parts
        End If

        Dim commonSuffixes() As String = New String() {
            "tanggal", "created", "subtotal", "potongan", "pelanggan", "supplier", "keterangan",
            "collector", "salesman", "returan", "penjualan", "pembelian", "minimum", "program",
            "divisi", "barang", "faktur", "tempo", "hutang", "piutang", "status", "alamat",
            "lokasi", "gudang", "kategori", "transaksi", "kredit", "debet", "saldo", "jumlah",
            "biaya", "harga", "tahun", "bulan", "akun", "kode", "nama", "edit", "bayar", "total",
            "sales", "rute", "qty", "tgl", "ph", "sh", "si", "pi"
        }

        Dim lowerValue As String = value.ToLowerInvariant()
        ' Longest words are tried first, so "subtotal" is matched before "total" and "salesman"
        ' before "sales".
        For Each suffix As String In commonSuffixes.OrderByDescending(Function(s) s.Length)
            If lowerValue = suffix Then
                parts.Add(FormatGridHeaderWord(suffix))
                Return parts
            End If
        Next

        For Each suffix As String In commonSuffixes.OrderByDescending(Function(s) s.Length)
            If lowerValue.StartsWith(suffix, StringComparison.OrdinalIgnoreCase) AndAlso lowerValue.Length > suffix.Length Then
                parts.Add(FormatGridHeaderWord(suffix))
                parts.AddRange(SplitGridHeaderToken(value.Substring(suffix.Length)))
                Return parts
            End If
        Next

        ' Among the known words found after position 0, the one starting earliest decides the
        ' split. Both halves are then split again recursively.
        Dim splitIndex As Integer = -1
        For Each suffix As String In commonSuffixes.OrderByDescending(Function(s) s.Length)
            Dim idx = lowerValue.IndexOf(suffix, StringComparison.OrdinalIgnoreCase)
            If idx > 0 Then
                If splitIndex = -1 OrElse idx < splitIndex Then
                    splitIndex = idx
                End If
            End If
        Next

        If splitIndex > 0 Then
            parts.AddRange(SplitGridHeaderToken(value.Substring(0, splitIndex)))
            parts.AddRange(SplitGridHeaderToken(value.Substring(splitIndex)))
            Return parts
        End If

        parts.Add(FormatGridHeaderWord(value))
        Return parts
    End Function

    ''' <summary>
    ''' Turns a field name into a spaced, capitalised caption. It first inserts spaces at
    ''' underscores, at lower-to-upper case changes and at letter-digit boundaries, then splits each
    ''' part with SplitGridHeaderToken. Examples: "kode_barang2" gives "Kode Barang 2";
    ''' "tanggalFaktur" gives "Tanggal Faktur"; a blank name gives "".
    ''' </summary>
    Public Function BuildGridHeaderCaps(fieldName As String) As String
        Dim value As String = If(fieldName, "").Trim()
        If value = "" Then Return ""

        Dim caption As New Text.StringBuilder()
        For i As Integer = 0 To value.Length - 1
            Dim ch As Char = value(i)

            If ch = "_"c Then
                caption.Append(" "c)
                Continue For
            End If

            If i > 0 Then
                Dim prev As Char = value(i - 1)

                If Char.IsLower(prev) AndAlso Char.IsUpper(ch) Then
                    caption.Append(" "c)
                ElseIf Char.IsLetter(prev) AndAlso Char.IsDigit(ch) Then
                    caption.Append(" "c)
                ElseIf Char.IsDigit(prev) AndAlso Char.IsLetter(ch) Then
                    caption.Append(" "c)
                End If
            End If

            caption.Append(ch)
        Next

        Dim words As New List(Of String)()
        For Each word In caption.ToString().Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            words.AddRange(SplitGridHeaderToken(word))
        Next

        Return String.Join(" ", words.Where(Function(word) Not String.IsNullOrWhiteSpace(word)))
    End Function

    ''' <summary>
    ''' Sets captions only for columns whose caption is blank or just repeats the field name
    ''' (ignoring case), so captions set elsewhere are kept.
    ''' </summary>
    Public Sub ApplyGridHeaderCaps(view As GridView)
        If view Is Nothing Then Exit Sub

        For Each column As DevExpress.XtraGrid.Columns.GridColumn In view.Columns
            If column Is Nothing Then Continue For
            If String.IsNullOrWhiteSpace(column.FieldName) Then Continue For

            If String.IsNullOrWhiteSpace(column.Caption) OrElse
               String.Equals(column.Caption.Trim(), column.FieldName.Trim(), StringComparison.OrdinalIgnoreCase) Then
                column.Caption = BuildGridHeaderCaps(column.FieldName)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The low four bits of MsgBoxStyle select the button set. OkOnly and any unknown value map to
    ''' OK.
    ''' </summary>
    Private Function ConvertMsgBoxButtons(style As MsgBoxStyle) As MessageBoxButtons
        Select Case style And CType(&HF, MsgBoxStyle)
            Case MsgBoxStyle.OkCancel : Return MessageBoxButtons.OKCancel
            Case MsgBoxStyle.AbortRetryIgnore : Return MessageBoxButtons.AbortRetryIgnore
            Case MsgBoxStyle.YesNoCancel : Return MessageBoxButtons.YesNoCancel
            Case MsgBoxStyle.YesNo : Return MessageBoxButtons.YesNo
            Case MsgBoxStyle.RetryCancel : Return MessageBoxButtons.RetryCancel
            Case Else : Return MessageBoxButtons.OK
        End Select
    End Function

    ''' <summary>
    ''' Bits 0x10 to 0x80 select the icon: Critical becomes Error and Exclamation becomes Warning.
    ''' With no icon bits set, the result is None.
    ''' </summary>
    Private Function ConvertMsgBoxIcon(style As MsgBoxStyle) As MessageBoxIcon
        Select Case style And CType(&HF0, MsgBoxStyle)
            Case MsgBoxStyle.Critical : Return MessageBoxIcon.Error
            Case MsgBoxStyle.Question : Return MessageBoxIcon.Question
            Case MsgBoxStyle.Exclamation : Return MessageBoxIcon.Warning
            Case MsgBoxStyle.Information : Return MessageBoxIcon.Information
            Case Else : Return MessageBoxIcon.None
        End Select
    End Function

    ''' <summary>
    ''' Only the DefaultButton2 and DefaultButton3 bits are examined; anything else leaves the first
    ''' button as the default.
    ''' </summary>
    Private Function ConvertMsgBoxDefaultButton(style As MsgBoxStyle) As MessageBoxDefaultButton
        Select Case style And (MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.DefaultButton3)
            Case MsgBoxStyle.DefaultButton2 : Return MessageBoxDefaultButton.Button2
            Case MsgBoxStyle.DefaultButton3 : Return MessageBoxDefaultButton.Button3
            Case Else : Return MessageBoxDefaultButton.Button1
        End Select
    End Function

    ''' <summary>
    ''' Results with no MsgBoxResult counterpart, such as None, come back as Ok.
    ''' </summary>
    Private Function ConvertDialogResultToMsgBoxResult(result As DialogResult) As MsgBoxResult
        Select Case result
            Case DialogResult.OK : Return MsgBoxResult.Ok
            Case DialogResult.Cancel : Return MsgBoxResult.Cancel
            Case DialogResult.Abort : Return MsgBoxResult.Abort
            Case DialogResult.Retry : Return MsgBoxResult.Retry
            Case DialogResult.Ignore : Return MsgBoxResult.Ignore
            Case DialogResult.Yes : Return MsgBoxResult.Yes
            Case DialogResult.No : Return MsgBoxResult.No
            Case Else : Return MsgBoxResult.Ok
        End Select
    End Function

    ''' <summary>
    ''' Module-level MsgBox that shows the message through PopupHelper and converts both the style
    ''' flags and the result. A Nothing prompt or title becomes an empty string. Example:
    ''' MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2 shows Yes/No with a
    ''' question icon and No preselected, then returns MsgBoxResult.Yes or MsgBoxResult.No.
    ''' </summary>
    Public Function MsgBox(Prompt As Object, Optional Buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional Title As Object = Nothing) As MsgBoxResult
        Dim promptText As String = If(Prompt, "").ToString()
        Dim titleText As String = If(Title, "").ToString()

        Return ConvertDialogResultToMsgBoxResult(PopupHelper.Show(
            promptText,
            titleText,
            ConvertMsgBoxButtons(Buttons),
            ConvertMsgBoxIcon(Buttons),
            ConvertMsgBoxDefaultButton(Buttons)))
    End Function

    Private Function FullPath(fileName As String) As String
        Return Path.Combine(myPath, fileName)
    End Function

    ''' <summary>
    ''' Builds the cache key from trimmed, upper-cased parts. Example: ("pembelian", " kode akun ppn
    ''' ") gives "PEMBELIAN|KODE AKUN PPN".
    ''' </summary>
    Private Function SetupAkunKey(formName As String, deskripsi As String) As String
        Return (If(formName, "").Trim().ToUpperInvariant() & "|" & _
                If(deskripsi, "").Trim().ToUpperInvariant())
    End Function

    ''' <summary>
    ''' Checks the current database's schema on the shared connection, which must already be open.
    ''' Any error, including a closed connection, returns False.
    ''' </summary>
    Private Function ColumnExists(tableName As String, columnName As String) As Boolean
        Try
            Using cmd As New MySqlCommand(
                "SELECT COUNT(*) " &
                "FROM information_schema.columns " &
                "WHERE table_schema = DATABASE() AND table_name = @table AND column_name = @column", sqlConnection)
                cmd.Parameters.AddWithValue("@table", tableName)
                cmd.Parameters.AddWithValue("@column", columnName)
                Dim hasil = cmd.ExecuteScalar()
                If hasil Is Nothing OrElse IsDBNull(hasil) Then Return False
                Return Convert.ToInt32(hasil) > 0
            End Using
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Views are also listed in information_schema.tables, so this returns True for views such as
    ''' vwbarang or vwsiheader. Same rules as ColumnExists: the connection must be open, and errors
    ''' give False.
    ''' </summary>
    Private Function TableExists(tableName As String) As Boolean
        Try
            Using cmd As New MySqlCommand(
                "SELECT COUNT(*) " &
                "FROM information_schema.tables " &
                "WHERE table_schema = DATABASE() AND table_name = @table", sqlConnection)
                cmd.Parameters.AddWithValue("@table", tableName)
                Dim hasil = cmd.ExecuteScalar()
                If hasil Is Nothing OrElse IsDBNull(hasil) Then Return False
                Return Convert.ToInt32(hasil) > 0
            End Using
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Recreates the purchase-return header view, joined to supplier names. When the DLT column
    ''' exists, only rows whose DLT is exactly '0' are kept, so rows with DLT NULL are excluded from
    ''' this view.
    ''' </summary>
    Private Sub EnsureViewVwprheader()
        If Not TableExists("trprheader") OrElse Not TableExists("mssupplier") Then Exit Sub

        Dim dltWhere As String = ""
        If ColumnExists("trprheader", "DLT") Then
            dltWhere = " WHERE h.DLT = '0'"
        End If

        Dim sqlCreate As String = "CREATE OR REPLACE VIEW vwprheader AS " & _
                                   "SELECT h.kodepr AS kodepr, h.kodepi AS kodepi, h.nomorfaktur AS nomorfaktur, " & _
                                   "h.tanggalfaktur AS tanggalfaktur, h.kodesupplier AS kodesupplier, " & _
                                   "s.namasupplier AS namasupplier, h.biaya AS biaya, h.subtotal AS subtotal, " & _
                                   "h.pajak AS pajak, h.total AS total, h.tanggaledit AS tanggaledit, " & _
                                   "h.kodeakuntotal AS kodeakuntotal FROM trprheader h " & _
                                   "JOIN mssupplier s ON h.kodesupplier = s.kodesupplier" & dltWhere

        Using cmd As New MySqlCommand(sqlCreate, sqlConnection)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Adds access rows for two opening-balance forms under PENGATURAN/HELP, with every permission
    ''' flag set to 1. The NOT EXISTS guard compares module and form trimmed and upper-cased, so
    ''' running this at every startup adds no duplicates.
    ''' </summary>
    Private Sub EnsureHakAksesPengaturanOpeningBalanceItems()
        If Not TableExists("form_akses") Then Exit Sub

        Dim items As (Urut As Integer, Form As String)() = {
            (Urut:=130, Form:="HUTANG AWAL"),
            (Urut:=140, Form:="PIUTANG AWAL")
        }

        For Each item In items
            Using cmd As New MySqlCommand(
                "INSERT INTO form_akses (MODUL, URUT, SUBMODUL, FORM, LIHAT, TAMBAH, EDIT, HAPUS, REPORT) " &
                "SELECT @modul, @urut, @submodul, @form, 1, 1, 1, 1, 1 FROM DUAL " &
                "WHERE NOT EXISTS (SELECT 1 FROM form_akses WHERE UPPER(TRIM(MODUL))=@modulUpper AND UPPER(TRIM(FORM))=@formUpper)", sqlConnection)
                cmd.Parameters.AddWithValue("@modul", "PENGATURAN")
                cmd.Parameters.AddWithValue("@urut", item.Urut)
                cmd.Parameters.AddWithValue("@submodul", "HELP")
                cmd.Parameters.AddWithValue("@form", item.Form)
                cmd.Parameters.AddWithValue("@modulUpper", "PENGATURAN")
                cmd.Parameters.AddWithValue("@formUpper", item.Form)
                cmd.ExecuteNonQuery()
            End Using
        Next
    End Sub

    ''' <summary>
    ''' Recreates the per-line sales view. penjualanbersih strips the line tax only on taxable lines
    ''' of INCLUSIVE invoices. Laba is that amount minus hbkonversi times qty, and PERSEN is Laba
    ''' over that cost times 100, or 0 when the cost is 0. Example: hargatotal 111,000, pajakdetail
    ''' 11,000, cost 800 at qty 100 give bersih 100,000, Laba 20,000 and PERSEN 25. The hpp column
    ''' is the unit cost; the hbkonversi column is the line cost.
    ''' </summary>
    Private Sub EnsureViewVwpenjualandetail()
        If Not TableExists("trsiheader") OrElse Not TableExists("trsidetail") OrElse Not TableExists("vwbarang") Then Exit Sub

        Dim detailDltFilter As String = If(ColumnExists("trsidetail", "DLT"), " AND IFNULL(d.DLT,'0')='0'", "")
        Dim sqlCreate As String =
            "CREATE OR REPLACE VIEW vwpenjualandetail AS " &
            "SELECT " &
            "h.kodesi AS kodesi, " &
            "h.tanggalfaktur AS tanggalfaktur, " &
            "h.tanggaljatuhtempo AS tanggaljatuhtempo, " &
            "h.kodesales AS kodesales, " &
            "h.status AS status, " &
            "h.kodepelanggan AS kodepelanggan, " &
            "h.biaya AS biaya, " &
            "d.kodebarang AS kodebarang, " &
            "b.namabarang AS namabarang, " &
            "b.kategori AS kategori, " &
            "b.merk AS merk, " &
            "d.qty AS qty, " &
            "d.satuan AS satuan, " &
            "d.diskon1 AS diskon1, " &
            "d.diskon2 AS diskon2, " &
            "d.diskon3 AS diskon3, " &
            "d.potongan AS potongan, " &
            "d.hargasatuan AS hargasatuan, " &
            "d.hargatotal AS hargatotal, " &
            "d.pajakdetail AS pajakdetail, " &
            "CASE WHEN UPPER(IFNULL(h.metodeppn,'TANPA PPN'))='INCLUSIVE' AND UPPER(IFNULL(d.PPN,'Y'))<>'N' THEN IFNULL(d.hargatotal,0)-IFNULL(d.pajakdetail,0) ELSE IFNULL(d.hargatotal,0) END AS penjualanbersih, " &
            "d.hbkonversi AS hpp, " &
            "d.konversi AS konversi, " &
            "IFNULL(d.hbkonversi,0) * IFNULL(d.qty,0) AS hbkonversi, " &
            "p.namapelanggan AS namapelanggan, " &
            "s.namasales AS namasales, " &
            "CASE WHEN UPPER(IFNULL(h.metodeppn,'TANPA PPN'))='INCLUSIVE' AND UPPER(IFNULL(d.PPN,'Y'))<>'N' THEN IFNULL(d.hargatotal,0)-IFNULL(d.pajakdetail,0) ELSE IFNULL(d.hargatotal,0) END - (IFNULL(d.hbkonversi,0) * IFNULL(d.qty,0)) AS Laba, " &
            "CASE WHEN (IFNULL(d.hbkonversi,0) * IFNULL(d.qty,0))=0 THEN 0 ELSE ((CASE WHEN UPPER(IFNULL(h.metodeppn,'TANPA PPN'))='INCLUSIVE' AND UPPER(IFNULL(d.PPN,'Y'))<>'N' THEN IFNULL(d.hargatotal,0)-IFNULL(d.pajakdetail,0) ELSE IFNULL(d.hargatotal,0) END - (IFNULL(d.hbkonversi,0) * IFNULL(d.qty,0))) / (IFNULL(d.hbkonversi,0) * IFNULL(d.qty,0)) * 100 END AS PERSEN, " &
            "d.PPN AS PPN, " &
            "d.ID AS id, " &
            "d.kodelokasi AS kodelokasi, " &
            "h.kb AS kb " &
            "FROM trsiheader h " &
            "JOIN trsidetail d ON h.kodesi=d.kodesi " &
            "JOIN vwbarang b ON d.kodebarang=b.kodebarang " &
            "LEFT JOIN mssales s ON h.kodesales=s.kodesales " &
            "LEFT JOIN mspelanggan p ON h.kodepelanggan=p.kodepelanggan " &
            "WHERE IFNULL(h.DLT,'0')='0'" & detailDltFilter

        Using cmd As New MySqlCommand(sqlCreate, sqlConnection)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Recreates the supplier-payment journal view in four parts. 1) A debit per detail account of
    ''' summed payments. 2) A credit to the header discount account of summed line discounts. 3) A
    ''' credit to each payment account (the detail account when none is set) of payments plus the
    ''' header discount shared by payment share, minus line discounts. 4) A debit of the header
    ''' discount to the header account. Example: header potongan 1,000, and a line paying 30,000 of
    ''' 100,000, adds 300 to that line's credit.
    ''' </summary>
    Private Sub EnsureViewVwdsrakuntansiph()
        Dim sqlCreate As String =
            "CREATE OR REPLACE VIEW vwdsrakuntansiph AS " &
            "SELECT d.kodeph AS kodeph, d.kodeakun AS kodeakun, SUM(IFNULL(d.bayar,0)) AS d, 0 AS k, '' AS divisi, " &
            "CONCAT('PEMBAYARAN HUTANG ', MAX(d.namasupplier)) AS keterangan " &
            "FROM trphheader h JOIN trphdetail d ON h.kodeph = d.kodeph " &
            "WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0' " &
            "GROUP BY d.kodeph, d.kodeakun " &
            "UNION ALL " &
            "SELECT d.kodeph AS kodeph, h.kodeakunpotongan AS kodeakun, 0 AS d, SUM(IFNULL(d.potongan,0)) AS k, '' AS divisi, " &
            "CONCAT('POTONGAN PEMBAYARAN HUTANG ', MAX(d.namasupplier)) AS keterangan " &
            "FROM trphheader h JOIN trphdetail d ON h.kodeph = d.kodeph " &
            "WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0' " &
            "GROUP BY d.kodeph, h.kodeakunpotongan " &
            "UNION ALL " &
            "SELECT d.kodeph AS kodeph, IFNULL(d.kodeakunbayar,d.kodeakun) AS kodeakun, 0 AS d, " &
            "SUM(IFNULL(d.bayar,0) + (CASE WHEN IFNULL(t.total_bayar,0)=0 THEN 0 ELSE (IFNULL(h.potongan,0) * IFNULL(d.bayar,0) / t.total_bayar) END) - IFNULL(d.potongan,0)) AS k, '' AS divisi, " &
            "CONCAT('PEMBAYARAN HUTANG ', MAX(d.namasupplier)) AS keterangan " &
            "FROM trphheader h JOIN trphdetail d ON h.kodeph = d.kodeph " &
            "JOIN (SELECT kodeph, SUM(IFNULL(bayar,0)) AS total_bayar FROM trphdetail WHERE IFNULL(DLT,'0')='0' GROUP BY kodeph) t ON t.kodeph = d.kodeph " &
            "WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0' " &
            "GROUP BY d.kodeph, IFNULL(d.kodeakunbayar,d.kodeakun) " &
            "UNION ALL " &
            "SELECT h.kodeph AS kodeph, h.kodeakun AS kodeakun, IFNULL(h.potongan,0) AS d, 0 AS k, '' AS divisi, " &
            "'BIAYA PEMBAYARAN HUTANG' AS keterangan " &
            "FROM trphheader h WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(h.potongan,0) <> 0"
        Using cmd As New MySqlCommand(sqlCreate, sqlConnection)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Adds biaya to customer-payment headers when it is missing. vwdsrakuntansishn reads h.biaya,
    ''' and RunStartupSchemaMigrations runs this step before creating that view.
    ''' </summary>
    Private Sub EnsurePembayaranPiutangBiayaColumn()
        If TableExists("trshheader") AndAlso Not ColumnExists("trshheader", "biaya") Then
            Using cmd As New MySqlCommand("ALTER TABLE trshheader ADD COLUMN biaya DECIMAL(18,2) NULL DEFAULT 0 AFTER subtotal", sqlConnection)
                cmd.ExecuteNonQuery()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Rewrites any return status of TUNAI to LUNAS. Rows already at LUNAS are untouched, so
    ''' repeating the step changes nothing.
    ''' </summary>
    Private Sub NormalizeReturStatusPotongFakturToLunas()
        If Not TableExists("trsrheader") OrElse Not ColumnExists("trsrheader", "statuspotongfaktur") Then Exit Sub

        Using cmd As New MySqlCommand(
            "UPDATE trsrheader SET statuspotongfaktur='LUNAS', tanggaledit=NOW() " &
            "WHERE UPPER(TRIM(IFNULL(statuspotongfaktur,'')))='TUNAI'", sqlConnection)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Adds metodeppn and persenppn to sales-order headers when they are missing. Existing rows
    ''' with an empty method are then backfilled, while rows that already have a method are left
    ''' alone.
    ''' </summary>
    Private Sub EnsureOrderPenjualanPpnColumns()
        If Not TableExists("trsoheader") Then Exit Sub

        If Not ColumnExists("trsoheader", "metodeppn") Then
            ' metodeppn goes after kodeakunpajak, else after pajak, else at the end, so the ALTER
            ' works whichever of those columns the table has.
            Dim afterClause As String = If(ColumnExists("trsoheader", "kodeakunpajak"), " AFTER kodeakunpajak",
                                             If(ColumnExists("trsoheader", "pajak"), " AFTER pajak", ""))
            Using cmd As New MySqlCommand("ALTER TABLE trsoheader ADD COLUMN metodeppn VARCHAR(20) NULL" & afterClause, sqlConnection)
                cmd.ExecuteNonQuery()
            End Using
        End If

        If Not ColumnExists("trsoheader", "persenppn") Then
            Using cmd As New MySqlCommand("ALTER TABLE trsoheader ADD COLUMN persenppn DECIMAL(18,2) NULL DEFAULT 0 AFTER metodeppn", sqlConnection)
                cmd.ExecuteNonQuery()
            End Using
        End If

        ' Backfill rule: any detail line with non-zero pajakdetail makes the order INCLUSIVE with
        ' persenppn 11; otherwise the order becomes TANPA PPN with persenppn 0.
        If TableExists("trsodetail") Then
            Using cmd As New MySqlCommand(
                "UPDATE trsoheader h " &
                "SET h.metodeppn = CASE " &
                "    WHEN EXISTS (SELECT 1 FROM trsodetail d WHERE d.kodeso=h.kodeso AND IFNULL(d.pajakdetail,0)<>0) THEN 'INCLUSIVE' " &
                "    ELSE 'TANPA PPN' END, " &
                "    h.persenppn = CASE " &
                "    WHEN EXISTS (SELECT 1 FROM trsodetail d WHERE d.kodeso=h.kodeso AND IFNULL(d.pajakdetail,0)<>0) THEN 11 ELSE 0 END " &
                "WHERE h.metodeppn IS NULL OR TRIM(h.metodeppn)=''", sqlConnection)
                cmd.ExecuteNonQuery()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Recreates the customer-payment journal view. Per payment account, net_bayar is summed
    ''' payments minus header biaya plus potongan, shared by that account's share of positive
    ''' payments. A positive net goes to D and a negative one to k; nets within 0.01 of zero are
    ''' dropped. Example: biaya 500 and potongan 500, with account payments of 40,000 out of 100,000
    ''' positive, give 40,000 - 400 = 39,600 debit. Other parts debit discount, credit each
    ''' receivable account and debit biaya.
    ''' </summary>
    Private Sub EnsureViewVwdsrakuntansishn()
        Dim sqlCreate As String =
            "CREATE OR REPLACE VIEW vwdsrakuntansishn AS " &
            "SELECT x.kodesh, x.kodeakun, " &
            "CASE WHEN x.net_bayar > 0 THEN x.net_bayar ELSE 0 END AS D, " &
            "CASE WHEN x.net_bayar < 0 THEN ABS(x.net_bayar) ELSE 0 END AS k, '' AS divisi, x.keterangan " &
            "FROM (" &
            "SELECT d.kodesh AS kodesh, d.kodeakunbayar AS kodeakun, " &
            "SUM(IFNULL(d.bayar,0)) - CASE WHEN IFNULL(tp.total_positif,0)=0 THEN 0 ELSE ((IFNULL(h.biaya,0)+IFNULL(h.potongan,0)) * SUM(CASE WHEN IFNULL(d.bayar,0)>0 THEN IFNULL(d.bayar,0) ELSE 0 END) / tp.total_positif) END AS net_bayar, " &
            "CONCAT('PEMBAYARAN PIUTANG ', MAX(d.namapelanggan)) AS keterangan " &
            "FROM trshheader h JOIN trshdetail d ON h.kodesh = d.kodesh " &
            "LEFT JOIN (SELECT kodesh, SUM(CASE WHEN IFNULL(bayar,0)>0 THEN IFNULL(bayar,0) ELSE 0 END) AS total_positif FROM trshdetail WHERE IFNULL(DLT,'0')='0' GROUP BY kodesh) tp ON tp.kodesh=d.kodesh " &
            "WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0' " &
            "GROUP BY d.kodesh, d.kodeakunbayar, h.biaya, h.potongan, tp.total_positif" &
            ") x WHERE ABS(x.net_bayar) > 0.01 " &
            "UNION ALL " &
            "SELECT h.kodesh AS kodesh, h.kodeakunpotongan AS kodeakun, IFNULL(h.potongan,0) AS D, 0 AS k, '' AS divisi, " &
            "'POTONGAN PEMBAYARAN NOTA' AS keterangan " &
            "FROM trshheader h WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(h.potongan,0) <> 0 " &
            "UNION ALL " &
            "SELECT d.kodesh AS kodesh, d.kodeakun AS kodeakun, " &
            "CASE WHEN SUM(IFNULL(d.bayar,0)) < 0 THEN ABS(SUM(IFNULL(d.bayar,0))) ELSE 0 END AS D, " &
            "CASE WHEN SUM(IFNULL(d.bayar,0)) > 0 THEN SUM(IFNULL(d.bayar,0)) ELSE 0 END AS k, '' AS divisi, " &
            "CONCAT('PEMBAYARAN PIUTANG ', MAX(d.namapelanggan)) AS keterangan " &
            "FROM trshheader h JOIN trshdetail d ON h.kodesh = d.kodesh " &
            "WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0' " &
            "GROUP BY d.kodesh, d.kodeakun " &
            "UNION ALL " &
            "SELECT h.kodesh AS kodesh, h.kodeakun AS kodeakun, IFNULL(h.biaya,0) AS D, 0 AS k, '' AS divisi, " &
            "'BIAYA PEMBAYARAN PIUTANG' AS keterangan " &
            "FROM trshheader h WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(h.biaya,0) <> 0"
        Using cmd As New MySqlCommand(sqlCreate, sqlConnection)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Recreates the periodic cost-of-goods view, with one row per active closing period. Opening
    ''' stock is the vw_hitung_hpp value before the period start; closing stock is the value up to
    ''' the period end. Positive header biaya counts as freight and negative biaya as purchase
    ''' discount. pembelian_bersih = purchases + freight - returns - discount; hpp_periodik =
    ''' opening + pembelian_bersih - closing. Example: 10,000 + (50,000 + 1,000 - 2,000 - 500) -
    ''' 15,000 = 43,500.
    ''' </summary>
    Private Sub EnsureViewVwlabarugiHppPsak()
        Dim sqlCreate As String =
            "CREATE OR REPLACE VIEW vw_labarugi_hpp_psak AS " &
            "SELECT   " &
            "  tb.tahun,   " &
            "  tb.bulan,   " &
            "  tb.periode_mulai,   " &
            "  tb.periode_akhir,   " &
            "  IFNULL((SELECT SUM(IFNULL(h.qty,0) * IFNULL(h.hargasatuan,0)) " &
            "          FROM vw_hitung_hpp h " &
            "          WHERE DATE(h.tanggalfaktur) < tb.periode_mulai), 0) AS persediaan_awal, " &
            "  IFNULL((SELECT SUM(IFNULL(pi.subtotal,0)) " &
            "          FROM trpiheader pi " &
            "          WHERE IFNULL(pi.DLT,'0') = '0' " &
            "            AND DATE(pi.tanggalfaktur) BETWEEN tb.periode_mulai AND tb.periode_akhir), 0) AS pembelian_barang_dagang, " &
            "  IFNULL((SELECT SUM(CASE WHEN IFNULL(pi.biaya,0) > 0 THEN IFNULL(pi.biaya,0) ELSE 0 END) " &
            "          FROM trpiheader pi " &
            "          WHERE IFNULL(pi.DLT,'0') = '0' " &
            "            AND DATE(pi.tanggalfaktur) BETWEEN tb.periode_mulai AND tb.periode_akhir), 0) AS biaya_angkut_pembelian, " &
            "  IFNULL((SELECT SUM(CASE WHEN IFNULL(pi.biaya,0) < 0 THEN ABS(IFNULL(pi.biaya,0)) ELSE 0 END) " &
            "          FROM trpiheader pi " &
            "          WHERE IFNULL(pi.DLT,'0') = '0' " &
            "            AND DATE(pi.tanggalfaktur) BETWEEN tb.periode_mulai AND tb.periode_akhir), 0) AS potongan_pembelian, " &
            "  IFNULL((SELECT SUM(IFNULL(pr.subtotal,0)) " &
            "          FROM trprheader pr " &
            "          WHERE DATE(pr.tanggalfaktur) BETWEEN tb.periode_mulai AND tb.periode_akhir), 0) AS retur_pembelian, " &
            "  IFNULL((SELECT SUM(IFNULL(h.qty,0) * IFNULL(h.hargasatuan,0)) " &
            "          FROM vw_hitung_hpp h " &
            "          WHERE DATE(h.tanggalfaktur) <= tb.periode_akhir), 0) AS persediaan_akhir, " &
            "  ( " &
            "    IFNULL((SELECT SUM(IFNULL(pi.subtotal,0)) " &
            "            FROM trpiheader pi " &
            "            WHERE IFNULL(pi.DLT,'0') = '0' " &
            "              AND DATE(pi.tanggalfaktur) BETWEEN tb.periode_mulai AND tb.periode_akhir), 0) " &
            "    + IFNULL((SELECT SUM(CASE WHEN IFNULL(pi.biaya,0) > 0 THEN IFNULL(pi.biaya,0) ELSE 0 END) " &
            "              FROM trpiheader pi " &
            "              WHERE IFNULL(pi.DLT,'0') = '0' " &
            "                AND DATE(pi.tanggalfaktur) BETWEEN tb.periode_mulai AND tb.periode_akhir), 0) " &
            "    - IFNULL((SELECT SUM(IFNULL(pr.subtotal,0)) " &
            "              FROM trprheader pr " &
            "              WHERE DATE(pr.tanggalfaktur) BETWEEN tb.periode_mulai AND tb.periode_akhir), 0) " &
            "    - IFNULL((SELECT SUM(CASE WHEN IFNULL(pi.biaya,0) < 0 THEN ABS(IFNULL(pi.biaya,0)) ELSE 0 END) " &
            "              FROM trpiheader pi " &
            "              WHERE IFNULL(pi.DLT,'0') = '0' " &
            "                AND DATE(pi.tanggalfaktur) BETWEEN tb.periode_mulai AND tb.periode_akhir), 0) " &
            "  ) AS pembelian_bersih, " &
            "  ( " &
            "    IFNULL((SELECT SUM(IFNULL(h.qty,0) * IFNULL(h.hargasatuan,0)) " &
            "            FROM vw_hitung_hpp h " &
            "            WHERE DATE(h.tanggalfaktur) < tb.periode_mulai), 0) " &
            "    + ( " &
            "        IFNULL((SELECT SUM(IFNULL(pi.subtotal,0)) " &
            "                FROM trpiheader pi " &
            "                WHERE IFNULL(pi.DLT,'0') = '0' " &
            "                  AND DATE(pi.tanggalfaktur) BETWEEN tb.periode_mulai AND tb.periode_akhir), 0) " &
            "        + IFNULL((SELECT SUM(CASE WHEN IFNULL(pi.biaya,0) > 0 THEN IFNULL(pi.biaya,0) ELSE 0 END) " &
            "                  FROM trpiheader pi " &
            "                  WHERE IFNULL(pi.DLT,'0') = '0' " &
            "                    AND DATE(pi.tanggalfaktur) BETWEEN tb.periode_mulai AND tb.periode_akhir), 0) " &
            "        - IFNULL((SELECT SUM(IFNULL(pr.subtotal,0)) " &
            "                  FROM trprheader pr " &
            "                  WHERE DATE(pr.tanggalfaktur) BETWEEN tb.periode_mulai AND tb.periode_akhir), 0) " &
            "        - IFNULL((SELECT SUM(CASE WHEN IFNULL(pi.biaya,0) < 0 THEN ABS(IFNULL(pi.biaya,0)) ELSE 0 END) " &
            "                  FROM trpiheader pi " &
            "                  WHERE IFNULL(pi.DLT,'0') = '0' " &
            "                    AND DATE(pi.tanggalfaktur) BETWEEN tb.periode_mulai AND tb.periode_akhir), 0) " &
            "      ) " &
            "    - IFNULL((SELECT SUM(IFNULL(h.qty,0) * IFNULL(h.hargasatuan,0)) " &
            "              FROM vw_hitung_hpp h " &
            "              WHERE DATE(h.tanggalfaktur) <= tb.periode_akhir), 0) " &
            "  ) AS hpp_periodik " &
            "FROM ( " &
            "  SELECT " &
            "    t.tahun, " &
            "    t.bulan, " &
            "    COALESCE(t.tanggalmulai, DATE_ADD(MAKEDATE(t.tahun,1), INTERVAL (t.bulan - 1) MONTH)) AS periode_mulai, " &
            "    COALESCE(t.tanggalakhir, LAST_DAY(DATE_ADD(MAKEDATE(t.tahun,1), INTERVAL (t.bulan - 1) MONTH))) AS periode_akhir " &
            "  FROM mstutupbuku t " &
            "  WHERE IFNULL(t.DLT,'0') = '0' " &
            ") tb"
        Using cmd As New MySqlCommand(sqlCreate, sqlConnection)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Adds an urutan column after ID when missing, then fills rows whose urutan is NULL or not
    ''' positive. The value is the number after the last '-' in ID when positive, else ID read as a
    ''' number, else 1. Examples: "PI001-3" gives 3, 17 gives 17, and "ABC" gives 1. Tables without
    ''' an ID column are skipped. tableName goes straight into the SQL text; the callers pass fixed
    ''' names.
    ''' </summary>
    Private Sub EnsureDetailUrutan(tableName As String)
        If String.IsNullOrWhiteSpace(tableName) OrElse Not TableExists(tableName) OrElse Not ColumnExists(tableName, "ID") Then Exit Sub

        If Not ColumnExists(tableName, "urutan") Then
            Using cmd As New MySqlCommand("ALTER TABLE " & tableName & " ADD COLUMN urutan INT NULL AFTER ID", sqlConnection)
                cmd.ExecuteNonQuery()
            End Using
        End If

        Using cmd As New MySqlCommand(
            "UPDATE " & tableName & " SET urutan = COALESCE(NULLIF(CAST(SUBSTRING_INDEX(CAST(ID AS CHAR), '-', -1) AS UNSIGNED),0), NULLIF(CAST(ID AS UNSIGNED),0), 1) " &
            "WHERE urutan IS NULL OR urutan <= 0", sqlConnection)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Adds a 500-character keterangan column to a header table that lacks it. Blank names, missing
    ''' tables and tables that already have the column are skipped.
    ''' </summary>
    Private Sub EnsureHeaderKeterangan(tableName As String)
        If String.IsNullOrWhiteSpace(tableName) OrElse Not TableExists(tableName) OrElse ColumnExists(tableName, "keterangan") Then Exit Sub

        Using cmd As New MySqlCommand("ALTER TABLE " & tableName & " ADD COLUMN keterangan VARCHAR(500) NULL", sqlConnection)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Same column additions and backfill as EnsureOrderPenjualanPpnColumns, for sales-invoice
    ''' headers. Here metodeppn is always placed after kodeakunpajak. If that column is missing, the
    ''' ALTER throws and TryRunMigration drops the error, so persenppn and the backfill are not
    ''' reached.
    ''' </summary>
    Private Sub EnsurePenjualanPpnColumns()
        If Not TableExists("trsiheader") Then Exit Sub

        If Not ColumnExists("trsiheader", "metodeppn") Then
            Using cmd As New MySqlCommand("ALTER TABLE trsiheader ADD COLUMN metodeppn VARCHAR(20) NULL AFTER kodeakunpajak", sqlConnection)
                cmd.ExecuteNonQuery()
            End Using
        End If

        If Not ColumnExists("trsiheader", "persenppn") Then
            Using cmd As New MySqlCommand("ALTER TABLE trsiheader ADD COLUMN persenppn DECIMAL(18,2) NULL DEFAULT 0 AFTER metodeppn", sqlConnection)
                cmd.ExecuteNonQuery()
            End Using
        End If

        If TableExists("trsidetail") Then
            Using cmd As New MySqlCommand(
                "UPDATE trsiheader h " &
                "SET h.metodeppn = CASE " &
                "    WHEN EXISTS (SELECT 1 FROM trsidetail d WHERE d.kodesi=h.kodesi AND IFNULL(d.pajakdetail,0)<>0) THEN 'INCLUSIVE' " &
                "    ELSE 'TANPA PPN' END, " &
                "    h.persenppn = CASE " &
                "    WHEN EXISTS (SELECT 1 FROM trsidetail d WHERE d.kodesi=h.kodesi AND IFNULL(d.pajakdetail,0)<>0) THEN 11 ELSE 0 END " &
                "WHERE h.metodeppn IS NULL OR TRIM(h.metodeppn)=''", sqlConnection)
                cmd.ExecuteNonQuery()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Recreates the per-invoice totals view. On no-tax invoices, lines count fully toward subtotal
    ''' with pajak and dpp 0. On INCLUSIVE invoices, a taxable line adds hargatotal minus
    ''' pajakdetail to subtotal and dpp. On other methods, a taxable line adds hargatotal to
    ''' subtotal and dpp. Lines with PPN 'N' add to nondpp and never to pajak. Example: an inclusive
    ''' line of 111,000 with tax 11,000 gives subtotal 100,000, pajak 11,000, dpp 100,000.
    ''' </summary>
    Private Sub EnsureViewVwtotalsi()
        If Not TableExists("trsiheader") OrElse Not TableExists("trsidetail") Then Exit Sub

        Dim detailDltFilter As String = If(ColumnExists("trsidetail", "DLT"), " AND IFNULL(d.DLT,'0')='0'", "")
        Dim sqlCreate As String =
            "CREATE OR REPLACE VIEW vwtotalsi AS " &
            "SELECT d.kodesi AS kodesi, " &
            "SUM(CASE " &
            "    WHEN UPPER(IFNULL(h.metodeppn,'TANPA PPN')) IN ('TANPA PPN','TANPA_PPN','NON PPN','NON-PPN','NO PPN') THEN IFNULL(d.hargatotal,0) " &
            "    WHEN UPPER(IFNULL(h.metodeppn,'INCLUSIVE'))='INCLUSIVE' AND UPPER(IFNULL(d.PPN,'Y')) <> 'N' THEN IFNULL(d.hargatotal,0)-IFNULL(d.pajakdetail,0) " &
            "    ELSE IFNULL(d.hargatotal,0) END) AS subtotal, " &
            "SUM(CASE " &
            "    WHEN UPPER(IFNULL(h.metodeppn,'TANPA PPN')) IN ('TANPA PPN','TANPA_PPN','NON PPN','NON-PPN','NO PPN') THEN 0 " &
            "    WHEN UPPER(IFNULL(d.PPN,'Y')) = 'N' THEN 0 " &
            "    ELSE IFNULL(d.pajakdetail,0) END) AS pajak, " &
            "SUM(CASE WHEN UPPER(IFNULL(d.PPN,'Y'))='N' THEN IFNULL(d.hargatotal,0) ELSE 0 END) AS nondpp, " &
            "SUM(CASE " &
            "    WHEN UPPER(IFNULL(h.metodeppn,'TANPA PPN')) IN ('TANPA PPN','TANPA_PPN','NON PPN','NON-PPN','NO PPN') THEN 0 " &
            "    WHEN UPPER(IFNULL(d.PPN,'Y'))='Y' AND UPPER(IFNULL(h.metodeppn,'INCLUSIVE'))='INCLUSIVE' THEN IFNULL(d.hargatotal,0)-IFNULL(d.pajakdetail,0) " &
            "    WHEN UPPER(IFNULL(d.PPN,'Y'))='Y' THEN IFNULL(d.hargatotal,0) " &
            "    ELSE 0 END) AS dpp " &
            "FROM trsiheader h " &
            "JOIN trsidetail d ON h.kodesi=d.kodesi " &
            "WHERE IFNULL(h.DLT,'0')='0'" & detailDltFilter & " GROUP BY d.kodesi"
        Using cmd As New MySqlCommand(sqlCreate, sqlConnection)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Sets biaya to 0 on active opening-balance invoices, which are marked by keterangan PIUTANG
    ''' AWAL for sales and HUTANG AWAL for purchases. Each half runs only when its header table, its
    ''' header view and its keterangan column all exist.
    ''' </summary>
    Private Sub EnsureOpenBalanceHeaderBiayaZero()
        If TableExists("trsiheader") AndAlso TableExists("vwsiheader") AndAlso ColumnExists("trsiheader", "keterangan") Then
            Using cmd As New MySqlCommand(
                "UPDATE trsiheader h SET h.biaya = 0 " &
                "WHERE IFNULL(h.DLT,'0')='0' AND UPPER(TRIM(IFNULL(h.keterangan,'')))='PIUTANG AWAL' AND IFNULL(h.biaya,0)<>0", sqlConnection)
                cmd.ExecuteNonQuery()
            End Using
        End If

        If TableExists("trpiheader") AndAlso TableExists("vwpiheader") AndAlso ColumnExists("trpiheader", "keterangan") Then
            Using cmd As New MySqlCommand(
                "UPDATE trpiheader h SET h.biaya = 0 " &
                "WHERE IFNULL(h.DLT,'0')='0' AND UPPER(TRIM(IFNULL(h.keterangan,'')))='HUTANG AWAL' AND IFNULL(h.biaya,0)<>0", sqlConnection)
                cmd.ExecuteNonQuery()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Recreates the purchase-invoice journal view. An ordinary invoice credits biaya to
    ''' kodeakunbiaya; a HUTANG AWAL invoice instead debits its full total there. It also debits
    ''' tax, credits the total to kodeakuntotal, and debits each inventory account with line totals
    ''' net of inclusive tax; HUTANG AWAL invoices are left out of that inventory part. The account
    ''' column is named kodeakunbiaya in every part.
    ''' </summary>
    Private Sub EnsureViewVwdsrakuntansipihaeder()
        If Not TableExists("trpiheader") OrElse Not TableExists("trpidetail") OrElse Not TableExists("vwpiheader") Then Exit Sub

        Dim detailDltFilter As String = If(ColumnExists("trpidetail", "DLT"), " AND IFNULL(d.DLT,'0')='0'", "")
        Dim sqlCreate As String =
            "CREATE OR REPLACE VIEW vwdsrakuntansipihaeder AS " &
            "SELECT h.kodepi AS kodepi, h.kodeakunbiaya AS kodeakunbiaya, CASE WHEN UPPER(TRIM(IFNULL(h.keterangan,'')))='HUTANG AWAL' THEN IFNULL(v.total,0) ELSE 0 END AS D, CASE WHEN UPPER(TRIM(IFNULL(h.keterangan,'')))='HUTANG AWAL' THEN 0 ELSE IFNULL(h.biaya,0) END AS K, h.kodedivisi AS kodedivisi FROM trpiheader h LEFT JOIN vwpiheader v ON h.kodepi=v.kodepi WHERE IFNULL(h.DLT,'0')='0' AND (IFNULL(h.biaya,0)<>0 OR UPPER(TRIM(IFNULL(h.keterangan,'')))='HUTANG AWAL') " &
            "UNION ALL " &
            "SELECT h.kodepi AS kodepi, h.kodeakunpajak AS kodeakunbiaya, IFNULL(v.pajak,0) AS D, 0 AS K, h.kodedivisi AS kodedivisi " &
            "FROM trpiheader h JOIN vwpiheader v ON h.kodepi=v.kodepi WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(v.pajak,0)<>0 " &
            "UNION ALL " &
            "SELECT h.kodepi AS kodepi, h.kodeakuntotal AS kodeakunbiaya, 0 AS D, IFNULL(v.total,0) AS K, h.kodedivisi AS kodedivisi " &
            "FROM trpiheader h JOIN vwpiheader v ON h.kodepi=v.kodepi WHERE IFNULL(h.DLT,'0')='0' " &
            "UNION ALL " &
            "SELECT d.kodepi AS kodepi, d.kodeakunpersediaan AS kodeakunbiaya, SUM(CASE WHEN UPPER(IFNULL(h.metodeppn,'TANPA PPN'))='INCLUSIVE' AND UPPER(IFNULL(d.PPN,'Y'))<>'N' THEN IFNULL(d.hargatotal,0) - IFNULL(d.pajakdetail,0) ELSE IFNULL(d.hargatotal,0) END) AS D, 0 AS K, '' AS kodedivisi " &
            "FROM trpidetail d JOIN trpiheader h ON h.kodepi=d.kodepi WHERE IFNULL(h.DLT,'0')='0' AND UPPER(TRIM(IFNULL(h.keterangan,'')))<>'HUTANG AWAL'" & detailDltFilter & " GROUP BY d.kodepi,d.kodeakunpersediaan " &
            "UNION ALL " &
            "SELECT d.kodepi AS kodepi, d.kodeakunpotongan AS kodeakunbiaya, 0 AS D, SUM(IFNULL(d.hargatotal,0) - IFNULL(d.hargatotal,0)) AS K, '' AS kodedivisi " &
            "FROM trpidetail d JOIN trpiheader h ON h.kodepi=d.kodepi WHERE IFNULL(h.DLT,'0')='0'" & detailDltFilter & " GROUP BY d.kodepi,d.kodeakunpotongan"
        Using cmd As New MySqlCommand(sqlCreate, sqlConnection)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Recreates the sales-invoice journal view. The first part credits biaya, or the full total
    ''' for PIUTANG AWAL invoices. The view also credits tax for taxed methods only, debits the
    ''' total, credits inventory and debits HPP at hbkonversi times qty, and credits sales at qty
    ''' times price net of inclusive tax. Line discount is debited as qty times price minus
    ''' hargatotal; header potongan goes to the highest line discount account. Example: qty 10 at
    ''' 1,000 with hargatotal 9,500 debits 500 discount.
    ''' </summary>
    Private Sub EnsureViewVwdsrakuntansisihaeder()
        If Not TableExists("trsiheader") OrElse Not TableExists("trsidetail") OrElse Not TableExists("vwsiheader") Then Exit Sub

        Dim detailDltFilter As String = If(ColumnExists("trsidetail", "DLT"), " AND IFNULL(d.DLT,'0')='0'", "")
        Dim sqlCreate As String =
            "CREATE OR REPLACE VIEW vwdsrakuntansisihaeder AS " &
            "SELECT h.kodesi AS kodesi, h.kodeakunbiaya AS kodeakunbiaya, 0 AS D, CASE WHEN UPPER(TRIM(IFNULL(h.keterangan,'')))='PIUTANG AWAL' THEN IFNULL(v.total,0) ELSE IFNULL(h.biaya,0) END AS K, h.kodedivisi AS kodedivisi " &
            "FROM trsiheader h LEFT JOIN vwsiheader v ON h.kodesi=v.kodesi " &
            "WHERE IFNULL(h.DLT,'0')='0' AND (IFNULL(h.biaya,0)<>0 OR UPPER(TRIM(IFNULL(h.keterangan,'')))='PIUTANG AWAL') " &
            "UNION ALL " &
            "SELECT h.kodesi AS kodesi, h.kodeakunpajak AS kodeakunbiaya, 0 AS D, v.pajak AS K, h.kodedivisi AS kodedivisi " &
            "FROM trsiheader h JOIN vwsiheader v ON h.kodesi=v.kodesi WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(v.pajak,0)<>0 AND UPPER(IFNULL(h.metodeppn,'TANPA PPN')) NOT IN ('TANPA PPN','TANPA_PPN','NON PPN','NON-PPN','NO PPN') " &
            "UNION ALL " &
            "SELECT h.kodesi AS kodesi, h.kodeakuntotal AS kodeakunbiaya, IFNULL(v.total,0) AS D, 0 AS K, h.kodedivisi AS kodedivisi " &
            "FROM trsiheader h JOIN vwsiheader v ON h.kodesi=v.kodesi WHERE IFNULL(h.DLT,'0')='0' " &
            "UNION ALL " &
            "SELECT d.kodesi AS kodesi, d.kodeakunpersediaan AS kodeakunbiaya, 0 AS D, SUM(IFNULL(d.hbkonversi,0)*IFNULL(d.qty,0)) AS K, '' AS kodedivisi " &
            "FROM trsidetail d JOIN trsiheader h ON h.kodesi=d.kodesi WHERE IFNULL(h.DLT,'0')='0'" & detailDltFilter & " GROUP BY d.kodesi,d.kodeakunpersediaan " &
            "UNION ALL " &
            "SELECT d.kodesi AS kodesi, d.kodeakunpenjualan AS kodeakunbiaya, 0 AS D, SUM(CASE WHEN UPPER(IFNULL(h.metodeppn,'TANPA PPN'))='INCLUSIVE' AND UPPER(IFNULL(d.PPN,'Y'))<>'N' THEN IFNULL(d.qty,0)*IFNULL(d.hargasatuan,0)-IFNULL(d.pajakdetail,0) ELSE IFNULL(d.qty,0)*IFNULL(d.hargasatuan,0) END) AS K, '' AS kodedivisi " &
            "FROM trsidetail d JOIN trsiheader h ON h.kodesi=d.kodesi WHERE IFNULL(h.DLT,'0')='0' AND UPPER(TRIM(IFNULL(h.keterangan,'')))<>'PIUTANG AWAL'" & detailDltFilter & " GROUP BY d.kodesi,d.kodeakunpenjualan " &
            "UNION ALL " &
            "SELECT d.kodesi AS kodesi, d.kodeakunpotongan AS kodeakunbiaya, SUM(IFNULL(d.qty,0)*IFNULL(d.hargasatuan,0)-IFNULL(d.hargatotal,0)) AS D, 0 AS K, '' AS kodedivisi " &
            "FROM trsidetail d JOIN trsiheader h ON h.kodesi=d.kodesi WHERE IFNULL(h.DLT,'0')='0'" & detailDltFilter & " GROUP BY d.kodesi,d.kodeakunpotongan " &
            "UNION ALL " &
            "SELECT h.kodesi AS kodesi, (SELECT MAX(d.kodeakunpotongan) FROM trsidetail d WHERE d.kodesi=h.kodesi) AS kodeakunbiaya, IFNULL(h.potongan,0) AS D, 0 AS K, h.kodedivisi AS kodedivisi " &
            "FROM trsiheader h WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(h.potongan,0)<>0 " &
            "UNION ALL " &
            "SELECT d.kodesi AS kodesi, d.kodeakunhpp AS kodeakunbiaya, SUM(IFNULL(d.hbkonversi,0)*IFNULL(d.qty,0)) AS D, 0 AS K, '' AS kodedivisi " &
            "FROM trsidetail d JOIN trsiheader h ON h.kodesi=d.kodesi WHERE IFNULL(h.DLT,'0')='0'" & detailDltFilter & " GROUP BY d.kodesi,d.kodeakunhpp"
        Using cmd As New MySqlCommand(sqlCreate, sqlConnection)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Same column additions and backfill as EnsurePenjualanPpnColumns, applied to sales-return
    ''' headers.
    ''' </summary>
    Private Sub EnsureReturPenjualanPpnColumns()
        If Not TableExists("trsrheader") Then Exit Sub

        If Not ColumnExists("trsrheader", "metodeppn") Then
            Using cmd As New MySqlCommand("ALTER TABLE trsrheader ADD COLUMN metodeppn VARCHAR(20) NULL AFTER kodeakunpajak", sqlConnection)
                cmd.ExecuteNonQuery()
            End Using
        End If

        If Not ColumnExists("trsrheader", "persenppn") Then
            Using cmd As New MySqlCommand("ALTER TABLE trsrheader ADD COLUMN persenppn DECIMAL(18,2) NULL DEFAULT 0 AFTER metodeppn", sqlConnection)
                cmd.ExecuteNonQuery()
            End Using
        End If

        If TableExists("trsrdetail") Then
            Using cmd As New MySqlCommand(
                "UPDATE trsrheader h " &
                "SET h.metodeppn = CASE " &
                "    WHEN EXISTS (SELECT 1 FROM trsrdetail d WHERE d.kodesr=h.kodesr AND IFNULL(d.pajakdetail,0)<>0) THEN 'INCLUSIVE' " &
                "    ELSE 'TANPA PPN' END, " &
                "    h.persenppn = CASE " &
                "    WHEN EXISTS (SELECT 1 FROM trsrdetail d WHERE d.kodesr=h.kodesr AND IFNULL(d.pajakdetail,0)<>0) THEN 11 ELSE 0 END " &
                "WHERE h.metodeppn IS NULL OR TRIM(h.metodeppn)=''", sqlConnection)
                cmd.ExecuteNonQuery()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Recreates the sales-return journal view. It debits the return account with line totals net
    ''' of inclusive tax, debits tax on taxable lines of taxed methods, and debits header biaya. It
    ''' credits the return total, debits inventory and credits HPP at hbkonversi times qty.
    ''' </summary>
    Private Sub EnsureViewVwdsrakuntansisrheader()
        If Not TableExists("trsrheader") OrElse Not TableExists("trsrdetail") OrElse Not TableExists("vwsrheader") Then Exit Sub

        ' WHERE 1=1 in the parts below lets these optional filters be appended as AND clauses
        ' whether or not either one is present.
        Dim headerDltFilter As String = If(ColumnExists("trsrheader", "DLT"), " AND IFNULL(a.DLT,'0')='0'", "")
        Dim detailDltFilter As String = If(ColumnExists("trsrdetail", "DLT"), " AND IFNULL(b.DLT,'0')='0'", "")
        Dim sqlCreate As String =
            "CREATE OR REPLACE VIEW vwdsrakuntansisrheader AS " &
            "SELECT a.kodesr AS kodesr, a.kodeakunretur AS kodeakunbiaya, " &
            "SUM(CASE WHEN UPPER(IFNULL(a.metodeppn,'TANPA PPN'))='INCLUSIVE' AND UPPER(IFNULL(b.PPN,'Y'))<>'N' THEN IFNULL(b.hargatotal,0)-IFNULL(b.pajakdetail,0) ELSE IFNULL(b.hargatotal,0) END) AS D, 0 AS K, a.kodedivisi AS kodedivisi " &
            "FROM trsrheader a JOIN trsrdetail b ON a.kodesr=b.kodesr WHERE 1=1" & headerDltFilter & detailDltFilter & " GROUP BY a.kodesr, a.kodeakunretur, a.kodedivisi " &
            "UNION ALL " &
            "SELECT a.kodesr AS kodesr, a.kodeakunpajak AS kodeakun, " &
            "SUM(CASE WHEN UPPER(IFNULL(a.metodeppn,'TANPA PPN')) IN ('TANPA PPN','TANPA_PPN','NON PPN','NON-PPN','NO PPN') OR UPPER(IFNULL(b.PPN,'Y'))='N' THEN 0 ELSE IFNULL(b.pajakdetail,0) END) AS D, 0 AS K, a.kodedivisi AS kodedivisi " &
            "FROM trsrheader a JOIN trsrdetail b ON a.kodesr=b.kodesr WHERE 1=1" & headerDltFilter & detailDltFilter & " GROUP BY a.kodesr, a.kodeakunpajak, a.kodedivisi " &
            "UNION ALL " &
            "SELECT a.kodesr AS kodesr, a.kodeakunbiaya AS kodeakun, IFNULL(a.biaya,0) AS D, 0 AS K, a.kodedivisi AS kodedivisi " &
            "FROM trsrheader a WHERE IFNULL(a.biaya,0)<>0" & headerDltFilter & " " &
            "UNION ALL " &
            "SELECT a.kodesr AS kodesr, a.kodeakuntotal AS kodeakun, 0 AS D, IFNULL(b.total,0) AS K, a.kodedivisi AS kodedivisi " &
            "FROM trsrheader a JOIN vwsrheader b ON a.kodesr=b.kodesr WHERE 1=1" & headerDltFilter & " " &
            "UNION ALL " &
            "SELECT b.kodesr AS kodesr, b.kodeakunpersediaan AS kodeakunpersediaan, SUM(IFNULL(b.hbkonversi,0)*IFNULL(b.qty,0)) AS D, 0 AS K, a.kodedivisi AS kodedivisi " &
            "FROM trsrdetail b JOIN trsrheader a ON a.kodesr=b.kodesr WHERE 1=1" & headerDltFilter & detailDltFilter & " GROUP BY b.kodesr, b.kodeakunpersediaan, a.kodedivisi " &
            "UNION ALL " &
            "SELECT b.kodesr AS kodesr, b.kodeakunhpp AS kodeakunhpp, 0 AS D, SUM(IFNULL(b.hbkonversi,0)*IFNULL(b.qty,0)) AS K, a.kodedivisi AS kodedivisi " &
            "FROM trsrdetail b JOIN trsrheader a ON a.kodesr=b.kodesr WHERE 1=1" & headerDltFilter & detailDltFilter & " GROUP BY b.kodesr, b.kodeakunhpp, a.kodedivisi"
        Using cmd As New MySqlCommand(sqlCreate, sqlConnection)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Recreates the purchase detail view, joining header, lines, item view, supplier and header
    ''' totals. urutan falls back to the line id when NULL, and the header code is converted to
    ''' utf8mb3 before it is compared with the line code.
    ''' </summary>
    Private Sub EnsureViewVwpembeliandetail()
        If Not TableExists("trpiheader") OrElse Not TableExists("trpidetail") OrElse Not TableExists("mssupplier") Then Exit Sub

        Dim sqlCreate As String =
            "CREATE OR REPLACE VIEW vwpembeliandetail AS " &
            "SELECT " &
            "h.kodepi AS kodepi, " &
            "h.kodesupplier AS kodesupplier, " &
            "h.status AS status, " &
            "h.biaya AS biaya, " &
            "vph.subtotal AS subtotal, " &
            "vph.pajak AS pajak, " &
            "vph.total AS total, " &
            "h.tanggalfaktur AS tanggalfaktur, " &
            "h.tanggaljatuhtempo AS tanggaljatuhtempo, " &
            "h.kodedivisi AS kodedivisi, " &
            "d.id AS id, " &
            "COALESCE(d.urutan, d.id) AS urutan, " &
            "d.kodebarang AS kodebarang, " &
            "d.qty AS qty, " &
            "d.satuan AS satuan, " &
            "d.hargasatuan AS hargasatuan, " &
            "d.konversi AS konversi, " &
            "d.diskon1 AS diskon1, " &
            "d.diskon2 AS diskon2, " &
            "d.diskon3 AS diskon3, " &
            "d.potongan AS potongan, " &
            "d.hargatotal AS hargatotal, " &
            "d.PPN AS PPN, " &
            "d.pajakdetail AS pajakdetail, " &
            "vb.barcode AS barcode, " &
            "vb.namabarang AS namabarang, " &
            "vb.kategori AS kategori, " &
            "vb.merk AS merk, " &
            "s.namasupplier AS namasupplier " &
            "FROM trpiheader h " &
            "JOIN trpidetail d ON CONVERT(h.kodepi USING utf8mb3) = d.kodepi " &
            "JOIN vwbarang vb ON d.kodebarang = vb.kodebarang " &
            "JOIN mssupplier s ON h.kodesupplier = s.kodesupplier " &
            "JOIN vwpiheader vph ON h.kodepi = vph.kodepi"
        Using cmd As New MySqlCommand(sqlCreate, sqlConnection)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Recreates the view listing transaction codes with their date and counterpart across the
    ''' header tables and views below. Every part takes the first part's column names, so the code
    ''' column is called kodepi for every source. The view reads vwprheader, so EnsureViewVwprheader
    ''' runs before it in the startup order.
    ''' </summary>
    Private Sub EnsureViewVwtglexportjurnal()
        Dim sqlCreate As String =
            "CREATE OR REPLACE VIEW vwtglexportjurnal AS " &
            "SELECT kodepi AS kodepi, tanggalfaktur AS tanggalfaktur, namasupplier AS objek FROM vwpiheader " &
            "UNION ALL SELECT kodesi AS kodepi, tanggalfaktur AS tanggalfaktur, namapelanggan AS objek FROM vwsiheader " &
            "UNION ALL SELECT kodepr AS kodepi, tanggalfaktur AS tanggalfaktur, namasupplier AS objek FROM vwprheader " &
            "UNION ALL SELECT kodesr AS kodepi, tanggalfaktur AS tanggalfaktur, namapelanggan AS objek FROM vwsrheader " &
            "UNION ALL SELECT kodeopname AS kodepi, tanggal AS tanggalfaktur, '' AS objek FROM tropnameheader WHERE DLT = '0' " &
            "UNION ALL SELECT koderakitan AS kodepi, tanggal AS tanggalfaktur, subjek AS objek FROM trrakitanheader WHERE DLT = '0' " &
            "UNION ALL SELECT kodekonsinyasi AS kodepi, tanggalcreated AS tanggalfaktur, namapenitip AS objek FROM vwkonsinyasiheader " &
            "UNION ALL SELECT kodeph AS kodepi, tanggal AS tanggalfaktur, '' AS objek FROM trphheader WHERE DLT = '0' " &
            "UNION ALL SELECT kodesh AS kodepi, tanggal AS tanggalfaktur, '' AS objek FROM trshheader WHERE DLT = '0' " &
            "UNION ALL SELECT a.kodehf AS kodepi, a.tanggal AS tanggalfaktur, '' AS objek FROM trhitungfisikheader a WHERE a.DLT = '0' " &
            "UNION ALL SELECT a.kode AS kodepi, a.tanggalbayar AS tanggalfaktur, a.dari AS objek FROM trpelunasanbgmasuk a"
        Using cmd As New MySqlCommand(sqlCreate, sqlConnection)
            cmd.ExecuteNonQuery()
        End Using
    End Sub
    ''' <summary>
    ''' Runs one migration step and swallows its error, so a failed step does not stop the steps
    ''' after it. A failure leaves no trace.
    ''' </summary>
    Private Sub TryRunMigration(action As Action)
        Try
            action()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Brings the schema up to date at startup on one connection. Order matters: columns come
    ''' before the views that read them. That means trphdetail columns before vwdsrakuntansiph,
    ''' trshheader biaya before vwdsrakuntansishn, keterangan before the opening-balance update and
    ''' journal views, and sales PPN columns before vwtotalsi and the sales journal view. vwprheader
    ''' also comes before vwtglexportjurnal. If opening fails, nothing runs and nothing is reported.
    ''' </summary>
    Public Sub RunStartupSchemaMigrations()
        Try
            bukaDB()
            TryRunMigration(Sub()
                                ' Adds the payment-account column. vwdsrakuntansiph reads it and
                                ' falls back to kodeakun when it is NULL.
                                If Not ColumnExists("trphdetail", "kodeakunbayar") Then
                                    Using cmd As New MySqlCommand("ALTER TABLE trphdetail ADD COLUMN kodeakunbayar VARCHAR(50) NULL AFTER kodeakun", sqlConnection)
                                        cmd.ExecuteNonQuery()
                                    End Using
                                End If
                            End Sub)
            TryRunMigration(Sub()
                                ' Adds the line discount that vwdsrakuntansiph sums into the
                                ' discount and payment-account rows.
                                If Not ColumnExists("trphdetail", "potongan") Then
                                    Using cmd As New MySqlCommand("ALTER TABLE trphdetail ADD COLUMN potongan DECIMAL(18,2) NULL DEFAULT 0 AFTER totalbayar", sqlConnection)
                                        cmd.ExecuteNonQuery()
                                    End Using
                                End If
                            End Sub)
            TryRunMigration(Sub() EnsureDetailUrutan("trpidetail"))
            TryRunMigration(Sub() EnsureDetailUrutan("trpodetail"))
            TryRunMigration(Sub() EnsureDetailUrutan("trprdetail"))
            TryRunMigration(Sub() EnsureDetailUrutan("trsodetail"))
            TryRunMigration(Sub() EnsureDetailUrutan("trsidetail"))
            TryRunMigration(Sub() EnsureDetailUrutan("trsrdetail"))
            TryRunMigration(Sub() EnsurePembayaranPiutangBiayaColumn())
            TryRunMigration(Sub() EnsureHeaderKeterangan("trpoheader"))
            TryRunMigration(Sub() EnsureHeaderKeterangan("trpiheader"))
            TryRunMigration(Sub() EnsureHeaderKeterangan("trprheader"))
            TryRunMigration(Sub() EnsureHeaderKeterangan("trsoheader"))
            TryRunMigration(Sub() EnsureHeaderKeterangan("trsiheader"))
            TryRunMigration(Sub() EnsureHeaderKeterangan("trsrheader"))
            TryRunMigration(Sub() NormalizeReturStatusPotongFakturToLunas())
            TryRunMigration(Sub() EnsureHakAksesPengaturanOpeningBalanceItems())
            TryRunMigration(Sub() EnsureOpenBalanceHeaderBiayaZero())
            TryRunMigration(Sub() EnsureMsPerusahaanSchema())
            ' Loads the saved decimal places on this connection (adding the column if needed) and
            ' resizes the qty columns to match, so the schema follows the stored setting on every
            ' start.
            TryRunMigration(Sub() ApplyQtyDecimalSchemaOnCurrentConnection(LoadQtyDecimalPlacesFromCurrentConnection()))
            TryRunMigration(Sub() EnsureViewVwprheader())
            TryRunMigration(Sub() EnsurePenjualanPpnColumns())
            TryRunMigration(Sub() EnsureViewVwtotalsi())
            TryRunMigration(Sub() EnsureViewVwdsrakuntansipihaeder())
            TryRunMigration(Sub() EnsureViewVwdsrakuntansisihaeder())
            TryRunMigration(Sub() EnsureViewVwpembeliandetail())
            TryRunMigration(Sub() EnsureViewVwtglexportjurnal())
            TryRunMigration(Sub() EnsureViewVwdsrakuntansishn())
            TryRunMigration(Sub() EnsureViewVwdsrakuntansiph())
            TryRunMigration(Sub() EnsureViewVwlabarugiHppPsak())
        Catch
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Reads only the in-memory cache filled by LoadSetupAkunGlobal. Before any load, or for a
    ''' missing form/description pair, defaultValue is returned. Because the key is normalised,
    ''' callers may pass either part in any case or with surrounding spaces.
    ''' </summary>
    Public Function GetSetupAkun(formName As String, deskripsi As String, Optional defaultValue As String = "") As String
        Dim key As String = SetupAkunKey(formName, deskripsi)
        If setupAkunCache IsNot Nothing AndAlso setupAkunCache.ContainsKey(key) Then
            Return setupAkunCache(key)
        End If
        Return defaultValue
    End Function

    ''' <summary>
    ''' Prepares an XtraReport for display. It applies qty formatting, hides every parameter and
    ''' turns off the parameter prompt, so the report shows with the values already set in code.
    ''' Non-report objects are ignored and errors are swallowed.
    ''' </summary>
    Public Sub HideReportParameters(report As Object)
        If report Is Nothing Then Exit Sub

        Try
            Dim xtraReport As XtraReport = TryCast(report, XtraReport)
            If xtraReport Is Nothing Then Exit Sub

            ApplyQtyFormattingToReport(xtraReport)

            For Each p As Parameter In xtraReport.Parameters
                p.Visible = False
            Next

            xtraReport.RequestParameters = False
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Reloads all setup-account mappings from mssetupakun into setupAkunCache and copies five of
    ''' them into the g* globals. The cache and globals are emptied first, so after a failed load
    ''' they are empty rather than stale. When two rows normalise to the same key, the later row
    ''' read wins. Errors are swallowed.
    ''' </summary>
    Public Sub LoadSetupAkunGlobal()
        Try
            If setupAkunCache Is Nothing Then
                setupAkunCache = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Else
                setupAkunCache.Clear()
            End If

            gKodeAkunPembelianBiaya = ""
            gKodeAkunPembelianPpn = ""
            gKodeAkunPembelianTotal = ""
            gKodeAkunPembelianPotongan = ""
            gKodeAkunDebitNotePenyesuaianPersediaan = ""

            bukaDB()
            Using cmd As New MySqlCommand("SELECT IFNULL(form,'') AS formname, IFNULL(deskripsi,'') AS deskripsi, IFNULL(kodeakun,'') AS kodeakun FROM mssetupakun", sqlConnection)
                Using rdr As MySqlDataReader = cmd.ExecuteReader()
                    While rdr.Read()
                        Dim f As String = Convert.ToString(rdr("formname"))
                        Dim d As String = Convert.ToString(rdr("deskripsi"))
                        Dim k As String = Convert.ToString(rdr("kodeakun"))
                        Dim key As String = SetupAkunKey(f, d)
                        setupAkunCache(key) = k
                    End While
                End Using
            End Using
            ' Note the pairing: "KODE AKUN BAYAR" fills gKodeAkunPembelianTotal.
            gKodeAkunPembelianBiaya = GetSetupAkun("PEMBELIAN", "KODE AKUN BIAYA", "")
            gKodeAkunPembelianPpn = GetSetupAkun("PEMBELIAN", "KODE AKUN PPN", "")
            gKodeAkunPembelianTotal = GetSetupAkun("PEMBELIAN", "KODE AKUN BAYAR", "")
            gKodeAkunPembelianPotongan = GetSetupAkun("PEMBELIAN", "KODE AKUN POTONGAN", "")
            gKodeAkunDebitNotePenyesuaianPersediaan = GetSetupAkun("DEBIT NOTE PEMBELIAN", "KODE AKUN PENYESUAIAN PERSEDIAAN", "")
        Catch
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Replaces a settings file beside the executable with the given lines, writing Nothing as an
    ''' empty line. A failed delete is ignored. A failed write throws to the caller, and the save*
    ''' functions turn that into False.
    ''' </summary>
    Private Sub WriteAllLinesSafe(fileName As String, ParamArray lines() As String)
        Dim target As String = FullPath(fileName)

        Try
            If File.Exists(target) Then File.Delete(target)
        Catch
        End Try

        Using sw As New StreamWriter(target, False)
            For Each line In lines
                sw.WriteLine(If(line, String.Empty))
            Next
        End Using
    End Sub

    ''' <summary>
    ''' A missing file gives an empty array, which bacanote handles through its
    ''' fewer-than-four-lines branch.
    ''' </summary>
    Private Function ReadAllLinesSafe(fileName As String) As String()
        Dim target As String = FullPath(fileName)
        If Not File.Exists(target) Then Return Array.Empty(Of String)()
        Return File.ReadAllLines(target)
    End Function

    ''' <summary>
    ''' Once per process, copies the driver's utf8 character-set entries to the name utf8mb3 in
    ''' three private static dictionaries, reached by reflection, so the driver resolves utf8mb3 the
    ''' same way as utf8. Entries that already exist are left alone. A missing type, method or field
    ''' skips that step silently.
    ''' </summary>
    Private Sub EnsureMariaDbUtf8mb3Compatibility()
        If utf8mb3CompatInitialized Then Exit Sub

        Try
            Dim charSetType As Type = GetType(MySqlConnection).Assembly.GetType("MySql.Data.MySqlClient.CharSetMap")
            If charSetType Is Nothing Then
                utf8mb3CompatInitialized = True
                Exit Sub
            End If

            Dim bindingFlags As System.Reflection.BindingFlags =
                System.Reflection.BindingFlags.Static Or System.Reflection.BindingFlags.NonPublic

            Dim initMethod = charSetType.GetMethod("InitializeMapping", bindingFlags)
            If initMethod IsNot Nothing Then
                ' Called first so the dictionaries are populated before entries are copied out of
                ' them.
                initMethod.Invoke(Nothing, Nothing)
            End If

            Dim mappingField = charSetType.GetField("_mapping", bindingFlags)
            Dim maxLengthsField = charSetType.GetField("_maxLengths", bindingFlags)
            Dim defaultCollationsField = charSetType.GetField("_defaultCollations", bindingFlags)

            Dim mapping As System.Collections.IDictionary = TryCast(mappingField?.GetValue(Nothing), System.Collections.IDictionary)
            Dim maxLengths As System.Collections.IDictionary = TryCast(maxLengthsField?.GetValue(Nothing), System.Collections.IDictionary)
            Dim defaultCollations As System.Collections.IDictionary = TryCast(defaultCollationsField?.GetValue(Nothing), System.Collections.IDictionary)

            ' Copies only when utf8 exists and utf8mb3 does not, so repeated calls or newer
            ' drivers change nothing.
            If mapping IsNot Nothing AndAlso mapping.Contains("utf8") AndAlso Not mapping.Contains("utf8mb3") Then
                mapping("utf8mb3") = mapping("utf8")
            End If
            If maxLengths IsNot Nothing AndAlso maxLengths.Contains("utf8") AndAlso Not maxLengths.Contains("utf8mb3") Then
                maxLengths("utf8mb3") = maxLengths("utf8")
            End If
            If defaultCollations IsNot Nothing AndAlso defaultCollations.Contains("utf8") AndAlso Not defaultCollations.Contains("utf8mb3") Then
                defaultCollations("utf8mb3") = defaultCollations("utf8")
            End If
        Catch
        Finally
            utf8mb3CompatInitialized = True
        End Try
    End Sub

    ''' <summary>
    ''' Stores the dashboard auto-refresh setting as one line; returns True when the file was
    ''' written.
    ''' </summary>
    Public Function savedashboard(autorefresh As String) As Boolean
        Try
            WriteAllLinesSafe(INI_DASHBOARD, autorefresh)
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Saves the global PPN rate and method to msppn, and on success also to dasarppn and
    ''' metodeppn. A negative rate becomes 0, the method is normalised together with the rate, and
    ''' TANPA PPN forces the rate to 0. Examples: (11, "exclusive") saves 11, EKSCLUSIVE; (0,
    ''' "INCLUSIVE") saves 0, TANPA PPN; (11, "tanpa") saves 0, TANPA PPN. The table is created if
    ''' it is missing.
    ''' </summary>
    Public Function saveMsppn(nilaiPpn As Decimal, metode As String) As Boolean
        Try
            If nilaiPpn < 0 Then nilaiPpn = 0D

            Dim ppnMetode As String = NormalizeMetodePpn(metode, nilaiPpn)
            If ppnMetode = "TANPA PPN" Then nilaiPpn = 0D

            Try
                bukaDB()

                If Not TableExists("msppn") Then
                    Using cmd As New MySqlCommand(
                        "CREATE TABLE IF NOT EXISTS msppn (" &
                        "id int(11) NOT NULL, " &
                        "ppn decimal(18,2) NULL DEFAULT 0, " &
                        "metodeppn varchar(20) NULL DEFAULT 'INCLUSIVE', " &
                        "PRIMARY KEY (id)" &
                        ") ENGINE=InnoDB", sqlConnection)
                        cmd.ExecuteNonQuery()
                    End Using
                End If

                ' Older msppn tables may lack id or tanggalcreated, so the statements below are
                ' assembled from whichever columns exist.
                Dim adaId As Boolean = ColumnExists("msppn", "id")
                Dim adaTanggal As Boolean = ColumnExists("msppn", "tanggalcreated")

                ' With an id column, the single settings row id 1 is inserted or updated in one
                ' statement.
                If adaId Then
                    Dim sqlUp As String = "INSERT INTO msppn (id, ppn, metodeppn"
                    If adaTanggal Then sqlUp &= ", tanggalcreated"
                    sqlUp &= ") VALUES (1, @ppn, @metode"
                    If adaTanggal Then sqlUp &= ", @tanggalcreated"
                    sqlUp &= ") ON DUPLICATE KEY UPDATE ppn=@ppn, metodeppn=@metode"
                    If adaTanggal Then sqlUp &= ", tanggalcreated=@tanggalcreated"

                    Using cmd As New MySqlCommand(sqlUp, sqlConnection)
                        cmd.Parameters.AddWithValue("@ppn", nilaiPpn)
                        cmd.Parameters.AddWithValue("@metode", ppnMetode)
                        If adaTanggal Then
                            cmd.Parameters.AddWithValue("@tanggalcreated", DateTime.Now)
                        End If
                        cmd.ExecuteNonQuery()
                    End Using
                Else
                    ' Without an id column, every existing row is updated. When the update reports
                    ' no rows, the insert below adds the first row.
                    Dim sqlUpd As String = "UPDATE msppn SET ppn=@ppn, metodeppn=@metode"
                    If adaTanggal Then sqlUpd &= ", tanggalcreated=@tanggalcreated"

                    Dim affected As Integer = 0
                    Using cmdUpd As New MySqlCommand(sqlUpd, sqlConnection)
                        cmdUpd.Parameters.AddWithValue("@ppn", nilaiPpn)
                        cmdUpd.Parameters.AddWithValue("@metode", ppnMetode)
                        If adaTanggal Then
                            cmdUpd.Parameters.AddWithValue("@tanggalcreated", DateTime.Now)
                        End If
                        affected = cmdUpd.ExecuteNonQuery()
                    End Using

                    If affected = 0 Then
                        Dim sqlIns As String = "INSERT INTO msppn (ppn, metodeppn"
                        If adaTanggal Then sqlIns &= ", tanggalcreated"
                        sqlIns &= ") VALUES (@ppn, @metode"
                        If adaTanggal Then sqlIns &= ", @tanggalcreated"
                        sqlIns &= ")"
                        Using cmdIns As New MySqlCommand(sqlIns, sqlConnection)
                            cmdIns.Parameters.AddWithValue("@ppn", nilaiPpn)
                            cmdIns.Parameters.AddWithValue("@metode", ppnMetode)
                            If adaTanggal Then
                                cmdIns.Parameters.AddWithValue("@tanggalcreated", DateTime.Now)
                            End If
                            cmdIns.ExecuteNonQuery()
                        End Using
                    End If
                End If

                ' The globals change only after the database write succeeds, so a failure leaves
                ' the old settings in effect.
                dasarppn = nilaiPpn
                metodeppn = ppnMetode
            Catch
                Return False
            Finally
                Try
                    TutupDB()
                Catch
                End Try
            End Try

            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes footnote.ini first, then upserts the footnote into msperusahaan row 1. A database
    ''' failure returns False even though the file was already written. The CREATE here lacks
    ''' qtydecimalplaces; EnsureMsPerusahaanSchema adds that column separately.
    ''' </summary>
    Public Function savefootnote(footnote As String) As Boolean
        Try
            WriteAllLinesSafe(INI_FOOTNOTE, footnote)

            Try

                bukaDB()

                Using cmdCreatePerusahaan As New MySqlCommand(
                    "CREATE TABLE IF NOT EXISTS msperusahaan (" &
                    "namaperusahaan varchar(100) NULL, " &
                    "alamatperusahaan varchar(500) NULL, " &
                    "telpperusahaan varchar(30) NULL, " &
                    "emailperusahaan varchar(50) NULL, " &
                    "footnote varchar(500) NULL, " &
                    "logo longblob NULL, " &
                    "id int(11) NOT NULL, " &
                    "PRIMARY KEY (id)" &
                    ") ENGINE=InnoDB", sqlConnection)
                    cmdCreatePerusahaan.ExecuteNonQuery()
                End Using

                Using cmdSave As New MySqlCommand(
                    "INSERT INTO msperusahaan (id, footnote) VALUES (1, @footnote) " &
                    "ON DUPLICATE KEY UPDATE footnote=@footnote", sqlConnection)
                    cmdSave.Parameters.AddWithValue("@footnote", footnote)
                    cmdSave.ExecuteNonQuery()
                End Using
            Catch
                Return False
            Finally
                Try : TutupDB() : Catch : End Try
            End Try

            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as savefootnote for company name, address, phone and email: four lines to
    ''' Perusahaan.ini, then an upsert of row 1.
    ''' </summary>
    Public Function savePerusahaan(namaperusahaan As String, alamat As String, telp As String, email As String) As Boolean
        Try
            WriteAllLinesSafe(INI_PERUSAHAAN, namaperusahaan, alamat, telp, email)

            Try

                bukaDB()

                Using cmdCreatePerusahaan As New MySqlCommand(
                    "CREATE TABLE IF NOT EXISTS msperusahaan (" &
                    "namaperusahaan varchar(100) NULL, " &
                    "alamatperusahaan varchar(500) NULL, " &
                    "telpperusahaan varchar(30) NULL, " &
                    "emailperusahaan varchar(50) NULL, " &
                    "footnote varchar(500) NULL, " &
                    "logo longblob NULL, " &
                    "id int(11) NOT NULL, " &
                    "PRIMARY KEY (id)" &
                    ") ENGINE=InnoDB", sqlConnection)
                    cmdCreatePerusahaan.ExecuteNonQuery()
                End Using

                Using cmdSave As New MySqlCommand(
                    "INSERT INTO msperusahaan (id, namaperusahaan, alamatperusahaan, telpperusahaan, emailperusahaan) VALUES (1, @nama, @alamat, @telp, @email) " &
                    "ON DUPLICATE KEY UPDATE namaperusahaan=@nama, alamatperusahaan=@alamat, telpperusahaan=@telp, emailperusahaan=@email", sqlConnection)
                    cmdSave.Parameters.AddWithValue("@nama", namaperusahaan)
                    cmdSave.Parameters.AddWithValue("@alamat", alamat)
                    cmdSave.Parameters.AddWithValue("@telp", telp)
                    cmdSave.Parameters.AddWithValue("@email", email)
                    cmdSave.ExecuteNonQuery()
                End Using
            Catch
                Return False
            Finally
                Try : TutupDB() : Catch : End Try
            End Try

            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Stores the digital invoice header and footer as two lines in fakturdigital.ini only; nothing
    ''' goes to the database.
    ''' </summary>
    Public Function saveFakturDigital(Header As String, Footer As String) As Boolean
        Try
            WriteAllLinesSafe(INI_FAKTURDIGITAL, Header, Footer)
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Stores the chosen skin name as one line in Skin.ini only.
    ''' </summary>
    Public Function saveskin(namaskin As String) As Boolean
        Try
            WriteAllLinesSafe(INI_SKIN, namaskin)
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the connection settings as five lines, in the order bacanote reads them: server,
    ''' user, password, database, port. bacanote does not use the third line verbatim; it passes it
    ''' through AsciiSwitchWithMod with -19 and -7 first.
    ''' </summary>
    Public Function saveConn(dServer As String, dUserName As String, dPassword As String, dDatabase As String, Optional dPort As String = "3306") As Boolean
        Try
            WriteAllLinesSafe(INI_KONEKSI, dServer, dUserName, dPassword, dDatabase, dPort)
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads Koneksi.ini and builds the connection string into konek and the connection globals.
    ''' </summary>
    Public Sub bacanote()
        Dim lines() As String = ReadAllLinesSafe(INI_KONEKSI)

        ' With fewer than four lines, values are taken untrimmed and untransformed, missing lines
        ' become "", and the port is 3306. Otherwise the values are trimmed, the password line is
        ' transformed, and the port comes from the fifth line.
        If lines.Length < 4 Then
            namaserver = If(lines.ElementAtOrDefault(0), "")
            userid = If(lines.ElementAtOrDefault(1), "")
            password = If(lines.ElementAtOrDefault(2), "")
            database = If(lines.ElementAtOrDefault(3), "")
            dbport = 3306UI
        Else
            namaserver = lines(0).Trim()
            userid = lines(1).Trim()
            Dim encPw As String = lines(2).Trim()

            Try
                ' If the transform throws, for example because a shifted code is out of range for
                ' Chr, the stored text is used unchanged.
                password = AsciiSwitchWithMod(encPw, -19, -7)
            Catch
                password = encPw
            End Try
            database = lines(3).Trim()
            ' A fifth line that is missing, not a number, or 0 leaves the port at 3306.
            If Not UInteger.TryParse(If(lines.ElementAtOrDefault(4), "3306").Trim(), dbport) OrElse dbport = 0UI Then
                dbport = 3306UI
            End If
        End If

        Dim builder As New MySqlConnectionStringBuilder()
        builder.Server = namaserver
        builder.UserID = userid
        builder.Password = password
        builder.Database = database
        ' SslMode Preferred uses TLS when the server offers it. Zero dates are read as
        ' DateTime.MinValue instead of failing the read.
        builder.SslMode = MySqlSslMode.Preferred
        builder.AllowZeroDateTime = True
        builder.ConvertZeroDateTime = True
        ' The session uses utf8mb4. The command timeout is 120 seconds and the connect timeout 30.
        ' Pooling lets the frequent close-and-reopen of bukaDB and TutupDB reuse physical
        ' connections.
        builder.CharacterSet = "utf8mb4"
        builder.DefaultCommandTimeout = 120
        builder.ConnectionTimeout = 30
        builder.Pooling = True
        builder.Port = dbport

        konek = builder.ConnectionString
    End Sub

    ' Membuka database.mysql.
    Public Sub bukaDB()
        ' Rereads Koneksi.ini on every open, so settings saved by saveConn take effect at the next
        ' bukaDB without a restart.
        bacanote()
        EnsureMariaDbUtf8mb3Compatibility()
        ' Any open shared reader and any open connection are closed before the connection string
        ' is replaced. A failure to open propagates to the caller.
        ResetGlobalReader()
        If sqlConnection Is Nothing Then
            sqlConnection = New MySqlConnection()
        End If

        If sqlConnection.State <> ConnectionState.Closed Then
            Try
                sqlConnection.Close()
            Catch
            End Try
        End If

        sqlConnection.ConnectionString = konek

        If sqlConnection.State = ConnectionState.Closed Then
            sqlConnection.Open()
        End If
    End Sub
    ' Menutup koneksi database.
    Public Sub TutupDB()
        ' Can be called when the connection is already closed; errors while closing are swallowed.
        ResetGlobalReader()
        If sqlConnection IsNot Nothing AndAlso sqlConnection.State <> ConnectionState.Closed Then
            Try
                sqlConnection.Close()
            Catch
            End Try
        End If
    End Sub

    ' Mengeksekusi perintah sql Insert, Update, Delete
    Public Function ExecNonQuery(sql As String, Optional params As IEnumerable(Of MySqlParameter) = Nothing, Optional trx As MySqlTransaction = Nothing) As Integer
        ' Runs on sqlConnection as it is (it must already be open) and returns the affected row
        ' count. Pass trx when a transaction is running on the connection, so the command joins
        ' it.
        Using cmd As New MySqlCommand(sql, sqlConnection)
            If trx IsNot Nothing Then cmd.Transaction = trx
            If params IsNot Nothing Then cmd.Parameters.AddRange(params.ToArray())
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    ' Mengeksekusi perintah sql good for reports and recordcounts
    Public Function ExecScalar(sql As String, Optional params As IEnumerable(Of MySqlParameter) = Nothing, Optional trx As MySqlTransaction = Nothing) As Object
        ' Returns the first column of the first row, Nothing when there is no row, or DBNull for a
        ' NULL value. Same connection and transaction rules as ExecNonQuery.
        Using cmd As New MySqlCommand(sql, sqlConnection)
            If trx IsNot Nothing Then cmd.Transaction = trx
            If params IsNot Nothing Then cmd.Parameters.AddRange(params.ToArray())
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ' Mengambil data heder,detail sql dengan datatable.
    Public Function GetDataTable(sql As String, Optional params As IEnumerable(Of MySqlParameter) = Nothing) As DataTable
        ' A data adapter opens a closed connection for the fill and closes it again, and leaves an
        ' already open connection open. No transaction can be passed here.
        Dim dt As New DataTable()
        Using adp As New MySqlDataAdapter(sql, sqlConnection)
            If params IsNot Nothing Then adp.SelectCommand.Parameters.AddRange(params.ToArray())
            adp.Fill(dt)
        End Using
        Return dt
    End Function

    ' Gunakan ini untuk melihat data 
    ' Mengambil data untuk laporan dengan objek dataset.
    ' Untuk menampilkan data GridControl
    Public Function FillDataSet(sql As String, Optional tableName As String = "t") As DataSet
        ' Same adapter behaviour. The single result table is named tableName ("t" by default), and
        ' no parameters can be passed.
        Dim ds As New DataSet()
        Using adp As New MySqlDataAdapter(sql, sqlConnection)
            adp.Fill(ds, tableName)
        End Using
        Return ds
    End Function

    ''' <summary>
    ''' Doubles single quotes for a quoted value in a report filter string. NULL and DBNull give "".
    ''' </summary>
    Public Function EscapeReportFilterValue(value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Builds one equality clause, with the field in brackets and the value quoted. Example:
    ''' ("kodebarang", "O'Neil") gives " and [kodebarang] = 'O''Neil'". A blank field name gives "".
    ''' </summary>
    Public Function BuildEqFilter(fieldName As String, value As Object, Optional prefix As String = " and ") As String
        If String.IsNullOrWhiteSpace(fieldName) Then Return ""
        Return prefix & "[" & fieldName & "] = '" & EscapeReportFilterValue(value) & "'"
    End Function

    ''' <summary>
    ''' Builds an In clause from the non-blank trimmed values. Example: {"A", " ", "B"} gives " and
    ''' [kode] In ('A','B')". With no usable values or a blank field name it returns "", so the
    ''' filter is left out rather than matching nothing.
    ''' </summary>
    Public Function BuildInFilter(fieldName As String, values As IEnumerable(Of String), Optional prefix As String = " and ") As String
        If String.IsNullOrWhiteSpace(fieldName) OrElse values Is Nothing Then Return ""

        Dim items As New List(Of String)
        For Each item As String In values
            Dim val As String = If(item, "").Trim()
            If val <> "" Then
                items.Add("'" & EscapeReportFilterValue(val) & "'")
            End If
        Next

        If items.Count = 0 Then Return ""
        Return prefix & "[" & fieldName & "] In (" & String.Join(",", items.ToArray()) & ")"
    End Function

    ''' <summary>
    ''' Joins report filter clauses with " and ". Each clause is trimmed, a leading "and " or "or "
    ''' is removed, and blank clauses are skipped. Example: (" and [a] = '1'", "", "or [b] = '2'")
    ''' gives "[a] = '1' and [b] = '2'", so a leading "or" also ends up joined with and.
    ''' </summary>
    Public Function JoinReportFilters(ParamArray filters() As String) As String
        If filters Is Nothing OrElse filters.Length = 0 Then Return ""

        Dim result As String = ""
        For Each item As String In filters
            If String.IsNullOrWhiteSpace(item) Then Continue For

            Dim clause As String = item.Trim()
            If clause.StartsWith("and ", StringComparison.OrdinalIgnoreCase) Then
                clause = clause.Substring(4).Trim()
            ElseIf clause.StartsWith("or ", StringComparison.OrdinalIgnoreCase) Then
                clause = clause.Substring(3).Trim()
            End If

            If clause = "" Then Continue For
            If result = "" Then
                result = clause
            Else
                result &= " and " & clause
            End If
        Next

        Return result
    End Function

    ''' <summary>
    ''' Start of the given day at 00:00:00. The value must convert to a date, or this throws.
    ''' </summary>
    Public Function ReportDateStart(value As Object) As Date
        Dim d As Date = Convert.ToDateTime(value)
        Return New Date(d.Year, d.Month, d.Day, 0, 0, 0)
    End Function

    ''' <summary>
    ''' End of the given day at 23:59:59 with no milliseconds, for use as an inclusive upper bound.
    ''' </summary>
    Public Function ReportDateEnd(value As Object) As Date
        Dim d As Date = Convert.ToDateTime(value)
        Return New Date(d.Year, d.Month, d.Day, 23, 59, 59)
    End Function

    ''' <summary>
    ''' Returns the filter form already open when its ActiveInstance is set; otherwise the My.Forms
    ''' default instance, which VB creates on first access. The six functions below follow the same
    ''' rule.
    ''' </summary>
    Public Function PenjualanFilterForm() As FFILTERLAPORANPENJUALAN
        If FFILTERLAPORANPENJUALAN.ActiveInstance IsNot Nothing Then Return FFILTERLAPORANPENJUALAN.ActiveInstance
        Return My.Forms.FFILTERLAPORANPENJUALAN
    End Function

    Public Function PembelianFilterForm() As FFILTERLAPORANPEMBELIAN
        If FFILTERLAPORANPEMBELIAN.ActiveInstance IsNot Nothing Then Return FFILTERLAPORANPEMBELIAN.ActiveInstance
        Return My.Forms.FFILTERLAPORANPEMBELIAN
    End Function

    Public Function AkuntansiFilterForm() As FFILTERLAPORANAKUNTANSI
        If FFILTERLAPORANAKUNTANSI.ActiveInstance IsNot Nothing Then Return FFILTERLAPORANAKUNTANSI.ActiveInstance
        Return My.Forms.FFILTERLAPORANAKUNTANSI
    End Function

    Public Function StockFilterForm() As FFILTERLAPORANSTOCK
        If FFILTERLAPORANSTOCK.ActiveInstance IsNot Nothing Then Return FFILTERLAPORANSTOCK.ActiveInstance
        Return My.Forms.FFILTERLAPORANSTOCK
    End Function

    Public Function HutangFilterForm() As FFILTERLAPORANHUTANG
        If FFILTERLAPORANHUTANG.ActiveInstance IsNot Nothing Then Return FFILTERLAPORANHUTANG.ActiveInstance
        Return My.Forms.FFILTERLAPORANHUTANG
    End Function

    Public Function PiutangFilterForm() As FFILTERLAPORANPIUTANG
        If FFILTERLAPORANPIUTANG.ActiveInstance IsNot Nothing Then Return FFILTERLAPORANPIUTANG.ActiveInstance
        Return My.Forms.FFILTERLAPORANPIUTANG
    End Function

    Public Function PengirimanFilterForm() As FFILTERLAPORANPENGIRIMAN
        If FFILTERLAPORANPENGIRIMAN.ActiveInstance IsNot Nothing Then Return FFILTERLAPORANPENGIRIMAN.ActiveInstance
        Return My.Forms.FFILTERLAPORANPENGIRIMAN
    End Function

    ''' <summary>
    ''' Reads company name, address, phone and email for report headers from the first msperusahaan
    ''' row by id. There is no Catch, so a database error reaches the caller with the outputs
    ''' already reset to "" and the connection closed by the Finally.
    ''' </summary>
    Public Sub LoadPerusahaanDataForReport(ByRef nama As String, ByRef alamat As String, ByRef telp As String, ByRef email As String)
        ' Reset nilai default agar field di report tetap kosong bila data tidak tersedia.
        nama = ""
        alamat = ""
        telp = ""
        email = ""

        Try
            bukaDB()

            ' Creating the table when missing means a fresh database yields empty strings instead
            ' of an error.
            Using cmdCreatePerusahaan As New MySqlCommand(
                "CREATE TABLE IF NOT EXISTS msperusahaan (" &
                "namaperusahaan varchar(100) NULL, " &
                "alamatperusahaan varchar(500) NULL, " &
                "telpperusahaan varchar(30) NULL, " &
                "emailperusahaan varchar(50) NULL, " &
                "footnote varchar(500) NULL, " &
                "logo longblob NULL, " &
                "id int(11) NOT NULL, " &
                "PRIMARY KEY (id)" &
                ") ENGINE=InnoDB", sqlConnection)
                cmdCreatePerusahaan.ExecuteNonQuery()
            End Using

            Using cmd As New MySqlCommand("select namaperusahaan, alamatperusahaan, telpperusahaan, emailperusahaan from msperusahaan order by id limit 1", sqlConnection)
                Using rd As MySqlDataReader = cmd.ExecuteReader()
                    If rd.HasRows AndAlso rd.Read() Then
                        nama = Convert.ToString(rd("namaperusahaan"))
                        alamat = Convert.ToString(rd("alamatperusahaan"))
                        telp = Convert.ToString(rd("telpperusahaan"))
                        email = Convert.ToString(rd("emailperusahaan"))
                    End If
                End Using
            End Using
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for the footnote. It stays "" when the table is empty or the value is NULL, and
    ''' errors reach the caller.
    ''' </summary>
    Public Sub LoadFootnoteForReport(ByRef footnote As String)
        footnote = ""

        Try
            bukaDB()

            Using cmdCreatePerusahaan As New MySqlCommand(
                "CREATE TABLE IF NOT EXISTS msperusahaan (" &
                "namaperusahaan varchar(100) NULL, " &
                "alamatperusahaan varchar(500) NULL, " &
                "telpperusahaan varchar(30) NULL, " &
                "emailperusahaan varchar(50) NULL, " &
                "footnote varchar(500) NULL, " &
                "logo longblob NULL, " &
                "id int(11) NOT NULL, " &
                "PRIMARY KEY (id)" &
                ") ENGINE=InnoDB", sqlConnection)
                cmdCreatePerusahaan.ExecuteNonQuery()
            End Using

            Using cmd As New MySqlCommand("select footnote from msperusahaan order by id limit 1", sqlConnection)
                Dim val As Object = cmd.ExecuteScalar()
                If val IsNot Nothing AndAlso Not IsDBNull(val) Then
                    footnote = Convert.ToString(val)
                End If
            End Using
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Spells a number in capitalised Indonesian words. The fractional part is dropped, 0 gives
    ''' "Nol", and negatives are prefixed with "Minus". Examples: 1,250 gives "Seribu Dua Ratus Lima
    ''' Puluh"; 15 gives "Lima Belas"; 2.7 gives "Dua".
    ''' </summary>
    Public Function Terbilang(myNum As Double) As String
        If myNum = 0 Then Return "Nol"
        If myNum < 0 Then Return "Minus " & Terbilang(Math.Abs(myNum))

        ' Truncation keeps only the whole part before the Select picks the range.
        Dim num As Decimal = Math.Truncate(CDec(myNum))
        ' Index 0 is empty, and 10 and 11 have their own words, so the first case covers 0 to 11
        ' directly.
        Dim angkaStr() As String = {"", "Satu", "Dua", "Tiga", "Empat", "Lima", "Enam", "Tujuh", "Delapan", "Sembilan", "Sepuluh", "Sebelas"}
        Dim result As String = ""

        Select Case num
            Case Is < 12
                result = angkaStr(Convert.ToInt32(num))
            ' For 12 to 19, the unit word plus Belas: 17 gives "Tujuh Belas".
            Case Is < 20
                result = Terbilang(Convert.ToDouble(num - 10)) & " Belas"
            Case Is < 100
                Dim puluhan As Decimal = Math.Truncate(num / 10)
                Dim satuan As Decimal = num Mod 10
                result = Terbilang(Convert.ToDouble(puluhan)) & " Puluh" & If(satuan > 0, " " & Terbilang(Convert.ToDouble(satuan)), "")
            ' Below 200 the word is Seratus rather than "Satu Ratus": 105 gives "Seratus Lima".
            Case Is < 200
                result = "Seratus" & If(num > 100, " " & Terbilang(Convert.ToDouble(num - 100)), "")
            Case Is < 1000
                Dim ratusan As Decimal = Math.Truncate(num / 100)
                Dim sisa As Decimal = num Mod 100
                result = Terbilang(Convert.ToDouble(ratusan)) & " Ratus" & If(sisa > 0, " " & Terbilang(Convert.ToDouble(sisa)), "")
            ' Below 2000 the word is Seribu rather than "Satu Ribu": 1,001 gives "Seribu Satu".
            Case Is < 2000
                result = "Seribu" & If(num > 1000, " " & Terbilang(Convert.ToDouble(num - 1000)), "")
            ' From here on, each range divides by its group size and spells the quotient and the
            ' remainder recursively. Example: 2,500,000 gives "Dua Juta Lima Ratus Ribu".
            Case Is < 1000000
                Dim ribuan As Decimal = Math.Truncate(num / 1000)
                Dim sisa As Decimal = num Mod 1000
                result = Terbilang(Convert.ToDouble(ribuan)) & " Ribu" & If(sisa > 0, " " & Terbilang(Convert.ToDouble(sisa)), "")
            Case Is < 1000000000
                Dim jutaan As Decimal = Math.Truncate(num / 1000000)
                Dim sisa As Decimal = num Mod 1000000
                result = Terbilang(Convert.ToDouble(jutaan)) & " Juta" & If(sisa > 0, " " & Terbilang(Convert.ToDouble(sisa)), "")
            Case Is < 1000000000000
                Dim milyaran As Decimal = Math.Truncate(num / 1000000000)
                Dim sisa As Decimal = num Mod 1000000000
                result = Terbilang(Convert.ToDouble(milyaran)) & " Miliar" & If(sisa > 0, " " & Terbilang(Convert.ToDouble(sisa)), "")
            Case Is < 1000000000000000
                Dim triliun As Decimal = Math.Truncate(num / 1000000000000)
                Dim sisa As Decimal = num Mod 1000000000000
                result = Terbilang(Convert.ToDouble(triliun)) & " Triliun" & If(sisa > 0, " " & Terbilang(Convert.ToDouble(sisa)), "")
            Case Else
                Dim kuadriliun As Decimal = Math.Truncate(num / 1000000000000000)
                Dim sisa As Decimal = num Mod 1000000000000000
                result = Terbilang(Convert.ToDouble(kuadriliun)) & " Kuadriliun" & If(sisa > 0, " " & Terbilang(Convert.ToDouble(sisa)), "")
        End Select

        Return result.Trim()
    End Function

    ' Menyandikan password untuk di simpan pada file Koneksi.ini
    Public Function AsciiSwitchWithMod(InputString As String, ValueToAdd As Integer, ModValue As Integer) As String
        ' Move the characters each degree. Say +3 up or -3 down...
        Dim newString As String = String.Empty
        ' Every character code is shifted by ValueToAdd. Characters at positions 0, 5, 10 and so
        ' on are shifted by ValueToAdd plus ModValue. Example with ("AB", 1, 2): 'A' 65 becomes 68
        ' "D" and 'B' 66 becomes 67 "C", giving "DC". A shifted code that Chr rejects throws to
        ' the caller.
        For i As Integer = 0 To Len(InputString) - 1
            Dim myChar As Char = CChar(InputString.Substring(i, 1))
            ' Position 0 is included, because 0 Mod 5 is 0.
            If (i Mod 5 = 0) Then
                newString &= Chr(Asc(myChar) + ValueToAdd + ModValue)
            Else
                newString &= Chr(Asc(myChar) + ValueToAdd)
            End If
        Next
        Return newString
    End Function
End Module
