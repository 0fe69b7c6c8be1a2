' Fills the setup form's account-code editors from the mssetupakun table, and offers a helper that
' runs a statement returning no rows. Each loader runs one query per setting, keyed by the form
' name (PENJUALAN, PEMBELIAN or RETUR PEMBELIAN) and by the setting's label, and copies the
' kodeakun column into one editor. Every query reuses the shared sqlConnection, sqlCommand and
' sqlReader. Each query opens the connection with bukaDB and closes it with TutupDB. So only one
' reader is live at a time, and each lookup starts from a fresh open.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient

Partial Public Class FSETUPAKUNTRANSAKSI
    Inherits DevExpress.XtraEditors.XtraForm

    'EXECQUERY BARU
    Private Function ExecNonQuery(query As String) As Boolean
        Try
            ' Tutup reader jika masih terbuka
            If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            bukaDB()
            ' This command is local and disposed by Using even when execution throws, so the
            ' shared sqlCommand keeps the text the loaders last gave it.
            Using cmd As New MySqlCommand(query, sqlConnection)
                cmd.ExecuteNonQuery()
            End Using

            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        Finally
            TutupDB()
        End Try
    End Function

    ''' <summary>
    ''' Loads four sales settings in order: expense, tax, discount and payment codes. Each lookup
    ''' sits in its own Try, so a failure in one still lets the later ones run.
    ''' </summary>
    Sub ISIAKUNPENJUALAN()
        Try
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select * from mssetupakun where form = 'PENJUALAN' and deskripsi = 'KODE AKUN BIAYA'"
            sqlReader = sqlCommand.ExecuteReader
            ' Each Read overwrites the editor, so the last matching row wins. For example, rows
            ' with kodeakun 5100 then 5200 leave 5200 shown. With no matching row the editor keeps
            ' its earlier value.
            If sqlReader.HasRows Then
                Do While sqlReader.Read
                    TXTKDAKUNBIAYAPJ.EditValue = sqlReader.Item("kodeakun")
                Loop
            End If
            ' Closing inside the Try ends this lookup's connection before the next block calls
            ' bukaDB again.
            TutupDB()
        Catch ex As Exception
            ' The connection is closed before the message box is shown, and control then falls
            ' through to the next lookup.
            TutupDB()
            MsgBox(ex.ToString)
        End Try

        Try
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select * from mssetupakun where form = 'PENJUALAN' and deskripsi = 'KODE AKUN PPN'"
            sqlReader = sqlCommand.ExecuteReader
            If sqlReader.HasRows Then
                Do While sqlReader.Read
                    TXTKDAKUNPPNPJ.EditValue = sqlReader.Item("kodeakun")
                Loop
            End If
            TutupDB()
        Catch ex As Exception
            TutupDB()
            MsgBox(ex.ToString)
        End Try

        Try
            bukaDB()
            ' With the MySQL client, a connection that still has an open reader refuses a new
            ' ExecuteReader. So any reader left open is closed before this query.
            If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select * from mssetupakun where form = 'PENJUALAN' and deskripsi = 'KODE AKUN POTONGAN'"
            ' The reader replaces the shared sqlReader, which ExecNonQuery also checks and closes
            ' before it runs.
            sqlReader = sqlCommand.ExecuteReader
            If sqlReader.HasRows Then
                Do While sqlReader.Read
                    TXTKDAKUNPOTONGANPJ.EditValue = sqlReader.Item("kodeakun")
                Loop
            End If
            TutupDB()
        Catch ex As Exception
            TutupDB()
            MsgBox(ex.ToString)
        End Try

        Try
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select * from mssetupakun where form = 'PENJUALAN' and deskripsi = 'KODE AKUN BAYAR'"
            sqlReader = sqlCommand.ExecuteReader
            If sqlReader.HasRows Then
                Do While sqlReader.Read
                    TXTKDAKUNBYRPJ.EditValue = sqlReader.Item("kodeakun")
                Loop
            End If
            TutupDB()
        Catch ex As Exception
            TutupDB()
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Purchase settings go to LookUpEdit3 for the expense code, LookUpEdit2 for the tax code,
    ''' TXTKDAKUNPOTONGANPB for the discount code and LookUpEdit1 for the payment code (the boxes
    ''' beside the labels KODE AKUN BIAYA and KODE AKUN BAYAR, as the save writes them). The same
    ''' rules apply as for sales: one Try per lookup, and the last matching row wins.
    ''' </summary>
    Sub ISIAKUNPEMBELIAN()
        Try
            ' Each purchase lookup opens its own connection, just as the sales loader does, so the
            ' two loaders can be called in either order.
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select * from mssetupakun where form = 'PEMBELIAN' and deskripsi = 'KODE AKUN BIAYA'"
            sqlReader = sqlCommand.ExecuteReader
            If sqlReader.HasRows Then
                Do While sqlReader.Read
                    LookUpEdit3.EditValue = sqlReader.Item("kodeakun")
                Loop
            End If
            TutupDB()
        Catch ex As Exception
            TutupDB()
            MsgBox(ex.ToString)
        End Try

        Try
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select * from mssetupakun where form = 'PEMBELIAN' and deskripsi = 'KODE AKUN PPN'"
            sqlReader = sqlCommand.ExecuteReader
            If sqlReader.HasRows Then
                Do While sqlReader.Read
                    LookUpEdit2.EditValue = sqlReader.Item("kodeakun")
                Loop
            End If
            TutupDB()
        Catch ex As Exception
            TutupDB()
            MsgBox(ex.ToString)
        End Try

        Try
            bukaDB()
            ' As in the sales loader, a still-open reader is closed so that this ExecuteReader can
            ' run on the connection.
            If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select * from mssetupakun where form = 'PEMBELIAN' and deskripsi = 'KODE AKUN POTONGAN'"
            sqlReader = sqlCommand.ExecuteReader
            If sqlReader.HasRows Then
                Do While sqlReader.Read
                    TXTKDAKUNPOTONGANPB.EditValue = sqlReader.Item("kodeakun")
                Loop
            End If
            ' An exception from TutupDB here lands in the Catch, which calls TutupDB a second time
            ' before the message is shown.
            TutupDB()
        Catch ex As Exception
            TutupDB()
            MsgBox(ex.ToString)
        End Try

        Try
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select * from mssetupakun where form = 'PEMBELIAN' and deskripsi = 'KODE AKUN BAYAR'"
            sqlReader = sqlCommand.ExecuteReader
            If sqlReader.HasRows Then
                Do While sqlReader.Read
                    LookUpEdit1.EditValue = sqlReader.Item("kodeakun")
                Loop
            End If
            TutupDB()
        Catch ex As Exception
            TutupDB()
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the purchase-return settings: the expense code into LookUpEdit4, the tax code into
    ''' LookUpEdit5 and the payment code into LookUpEdit6. These are three separate Try blocks under
    ''' the same last-row-wins rule.
    ''' </summary>
    Sub ISIAKUNRETURPEMBELIAN()
        Try
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select * from mssetupakun where form = 'RETUR PEMBELIAN' and deskripsi = 'KODE AKUN BIAYA'"
            sqlReader = sqlCommand.ExecuteReader
            If sqlReader.HasRows Then
                Do While sqlReader.Read
                    LookUpEdit4.EditValue = sqlReader.Item("kodeakun")
                Loop
            End If
            TutupDB()
        Catch ex As Exception
            TutupDB()
            MsgBox(ex.ToString)
        End Try

        Try
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select * from mssetupakun where form = 'RETUR PEMBELIAN' and deskripsi = 'KODE AKUN PPN'"
            sqlReader = sqlCommand.ExecuteReader
            If sqlReader.HasRows Then
                Do While sqlReader.Read
                    LookUpEdit5.EditValue = sqlReader.Item("kodeakun")
                Loop
            End If
            TutupDB()
        Catch ex As Exception
            TutupDB()
            MsgBox(ex.ToString)
        End Try

        Try
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            ' This method makes no discount lookup, so no editor is filled from a POTONGAN row for
            ' returns.
            sqlCommand.CommandText = "select * from mssetupakun where form = 'RETUR PEMBELIAN' and deskripsi = 'KODE AKUN BAYAR'"
            sqlReader = sqlCommand.ExecuteReader
            If sqlReader.HasRows Then
                Do While sqlReader.Read
                    LookUpEdit6.EditValue = sqlReader.Item("kodeakun")
                Loop
            End If
            ' This closes the last lookup, so the connection is closed when the method returns
            ' normally.
            TutupDB()
        Catch ex As Exception
            TutupDB()
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
