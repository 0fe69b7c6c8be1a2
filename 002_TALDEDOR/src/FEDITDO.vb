Imports MySql.Data.MySqlClient

''' <summary>
''' Takes goods out of a customer's DO stock (goods invoiced and kept in the warehouse). Enter in the
''' item box opens FLISTPERSEDIAANDO with the DO stock of the chosen customer; it writes the item,
''' unit, location and the remaining qty (qtydo) back here. SIMPAN stores one line in trdodetail.
''' </summary>
Public Class FEDITDO
    ''' <summary>
    ''' Invoice the line is taken from; FLISTPERSEDIAANDO sums over all invoices and leaves it empty.
    ''' </summary>
    Public kodesi As String

    ''' <summary>
    ''' Loads every customer, sorted by name and keyed by kodepelanggan; on a query error the
    ''' message is shown and the lookup gets an empty table.
    ''' </summary>
    Sub isipelanggan()
        Dim dt As New DataTable
        Try
            Call bukaDB()
            Using da As New MySqlDataAdapter("select kodepelanggan, namapelanggan, alamat from mspelanggan order by namapelanggan", sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' The inner Try swallows close errors so they cannot hide the result of the load.
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
        With LookupEditPelanggan
            .Properties.DataSource = dt
            .Properties.ValueMember = "kodepelanggan"
            .Properties.DisplayMember = "namapelanggan"
        End With
        ' Preselects the first customer by name, so EditValue is set before the item box is used.
        If dt.Rows.Count > 0 Then LookupEditPelanggan.ItemIndex = 0
    End Sub

    Sub isilokasi()
        Dim dt As New DataTable
        Try
            Call bukaDB()
            ' Only locations with dlt='0' are offered, and none is preselected.
            Using da As New MySqlDataAdapter("select kodelokasi, lokasi from mslokasi where dlt = '0'", sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
        With lookuplokasi
            .Properties.DataSource = dt
            .Properties.ValueMember = "kodelokasi"
            .Properties.DisplayMember = "lokasi"
        End With
    End Sub

    ''' <summary>
    ''' Clears the picked line; with kodebarang empty Button1 refuses to save, and with qtydo at 0
    ''' every qty is rejected.
    ''' </summary>
    Sub bersihdetail()
        kodebarang = ""
        kodesi = ""
        qtydo = 0
        txtnmbarang.Text = ""
        cbosatuan.Text = ""
        txtqty.Text = "0"
    End Sub

    Private Sub FEDITDO_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        isipelanggan()
        isilokasi()
        ' Both lookups are filled before the line is cleared.
        bersihdetail()
    End Sub

    Private Sub txtnmbarang_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtnmbarang.KeyPress
        ' Enter needs a customer first, because the list shows that customer's DO stock; without
        ' one, focus moves to the customer box instead.
        If e.KeyChar = Chr(13) Then
            If LookupEditPelanggan.EditValue Is Nothing Then
                LookupEditPelanggan.Focus()
                Exit Sub
            End If
            ' Shown without blocking, so this form stays usable while the list is open.
            FLISTPERSEDIAANDO.Show()
            FLISTPERSEDIAANDO.Focus()
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If String.IsNullOrWhiteSpace(kodebarang) Then
            txtnmbarang.Focus()
            Exit Sub
        End If
        ' Example: with qtydo 5, an entry of 6 or 0 is rejected and 5 is accepted.
        Dim qty As Decimal = ToDecimalSafe(txtqty.Text)
        ' The qty cannot exceed what is left of the customer's DO stock.
        If qty <= 0 OrElse qty > qtydo Then
            MsgBox("Qty harus lebih dari 0 dan tidak melebihi sisa DO (" & Format(qtydo, "N2") & ").")
            Exit Sub
        End If
        ' The date's period must be open for DO before anything is written.
        If Not EnsureTransaksiPeriodeTerbuka(dttanggal.Value, "DO") Then Exit Sub
        Try
            Call bukaDB()
            ' Stores one live line (DLT '0'); kodesi is empty when the pick came from a sum over
            ' all invoices.
            Using cmd As New MySqlCommand("insert into trdodetail(kodesi, tanggal, kodepelanggan, kodebarang, satuan, kodelokasi, qty, DLT) values(@kodesi, @tanggal, @kodepelanggan, @kodebarang, @satuan, @kodelokasi, @qty, '0')", sqlConnection)
                cmd.Parameters.AddWithValue("@kodesi", If(kodesi, ""))
                cmd.Parameters.AddWithValue("@tanggal", dttanggal.Value)
                cmd.Parameters.AddWithValue("@kodepelanggan", Convert.ToString(LookupEditPelanggan.EditValue))
                cmd.Parameters.AddWithValue("@kodebarang", kodebarang)
                cmd.Parameters.AddWithValue("@satuan", cbosatuan.Text)
                ' Convert.ToString turns an unchosen location (Nothing) into an empty string.
                cmd.Parameters.AddWithValue("@kodelokasi", Convert.ToString(lookuplokasi.EditValue))
                cmd.Parameters.AddWithValue("@qty", qty)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
            ' The Finally still closes the connection before the exit, and the success message is
            ' skipped.
            Exit Sub
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
        MsgBox("Pengambilan barang DO tersimpan.")
        ' After a save the customer and date are kept and only the line is cleared, ready for the
        ' next pick.
        bersihdetail()
        txtnmbarang.Focus()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If MsgBox("Yakin Ingin Keluar?", MsgBoxStyle.YesNo, "Exit") = vbYes Then
            Me.Close()
        End If
    End Sub
End Class
