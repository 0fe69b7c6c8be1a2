Imports MySql.Data.MySqlClient

''' <summary>
''' Picks one pelanggan for the subsidiary ledger (PIUTANG) and opens FBUKUBESARPEMBANTUPIUTANGUSAHA filtered to that pelanggan.
''' The list sets LookUpEdit1 after showing this form.
''' </summary>
Public Class FFILTERBUKUBESARPEMBANTUPIUTANG

    Sub isilookup()
        Dim dt As New DataTable
        Try
            Call bukaDB()
            Using da As New MySqlDataAdapter("select kodepelanggan, namapelanggan from mspelanggan where ifnull(dlt,'0') = '0' order by namapelanggan", sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Call TutupDB()
        End Try
        With LookUpEdit1
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = "kodepelanggan"
            .Properties.DisplayMember = "namapelanggan"
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
    End Sub

    Private Sub FFILTERBUKUBESARPEMBANTUPIUTANG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        isilookup()
    End Sub

    Private Sub btntampil_Click(sender As Object, e As EventArgs) Handles btntampil.Click
        Dim kode As String = Convert.ToString(LookUpEdit1.EditValue).Trim()
        If kode = "" Then
            MsgBox("Pilih pelanggan dulu.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim f As New FBUKUBESARPEMBANTUPIUTANGUSAHA()
        f.MdiParent = Me.MdiParent
        f.Show()
        ' The ledger works per account; its pelanggan and document views are narrowed to the chosen
        ' pelanggan.
        Dim filter As String = "[kodepelanggan] = '" & kode.Replace("'", "''") & "'"
        Try
            f.viewPelanggan.ActiveFilterString = filter
            f.viewDokumen.ActiveFilterString = filter
        Catch
        End Try
        f.Focus()
        Me.Close()
    End Sub

    Private Sub btnkeluar_Click(sender As Object, e As EventArgs) Handles btnkeluar.Click
        Me.Close()
    End Sub

End Class
