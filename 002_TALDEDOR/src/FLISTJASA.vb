Imports MySql.Data.MySqlClient
Friend Class FLISTJASA
    Dim dttable As DataTable
    ''' <summary>
    ''' Registers the four bar buttons under the "ANGKUTAN" permission group, pairing each
    ''' permission key (TAMBAH, EDIT, HAPUS, REPORT) with its button so AccessControlHelper can set
    ''' that button's access.
    ''' </summary>
    Sub button()
        AccessControlHelper.ApplyButtonAccess(
            "ANGKUTAN",
            New Dictionary(Of String, DevExpress.XtraBars.BarItem) From {
                {"TAMBAH", BTNTAMBAH},
                {"EDIT", BTNEDIT},
                {"HAPUS", BTNHAPUS},
                {"REPORT", BTNEXCEL}
            }
        )
    End Sub
    ''' <summary>
    ''' Turns off editing on every grid column so the list can only be viewed; it works on the
    ''' columns that exist at the time of the call, so it has to run after the grid is bound.
    ''' </summary>
    Sub Read_only()
        Dim i As Integer
        For i = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub
    ''' <summary>
    ''' Fills a new DataTable from vwjasa, ordered by kodejasa, and binds it to the grid; the format
    ''' settings that follow refer to columns that exist only after that binding.
    ''' </summary>
    Sub data_record()
        Try
            bukaDB()
            Dim da = New MySqlDataAdapter("select kodejasa, namajasa, kodesupplier, namasupplier, tarifdasar, tarifpengenaan, tanggaledit, kodeakunpendapatan, kodeakunhutang, aktif FROM vwjasa order by kodejasa", konek)
            Dim ds = New DataTable
            da.Fill(ds)
            Me.GridControl1.DataSource = ds

            GridView1.Columns("tarifdasar").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            ' N2 shows two decimals with group separators, so 1500 appears as 1,500.00 in a
            ' culture that uses commas for grouping.
            GridView1.Columns("tarifdasar").DisplayFormat.FormatString = "N2"
            GridView1.Columns("tarifpengenaan").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("tarifpengenaan").DisplayFormat.FormatString = "N2"
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Sits outside the Try, so it still runs when the query fails and the error has been
        ' shown.
        Read_only()

    End Sub
    ''' <summary>
    ''' Loads the data before applying button access.
    ''' </summary>
    Private Sub FLISTBARANG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call data_record()
        Call button()
    End Sub

    Private Sub BTNTAMBAH_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        FEDITJASA.kodeotomatis()
        FEDITJASA.Show()
        FEDITJASA.isilookupkategori()

        FEDITJASA.lookupakunpendapatan.ItemIndex = 0



    End Sub

    Private Sub BTNEDIT_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BTNEDIT.ItemClick
        ' Stops when no row is focused, for example when the grid is empty.
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        FEDITJASA.isilookupkategori()
        FEDITJASA.Show()
        FEDITJASA.Focus()
        FEDITJASA.isilookupkategori()
        FEDITJASA.isilookupakunpendapatan()

        ' Copies the focused row into FEDITJASA only after its lookups have been filled, so the
        ' codes given as EditValue have items to select.
        FEDITJASA.txtkdjasa.Text = GridView1.GetFocusedDataRow().Item("kodejasa")
        FEDITJASA.txtnmjasa.Text = GridView1.GetFocusedDataRow().Item("namajasa")
        FEDITJASA.lookupsupplier.EditValue = GridView1.GetFocusedDataRow().Item("kodesupplier").ToString()
        FEDITJASA.lookupakunpendapatan.EditValue = GridView1.GetFocusedRow().Item("kodeakunpendapatan").ToString()
        FEDITJASA.lookupakunhutang.EditValue = GridView1.GetFocusedDataRow().Item("Kodeakunhutang").ToString()
        FEDITJASA.txtdasar.Text = GridView1.GetFocusedDataRow().Item("tarifdasar").ToString()
        FEDITJASA.txtharga.Text = GridView1.GetFocusedDataRow().Item("tarifpengenaan").ToString()
        ' centang is called only after aktif has been set.
        FEDITJASA.aktif = GridView1.GetFocusedDataRow().Item("aktif").ToString()
        FEDITJASA.centang()
    End Sub

    Private Sub BTNKELUAR_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BTNKELUAR.ItemClick
        Dim k As String
        k = MsgBox("Yakin Ingin Keluar Dari List Angkutan?", MsgBoxStyle.YesNo, "Exit")
        ' Closes the list only when the user answers Yes.
        If k = vbYes Then
            Me.Close()
        End If
    End Sub

    Private Sub BTNEXCEL_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BTNEXCEL.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    ''' <summary>
    ''' Generates a new code through kodeotomatis, fills the lookups, then preselects the first item
    ''' in each by setting ItemIndex to 0.
    ''' </summary>
    Private Sub BTNTAMBAH_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BTNTAMBAH.ItemClick
        FEDITJASA.kodeotomatis()
        FEDITJASA.Show()
        FEDITJASA.isilookupkategori()

        FEDITJASA.isilookupakunpendapatan()
        FEDITJASA.lookupakunhutang.ItemIndex = 0
        FEDITJASA.lookupsupplier.ItemIndex = 0
        FEDITJASA.lookupakunpendapatan.ItemIndex = 0
    End Sub

    Private Sub BTNHAPUS_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BTNHAPUS.ItemClick
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        Dim a As String
        a = MsgBox("Apakah Jasa " & GridView1.GetFocusedDataRow().Item("namajasa") & " Akan dihapus?", MsgBoxStyle.YesNo, Nothing)
        If a = vbYes Then
            ' Closes any reader left open on the shared connection first, since a MySQL connection
            ' allows only one open reader at a time.
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If

            Try
                ' Deletes the focused service by its kodejasa through a parameter; any error is
                ' shown in full with ex.ToString.
                sqlCommand = New MySqlCommand("delete from msjasa where kodejasa = @kodejasa", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodejasa", GridView1.GetFocusedDataRow().Item("kodejasa").ToString())
                sqlReader = sqlCommand.ExecuteReader()
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

            ' Closes the reader again so later commands on the shared connection can run.
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            ' Reloads the grid from the database so the deleted row disappears.
            Call data_record()
        End If
    End Sub
End Class
