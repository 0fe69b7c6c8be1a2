Imports MySql.Data.MySqlClient

''' <summary>
''' Edits the shipping company (ekspedisi) and shipping date of one sales invoice (FLISTPENJUALAN
''' EDIT EKSPEDISI). The companies already used for the same customer are offered in the list.
''' </summary>
Public Class FEDITEKSPEDISI
    ''' <summary>
    ''' Trimmed codes, empty until the caller sets them; TampilkanData and Button1 read only these.
    ''' </summary>
    Private _kodeSi As String = ""
    Private _kodePelanggan As String = ""

    ''' <summary>
    ''' The caller sets both codes before Show; an instance already open is reloaded.
    ''' </summary>
    Public Property KodeSiDipilih As String
        Get
            Return _kodeSi
        End Get
        Set(value As String)
            ' Before the form is visible, Load does the first fill; afterwards each setter
            ' reloads, so setting both codes reloads twice.
            _kodeSi = If(value, "").Trim()
            If Visible Then TampilkanData()
        End Set
    End Property

    Public Property KodePelangganDipilih As String
        Get
            Return _kodePelanggan
        End Get
        Set(value As String)
            _kodePelanggan = If(value, "").Trim()
            If Visible Then TampilkanData()
        End Set
    End Property

    ''' <summary>
    ''' Resets the controls first, so a failed or empty query leaves blanks and today's date rather
    ''' than another invoice's values.
    ''' </summary>
    Sub TampilkanData()
        lblkodesi.Text = _kodeSi
        cboekspedisi.Items.Clear()
        cboekspedisi.Text = ""
        DateTimePicker1.Value = Now
        Try
            bukaDB()
            ' Offers each distinct non-blank company already used on this customer's invoices, in
            ' alphabetical order.
            Using cmd As New MySqlCommand("select distinct ekspedisi from trsiheader where kodepelanggan = @kodepelanggan and ifnull(ekspedisi,'') <> '' order by ekspedisi", sqlConnection)
                cmd.Parameters.AddWithValue("@kodepelanggan", _kodePelanggan)
                Using rd = cmd.ExecuteReader()
                    While rd.Read()
                        cboekspedisi.Items.Add(Convert.ToString(rd(0)))
                    End While
                End Using
            End Using
            ' An invoice that is not found leaves the reset values; a NULL shipping date keeps
            ' Now.
            Using cmd As New MySqlCommand("select ekspedisi, tanggalekspedisi from trsiheader where kodesi = @kodesi", sqlConnection)
                cmd.Parameters.AddWithValue("@kodesi", _kodeSi)
                Using rd = cmd.ExecuteReader()
                    If rd.Read() Then
                        cboekspedisi.Text = Convert.ToString(rd("ekspedisi"))
                        If Not IsDBNull(rd("tanggalekspedisi")) Then DateTimePicker1.Value = Convert.ToDateTime(rd("tanggalekspedisi"))
                    End If
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            TutupDB()
        End Try
    End Sub

    Private Sub FEDITEKSPEDISI_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TampilkanData()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Nothing is saved without an invoice code.
        If _kodeSi = "" Then Exit Sub
        Try
            bukaDB()
            Using cmd As New MySqlCommand("update trsiheader set ekspedisi = @ekspedisi, tanggalekspedisi = @tanggalekspedisi, tanggaledit = now() where kodesi = @kodesi", sqlConnection)
                cmd.Parameters.AddWithValue("@ekspedisi", cboekspedisi.Text.Trim())
                ' Only the date part is stored, as yyyy-MM-dd, while tanggaledit takes the
                ' server's now().
                cmd.Parameters.AddWithValue("@tanggalekspedisi", Format(DateTimePicker1.Value, "yyyy-MM-dd"))
                cmd.Parameters.AddWithValue("@kodesi", _kodeSi)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        Finally
            TutupDB()
        End Try
        ' Refreshes an open sales list so it shows the new values; this runs only on success,
        ' because the Catch exits first.
        AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTPENJUALAN))
        Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Close()
    End Sub

End Class
