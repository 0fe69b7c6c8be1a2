' A modal filter dialog for a daily report collects a date range, four checkbox flags and, for the
' Buku Besar Harian option behind CheckEdit4, a set of ledger accounts. The constructors seed the
' dates and flags through InisialisasiForm. Load fills the account checklist from msakun,
' pre-checks the codes already stored in mslaporanharian_bukubesar, and enables the list only
' while CheckEdit4 is checked. BtnIya validates the input, rewrites mslaporanharian_bukubesar in
' one transaction and closes with OK; callers then read the results through the public properties.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraEditors

Public Class FFILTERLAPORANHARIAN

    ''' <summary>
    ''' Set only when LoadBukuBesarAkun fails, and nothing shown resets it, so it holds for the rest
    ''' of the dialog's lifetime and steers whether BtnIya_Click saves.
    ''' </summary>
    Private bukuBesarAkunGagalDimuat As Boolean = False

    Public Property TanggalDari As DateTime
        Get
            ' An empty editor yields today instead of throwing. The value is not checked against
            ' TanggalSampai here.
            If DateEditDari.EditValue IsNot Nothing Then
                Return Convert.ToDateTime(DateEditDari.EditValue)
            Else
                Return DateTime.Today
            End If
        End Get
        Set(value As DateTime)
            DateEditDari.EditValue = value
        End Set
    End Property

    Public Property IsCheck4 As Boolean
        Get
            Return CheckEdit4.Checked
        End Get
        Set(value As Boolean)
            CheckEdit4.Checked = value
        End Set
    End Property

    Public Property TanggalSampai As DateTime
        Get
            If DateEditSampai.EditValue IsNot Nothing Then
                Return Convert.ToDateTime(DateEditSampai.EditValue)
            Else
                Return DateTime.Today
            End If
        End Get
        Set(value As DateTime)
            DateEditSampai.EditValue = value
        End Set
    End Property

    Public Property IsCheck1 As Boolean
        Get
            Return CheckEdit1.Checked
        End Get
        Set(value As Boolean)
            CheckEdit1.Checked = value
        End Set
    End Property

    Public Property IsCheck2 As Boolean
        Get
            Return CheckEdit2.Checked
        End Get
        Set(value As Boolean)
            CheckEdit2.Checked = value
        End Set
    End Property

    Public Property IsCheck3 As Boolean
        Get
            Return CheckEdit3.Checked
        End Get
        Set(value As Boolean)
            CheckEdit3.Checked = value
        End Set
    End Property

    Public Property Check1Caption As String
        Get
            Return CheckEdit1.Text
        End Get
        Set(value As String)
            CheckEdit1.Text = value
        End Set
    End Property

    Public Property Check2Caption As String
        Get
            Return CheckEdit2.Text
        End Get
        Set(value As String)
            CheckEdit2.Text = value
        End Set
    End Property

    Public Property Check3Caption As String
        Get
            Return CheckEdit3.Text
        End Get
        Set(value As String)
            CheckEdit3.Text = value
        End Set
    End Property

    Public Property Check4Caption As String
        Get
            Return CheckEdit4.Text
        End Get
        Set(value As String)
            CheckEdit4.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Recomputed from the checklist on every read, so each access builds a new list in item order.
    ''' It stays empty until Load has filled the items.
    ''' </summary>
    Public ReadOnly Property SelectedBukuBesarKodeAkun As List(Of String)
        Get
            Return GetSelectedBukuBesarKodeAkun()
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
        ' Both dates default to today and all four flags to off.
        InisialisasiForm(DateTime.Today, DateTime.Today, False, False, False, False)
    End Sub

    Public Sub New(tanggalDari As DateTime, tanggalSampai As DateTime)
        InitializeComponent()
        InisialisasiForm(tanggalDari, tanggalSampai, False, False, False, False)
    End Sub

    Public Sub New(tanggalDari As DateTime, tanggalSampai As DateTime, chk1 As Boolean, chk2 As Boolean, chk3 As Boolean, Optional chk4 As Boolean = False)
        InitializeComponent()
        InisialisasiForm(tanggalDari, tanggalSampai, chk1, chk2, chk3, chk4)
    End Sub

    Private Sub InisialisasiForm(tglDari As DateTime, tglSampai As DateTime, chk1 As Boolean, chk2 As Boolean, chk3 As Boolean, Optional chk4 As Boolean = False)
        ' A reversed range is corrected by moving the end date up to the start, e.g. from the 10th
        ' to the 5th becomes the 10th to the 10th. The property setters do no such correction,
        ' which is why BtnIya_Click checks the range again.
        If tglSampai < tglDari Then
            tglSampai = tglDari
        End If
        DateEditDari.EditValue = tglDari
        DateEditSampai.EditValue = tglSampai

        CheckEdit1.Checked = chk1
        CheckEdit2.Checked = chk2
        CheckEdit3.Checked = chk3
        CheckEdit4.Checked = chk4
    End Sub

    Private Sub FFILTERLAPORANHARIAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Only editors still empty at load are filled, so values set by a constructor or property
        ' setter are kept.
        If DateEditDari.EditValue Is Nothing Then
            DateEditDari.EditValue = DateTime.Today
        End If
        If DateEditSampai.EditValue Is Nothing Then
            DateEditSampai.EditValue = DateTime.Today
        End If
        ' The checklist is reloaded from the database on each Load, then enabled or disabled to
        ' match CheckEdit4's starting value.
        LoadBukuBesarAkun()
        UpdateBukuBesarAkunState()
    End Sub

    Private Sub BtnIya_Click(sender As Object, e As EventArgs) Handles BtnIya.Click
        ' Reads through the property getters, so an empty editor counts as today.
        If TanggalSampai < TanggalDari Then
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, "Tanggal sampai tidak boleh lebih kecil dari tanggal dari.",
                                                       "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            DateEditSampai.Focus()
            Exit Sub
        End If

        ' A non-empty selection is required only on the CheckEdit4 path. Focus moves to the
        ' checklist so the user can pick an account.
        If CheckEdit4.Checked AndAlso SelectedBukuBesarKodeAkun.Count = 0 Then
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, "Pilih minimal satu akun untuk Buku Besar Harian.",
                                                       "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CboBukuBesarAkun.Focus()
            Exit Sub
        End If

        ' The save runs only after both checks pass. If it fails, the dialog stays open with no
        ' DialogResult set. It also runs when CheckEdit4 is unchecked, unless the account list
        ' failed to load, so an empty selection empties the table.
        If (CheckEdit4.Checked OrElse Not bukuBesarAkunGagalDimuat) AndAlso Not SimpanPilihanBukuBesarAkun() Then
            Exit Sub
        End If

        ' Callers should read the properties only after an OK result; the controls still hold the
        ' chosen values.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BtnTidak_Click(sender As Object, e As EventArgs) Handles BtnTidak.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub FFILTERLAPORANHARIAN_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Escape cancels exactly like BtnTidak, with no save.
        If e.KeyCode = Keys.Escape Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub

    Private Sub CheckEdit4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEdit4.CheckedChanged
        UpdateBukuBesarAkunState()
    End Sub

    Private Sub LoadBukuBesarAkun()
        Dim dtAkun As New DataTable()
        ' Case-insensitive, so a stored code that differs only in letter case still pre-checks the
        ' matching account.
        Dim selectedSet As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

        Try
            bukaDB()

            ' Rows with dlt set to anything other than '0' are left out. A blank name falls back
            ' to the code, so every item has display text, and items are sorted by name, then
            ' code.
            Using cmdAkun As New MySqlCommand("SELECT TRIM(kodeakun) AS kodeakun, IFNULL(NULLIF(TRIM(namaakun),''), TRIM(kodeakun)) AS namaakun FROM msakun WHERE RIGHT(kodeakun,2)<>'  ' AND IFNULL(dlt,'0')='0' ORDER BY namaakun, kodeakun", sqlConnection)
                Using adapter As New MySqlDataAdapter(cmdAkun)
                    adapter.Fill(dtAkun)
                End Using
            End Using

            ' Only the codes are used here. The checklist keeps msakun's order; the stored urut
            ' order is not applied to it.
            Using cmdHarian As New MySqlCommand("SELECT TRIM(kodeakun) AS kodeakun FROM mslaporanharian_bukubesar ORDER BY urut, kodeakun", sqlConnection)
                Using reader As MySqlDataReader = cmdHarian.ExecuteReader()
                    While reader.Read()
                        Dim kodeAkun As String = Convert.ToString(reader("kodeakun")).Trim()
                        If kodeAkun <> "" Then selectedSet.Add(kodeAkun)
                    End While
                End Using
            End Using
        Catch ex As Exception
            ' The exception is caught, so the form still opens. dtAkun may be empty or partly
            ' filled, and the checklist below is built from whatever it holds.
            bukuBesarAkunGagalDimuat = True
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, "Gagal memuat daftar akun Buku Besar Harian." & Environment.NewLine & ex.Message,
                                                       "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            ' Errors from TutupDB are swallowed so they cannot replace the load outcome.
            Try
                TutupDB()
            Catch
            End Try
        End Try

        CboBukuBesarAkun.Properties.Items.Clear()
        For Each row As DataRow In dtAkun.Rows
            Dim kodeAkun As String = Convert.ToString(row("kodeakun")).Trim()
            Dim namaAkun As String = Convert.ToString(row("namaakun")).Trim()
            ' Rows with blank codes are skipped. A stored code no longer listed by the msakun
            ' query gets no item, so it is not written back on the next save.
            If kodeAkun = "" Then Continue For

            CboBukuBesarAkun.Properties.Items.Add(
                New DevExpress.XtraEditors.Controls.CheckedListBoxItem(kodeAkun, namaAkun,
                    If(selectedSet.Contains(kodeAkun), CheckState.Checked, CheckState.Unchecked)))
        Next
    End Sub

    Private Sub UpdateBukuBesarAkunState()
        Dim enabled As Boolean = CheckEdit4.Checked
        LabelControlBukuBesarAkun.Enabled = enabled
        CboBukuBesarAkun.Enabled = enabled
    End Sub

    Private Function GetSelectedBukuBesarKodeAkun() As List(Of String)
        Dim hasil As New List(Of String)

        ' Items are visited in checklist order, which becomes the urut sequence on save.
        For Each item As DevExpress.XtraEditors.Controls.CheckedListBoxItem In CboBukuBesarAkun.Properties.Items
            If item.CheckState = CheckState.Checked Then
                Dim kodeAkun As String = Convert.ToString(item.Value).Trim()
                If kodeAkun <> "" Then hasil.Add(kodeAkun)
            End If
        Next

        Return hasil
    End Function

    Private Function SimpanPilihanBukuBesarAkun() As Boolean
        Dim selectedKodeAkun As List(Of String) = GetSelectedBukuBesarKodeAkun()

        Try
            bukaDB()

            ' The delete and all inserts share one transaction, so a failure partway leaves the
            ' previous selection in place.
            Using trans As MySqlTransaction = sqlConnection.BeginTransaction()
                Try
                    Using cmdDelete As New MySqlCommand("DELETE FROM mslaporanharian_bukubesar", sqlConnection, trans)
                        cmdDelete.ExecuteNonQuery()
                    End Using

                    ' urut counts from 1 in checklist order, e.g. three checked accounts are
                    ' stored as 1, 2 and 3.
                    Dim urut As Integer = 1
                    For Each kodeAkun As String In selectedKodeAkun
                        Using cmdInsert As New MySqlCommand("INSERT INTO mslaporanharian_bukubesar(kodeakun, urut, tanggalcreated, tanggaledit) VALUES(@kodeakun, @urut, NOW(), NOW())", sqlConnection, trans)
                            cmdInsert.Parameters.AddWithValue("@kodeakun", kodeAkun)
                            cmdInsert.Parameters.AddWithValue("@urut", urut)
                            cmdInsert.ExecuteNonQuery()
                        End Using
                        urut += 1
                    Next

                    trans.Commit()
                Catch
                    Try
                        ' A failed rollback is ignored, so the original exception is rethrown to
                        ' the outer handler, which shows it and returns False.
                        trans.Rollback()
                    Catch
                    End Try
                    Throw
                End Try
            End Using

            ' Also reached with an empty selection, which leaves the table with no rows.
            Return True
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, "Gagal menyimpan pilihan akun Buku Besar Harian." & Environment.NewLine & ex.Message,
                                                       "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Function
End Class
