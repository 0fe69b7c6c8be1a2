Imports MySql.Data.MySqlClient

''' <summary>
''' Moves every transaction of one item (TextEdit1, filled by FSTOCKGUDANG) to another item chosen
''' in LookUpEdit1: the document lines, the FIFO layers and consumption and the stock movements, so
''' the stock of the first item moves to the second. The FIFO balance of both items is rebuilt.
''' </summary>
Public Class FMUTASITRANSAKSIBARANG

    ''' <summary>
    ''' Tables that carry a kodebarang per transaction line.
    ''' </summary>
    Private ReadOnly tabelTransaksi As String() = {
        "trpodetail", "trpidetail", "trprdetail", "trdebitnotedetail", "trsodetail", "trsidetail", "trsrdetail",
        "tropnamedetail", "trhitungfisikdetail", "trrakitandetail", "trtransferstockdetail", "trrequestdetail",
        "trkonsinyasidetail", "trfifo_layer", "trfifo_consumption", "trstock_movement"}

    ''' <summary>
    ''' Loads the items not marked deleted (dlt = '0'), sorted by name, into LookUpEdit1. The
    ''' lookup's value is kodebarang and its shown text is namabarang. The binding runs after the
    ''' Try, so if the query fails the message is shown and the lookup gets whatever the table
    ''' holds.
    ''' </summary>
    Sub isibarang()
        Dim dt As New DataTable
        Try
            Call bukaDB()
            Using da As New MySqlDataAdapter("select kodebarang, namabarang, satuan from msbarang where dlt = '0' order by namabarang", sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' A failure while closing the connection is swallowed, so the lookup is still bound.
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
        With LookUpEdit1
            .Properties.DataSource = dt
            .Properties.ValueMember = "kodebarang"
            .Properties.DisplayMember = "namabarang"
        End With
    End Sub

    Private Sub FMUTASITRANSAKSIBARANG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        isibarang()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim kodeLama As String = TextEdit1.Text.Trim()
        ' When nothing is chosen, EditValue is Nothing, Convert.ToString turns it into "", and the
        ' empty check below stops the move.
        Dim kodeBaru As String = Convert.ToString(LookUpEdit1.EditValue).Trim()
        If kodeLama = "" OrElse kodeBaru = "" Then
            MsgBox("Pilih barang tujuan terlebih dahulu.")
            Exit Sub
        End If
        ' The codes are compared ignoring case. Example: "ab1" and "AB1" count as the same item
        ' and are refused.
        If String.Equals(kodeLama, kodeBaru, StringComparison.OrdinalIgnoreCase) Then
            MsgBox("Barang tujuan sama dengan barang asal.")
            Exit Sub
        End If
        If MsgBox("Pindahkan semua transaksi " & TextEdit2.Text & " ke " & LookUpEdit1.Text & "?", MsgBoxStyle.YesNo, "Perhatian") <> vbYes Then Exit Sub

        Dim tx As MySqlTransaction = Nothing
        Try
            Call bukaDB()
            ' Every update, the balance delete and rebuild, and the log row share this one
            ' transaction. If any of them throws, the Catch rolls all of them back.
            tx = sqlConnection.BeginTransaction()
            For Each tabel As String In tabelTransaksi
                ' The table name comes only from the fixed tabelTransaksi list, and both codes are
                ' passed as parameters. A table with no rows for the old code is left unchanged.
                Using cmd As New MySqlCommand("update " & tabel & " set kodebarang = @baru where kodebarang = @lama", sqlConnection, tx)
                    cmd.Parameters.AddWithValue("@baru", kodeBaru)
                    cmd.Parameters.AddWithValue("@lama", kodeLama)
                    cmd.ExecuteNonQuery()
                End Using
            Next
            ' The FIFO balance of both items is built again from their open layers.
            Using cmd As New MySqlCommand("delete from msstok_saldo_fifo where kodebarang in (@lama, @baru)", sqlConnection, tx)
                cmd.Parameters.AddWithValue("@baru", kodeBaru)
                cmd.Parameters.AddWithValue("@lama", kodeLama)
                cmd.ExecuteNonQuery()
            End Using
            ' Only the new code is rebuilt, because the updates above leave no layers under the
            ' old code, so its balance rows stay deleted. There is one row per location, with a
            ' NULL location merged into ''. Layers with qty_sisa NULL or not above 0 are skipped.
            ' Example: layers of 10 at 100 and 5 at 130 give qty_saldo 15, nilai_saldo 1650 and
            ' hpp_rata 110.
            Using cmd As New MySqlCommand("insert into msstok_saldo_fifo(kodebarang, kodelokasi, qty_saldo, nilai_saldo, hpp_rata, updated_at) " &
                                          "select kodebarang, coalesce(kodelokasi,''), sum(qty_sisa), sum(qty_sisa * hpp_unit), " &
                                          "case when sum(qty_sisa) = 0 then 0 else sum(qty_sisa * hpp_unit) / sum(qty_sisa) end, now() " &
                                          "from trfifo_layer where kodebarang = @baru and coalesce(qty_sisa,0) > 0 group by kodebarang, coalesce(kodelokasi,'')", sqlConnection, tx)
                cmd.Parameters.AddWithValue("@baru", kodeBaru)
                cmd.ExecuteNonQuery()
            End Using
            ' The log row records the user code and name from Form1's captions, the old code as
            ' kodetransaksi, and a status that names both codes. Its time is local time written as
            ' text.
            Using cmd As New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection, tx)
                cmd.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
                cmd.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
                cmd.Parameters.AddWithValue("@kodetransaksi", kodeLama)
                cmd.Parameters.AddWithValue("@status", "PINDAH TRANSAKSI BARANG-" & kodeLama & " KE " & kodeBaru)
                cmd.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                cmd.ExecuteNonQuery()
            End Using
            tx.Commit()
        Catch ex As Exception
            Try
                ' tx is still Nothing if opening the connection or BeginTransaction threw. A
                ' failed rollback is swallowed, so the error message still shows.
                If tx IsNot Nothing Then tx.Rollback()
            Catch
            End Try
            MsgBox(ex.Message)
            ' Leaving here still runs the Finally, which closes the connection. The success
            ' message and the refresh below are skipped.
            Exit Sub
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try

        MsgBox("Transaksi barang berhasil dipindahkan.")
        ' Refreshes an open FSTOCKGUDANG form, so it shows the stock after the move.
        AccessControlHelper.RefreshOpenFormDataRecord(GetType(FSTOCKGUDANG))
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
