Imports MySql.Data.MySqlClient

''' <summary>
''' Picks one supplier for the subsidiary ledger (HUTANG) and opens FBUKUBESARPEMBANTUHUTANGUSAHA filtered to that supplier.
''' The list sets LookUpEdit1 after showing this form.
''' </summary>
Public Class FFILTERBUKUBESARPEMBANTUHUTANG

    Sub isilookup()
        Dim dt As New DataTable
        Try
            Call bukaDB()
            Using da As New MySqlDataAdapter("select kodesupplier, namasupplier from mssupplier where ifnull(dlt,'0') = '0' order by namasupplier", sqlConnection)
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
            .Properties.ValueMember = "kodesupplier"
            .Properties.DisplayMember = "namasupplier"
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
    End Sub

    Private Sub FFILTERBUKUBESARPEMBANTUHUTANG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        isilookup()
    End Sub

    Private Sub btntampil_Click(sender As Object, e As EventArgs) Handles btntampil.Click
        Dim kode As String = Convert.ToString(LookUpEdit1.EditValue).Trim()
        If kode = "" Then
            MsgBox("Pilih supplier dulu.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim f As New FBUKUBESARPEMBANTUHUTANGUSAHA()
        f.MdiParent = Me.MdiParent
        f.Show()
        ' The ledger works per account; its supplier and document views are narrowed to the chosen
        ' supplier.
        Dim filter As String = "[kodesupplier] = '" & kode.Replace("'", "''") & "'"
        Try
            f.viewSupplier.ActiveFilterString = filter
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
