' Maintains the company settings form. On load it fills the fields from Perusahaan.ini and
' footnote.ini, the logo from table msperusahaan, the tax rate and method from table msppn, and
' the quantity decimal places. Saving passes the same fields to the save helpers, stores the tax
' settings, normalizes and saves the decimal places, then upserts the single msperusahaan row with
' id 1. Each database step opens the shared connection with bukaDB and closes it with TutupDB. The
' flag msPpnLoadFailed, set during load, is read during save.
Imports System.Data.OleDb
Imports System.Globalization
Imports System.IO
Imports MySql.Data.MySqlClient
Public Class FSETUPPERUSAHAAN
    Public dt As DataTable
    ''' <summary>
    ''' Set only when LoadMsPpn fails; Button1_Click then skips saveMsppn so fallback values never
    ''' overwrite the stored tax settings.
    ''' </summary>
    Private msPpnLoadFailed As Boolean = False

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim result As DialogResult
        result = DevExpress.XtraEditors.XtraMessageBox.Show("Yakin Ingin Keluar Dari Setting Perusahaan?", "Exit", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If (result = DialogResult.Yes) Then
            Me.Close()
        End If
    End Sub


    Private Sub FSETUPPERUSAHAAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        sr = File.OpenText(myPath + "Perusahaan.ini")
        ' Each pass reads four lines, so the fields end with the file's last group of four lines.
        Do While sr.Peek() <> -1
            TextBox1.Text = sr.ReadLine.Trim
            TextBox2.Text = sr.ReadLine.Trim
            TextBox3.Text = sr.ReadLine.Trim
            TextBox4.Text = sr.ReadLine.Trim
        Loop
        sr.Close()

        sr = File.OpenText(myPath + "footnote.ini")
        ' The loop overwrites TextBox5 on every line, so only the file's last line remains.
        Do While sr.Peek() <> -1
            TextBox5.Text = sr.ReadLine.Trim
        Loop
        sr.Close()

        muncullogo()
        ' Gives the method list a selection before LoadMsPpn runs, so it keeps this one when msppn
        ' has no row with id 1.
        ComboBox1.SelectedIndex = 0
        LoadMsPpn()
        TextBox7.Text = LoadQtyDecimalPlaces().ToString()


    End Sub

    Private Sub LoadMsPpn()
        Try
            bukaDB()

            ' Creates the table on a new database so the SELECT below does not fail.
            Using cmd As New MySqlCommand("CREATE TABLE IF NOT EXISTS msppn (id int(11) NOT NULL, ppn decimal(18,2) NULL DEFAULT 0, metodeppn varchar(20) NULL DEFAULT 'INCLUSIVE', PRIMARY KEY (id)) ENGINE=InnoDB", sqlConnection)
                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New MySqlCommand("SELECT IFNULL(ppn,0) AS ppn, IFNULL(metodeppn,'INCLUSIVE') AS metodeppn FROM msppn WHERE id=1 LIMIT 1", sqlConnection)
                Using dr As MySqlDataReader = cmd.ExecuteReader()
                    If dr.Read() Then
                        Dim ppn As Decimal = 0D
                        ' If the text does not parse, ppn stays 0.
                        Decimal.TryParse(Convert.ToString(dr("ppn")), ppn)
                        ' Invariant "0.##" drops trailing zeros, so 11.00 shows as "11" and 12.50
                        ' as "12.5".
                        TextBox6.Text = ppn.ToString("0.##", CultureInfo.InvariantCulture)

                        Dim metodePpn As String = NormalizeMetodePpn(Convert.ToString(dr("metodeppn")), ppn)
                        ComboBox1.SelectedItem = metodePpn
                    End If
                End Using
            End Using
        Catch ex As Exception
            ' Clears the form to no tax. The flag stops these values from being saved later.
            msPpnLoadFailed = True
            TextBox6.Text = "0"
            ComboBox1.SelectedItem = "TANPA PPN"
            PopupHelper.Show("Pengaturan PPN gagal dimuat, sehingga PPN tidak akan disimpan." & Environment.NewLine & Environment.NewLine & ex.Message, "Peringatan", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            ' Closing has its own Try so a failure here cannot escape from the Finally.
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing when the text is not valid Base64 or the bytes are not an image.
    ''' </summary>
    Function Base64toImage(ByVal base64string As String) As Image
        Try
            Dim imgbyte As Byte() = Convert.FromBase64String(base64string)
            Dim ms As New MemoryStream(imgbyte, 0, imgbyte.Length)
            ms.Write(imgbyte, 0, imgbyte.Length)
            Return Image.FromStream(ms, True)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Sub muncullogo()
        bukaDB()
        Try
            Using cmd As New MySqlCommand("CREATE TABLE IF NOT EXISTS msperusahaan (namaperusahaan varchar(100) NULL, alamatperusahaan varchar(500) NULL, telpperusahaan varchar(30) NULL, emailperusahaan varchar(50) NULL, footnote varchar(500) NULL, logo longblob NULL, id int(11) NOT NULL, PRIMARY KEY (id)) ENGINE=InnoDB", sqlConnection)
                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New MySqlCommand("select logo from msperusahaan where id = 1 limit 1", sqlConnection)
                Dim result As Object = cmd.ExecuteScalar()
                ' ExecuteScalar gives Nothing when there is no row with id 1, and DBNull when the
                ' logo column is empty.
                If result Is Nothing OrElse IsDBNull(result) Then
                    PictureBox1.BackgroundImage = Nothing
                Else
                    Dim ImageData As Byte() = CType(result, Byte())
                    ' A zero-length blob is treated the same as no logo.
                    If ImageData IsNot Nothing AndAlso ImageData.Length > 0 Then
                        Using ms As New MemoryStream(ImageData), imageSource As Image = Image.FromStream(ms)
                            PictureBox1.BackgroundImageLayout = ImageLayout.Stretch
                            ' Image.FromStream needs its stream for the life of the image, so a
                            ' pixel copy is taken before the Using block disposes both.
                            PictureBox1.BackgroundImage = New Bitmap(imageSource)
                        End Using
                    Else
                        PictureBox1.BackgroundImage = Nothing
                    End If
                End If
            End Using
        Catch ex As Exception
            ' Any read or decode error just leaves the form without a logo.
            PictureBox1.BackgroundImage = Nothing
        Finally
            TutupDB()
        End Try

    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If savePerusahaan(TextBox1.Text.Trim, TextBox2.Text.Trim, TextBox3.Text.Trim, TextBox4.Text.Trim) = True Then
            PopupHelper.Show("Koneksi telah disimpan..!!", "Sukses", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        If savefootnote(TextBox5.Text.Trim) = True Then
            PopupHelper.Show("Koneksi telah disimpan..!!", "Sukses", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Dim ppn As Decimal = 0D
        Dim ppnText As String = TextBox6.Text
        ' The current culture is tried first, then invariant. With a comma decimal separator
        ' "11.5" fails the first parse, because Float allows no group separators, and the retry
        ' gives 11.5. If both fail, ppn is 0.
        If Not Decimal.TryParse(ppnText, NumberStyles.Float, CultureInfo.CurrentCulture, ppn) Then
            Decimal.TryParse(ppnText, NumberStyles.Float, CultureInfo.InvariantCulture, ppn)
        End If

        Dim metodeppnText As String = "TANPA PPN"
        If ComboBox1.SelectedItem IsNot Nothing Then
            metodeppnText = ComboBox1.SelectedItem.ToString()
        End If
        metodeppnText = NormalizeMetodePpn(metodeppnText, ppn)

        ' With no tax, the rate is forced to 0 and shown that way.
        If metodeppnText = "TANPA PPN" Then
            ppn = 0
            TextBox6.Text = "0"
        End If

        If Not msPpnLoadFailed AndAlso saveMsppn(ppn, metodeppnText) = True Then
            ' The captions on the main form are rebuilt after cekppn runs. Errors there are
            ' ignored so the rest of the save still runs.
            Try
                Form1.cekppn()
                Form1.BRPPN.Caption = Format(dasarppn, "N") & " %"
                Form1.BRMETODEPPN.Caption = "( " & metodeppn & " )"
            Catch
            End Try
        End If

        Dim qtyDecimalPlaces As Integer = NormalizeQtyDecimalPlaces(TextBox7.Text)
        ' Writes the normalized value back so the box shows what was stored.
        TextBox7.Text = qtyDecimalPlaces.ToString()
        If Not SaveQtyDecimalPlaces(qtyDecimalPlaces) Then
            PopupHelper.Show("Banyak desimal qty gagal disimpan.", "Gagal", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf Not String.IsNullOrWhiteSpace(qtydecimalplaceschemasyncmessage) Then
            PopupHelper.Show("Banyak desimal qty tersimpan, tetapi ada schema qty yang belum berhasil diperbarui." & Environment.NewLine & Environment.NewLine & qtydecimalplaceschemasyncmessage, "Peringatan", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        Try
            bukaDB()
            EnsureMsPerusahaanSchema()
            Dim logoValue As Object = DBNull.Value
            ' muncullogo only sets BackgroundImage, so Image stays Nothing unless a new file was
            ' chosen. @logo is then DBNull and COALESCE keeps the stored logo.
            If PictureBox1.Image IsNot Nothing Then
                Using ms As New MemoryStream()
                    PictureBox1.Image.Save(ms, Imaging.ImageFormat.Jpeg)
                    logoValue = ms.ToArray()
                End Using
            End If
            ' The upsert keeps a single settings row: id 1 is inserted once and updated on every
            ' later save.
            sqlCommand = New MySqlCommand("INSERT INTO msperusahaan (id, namaperusahaan, alamatperusahaan, telpperusahaan, emailperusahaan, footnote, logo) VALUES (@id, @namaperusahaan, @alamatperusahaan, @telpperusahaan, @emailperusahaan, @footnote, @logo) ON DUPLICATE KEY UPDATE namaperusahaan=@namaperusahaan, alamatperusahaan=@alamatperusahaan, telpperusahaan=@telpperusahaan, emailperusahaan=@emailperusahaan, footnote=@footnote, logo=COALESCE(@logo, logo)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@namaperusahaan", TextBox1.Text)
            sqlCommand.Parameters.AddWithValue("@alamatperusahaan", TextBox2.Text)
            sqlCommand.Parameters.AddWithValue("@telpperusahaan", TextBox3.Text)
            sqlCommand.Parameters.AddWithValue("@emailperusahaan", TextBox4.Text)
            sqlCommand.Parameters.AddWithValue("@footnote", TextBox5.Text)
            sqlCommand.Parameters.AddWithValue("@logo", logoValue)
            sqlCommand.Parameters.AddWithValue("@id", 1)
            sqlCommand.ExecuteNonQuery()

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            TutupDB()
        End Try
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        PictureBox1.Show()
        With OpenFileDialog1
            .InitialDirectory = "C:\Users\operator\Downloads"
            .Filter = "JPEGs|*.jpg|GIFs|*.gif|Bitmaps|*.bmp|AllFiles|*.*"
            .FilterIndex = 1
        End With
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            With Me.PictureBox1
                Dim oldImage As System.Drawing.Image = .Image
                ' The new image is assigned before the old one is disposed, so the control never
                ' holds a disposed image.
                .Image = System.Drawing.Image.FromFile(OpenFileDialog1.FileName)
                If oldImage IsNot Nothing Then oldImage.Dispose()
                .SizeMode = PictureBoxSizeMode.StretchImage
            End With
        End If

        ' The green button marks that a logo was picked during this session.
        SimpleButton1.BackColor = Color.LimeGreen


    End Sub
End Class
