' Fills this setup form's account-code editors from the mssetupakun table, copying the kodeakun
' column of the row matching a given form and deskripsi pair into the matching editor's EditValue.
' Every query goes through the shared sqlCommand, sqlConnection and sqlReader members, so the
' queries run strictly one after another and each one overwrites sqlReader. bukaDB is called
' before every query, and TutupDB is called at the end of the Try blocks and in their Catch
' handlers. A lookup that returns no rows leaves its editor unchanged. Errors inside a Try/Catch
' are shown in a message box and the method continues with its next block, while queries outside
' any Catch let the exception reach the caller.
Imports DevExpress.Data
Imports DevExpress.DataAccess.Sql
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraPrinting.Native.LayoutAdjustment

Partial Public Class FSETUPAKUNTRANSAKSI
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Loads the 'RETUR PENJUALAN' account codes and then the 'PEMBAYARAN HUTANG' and 'PEMBAYARAN
    ''' PIUTANG' codes. Each of the first three queries has its own Try, so a failure in one is
    ''' reported and the next one still runs.
    ''' </summary>
    Public Sub ISIAKUNRETURPENJUALAN()

        'ISI KODE AKUN RETURR PENJUALAN
        Try
            bukaDB()

            ' The one shared command object is given its connection, type and text again before
            ' each query, because every lookup in these methods reuses it.
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            ' The form and deskripsi literals must match the stored row exactly; if they don't, no
            ' row comes back and TXTKDAKUNRETURRPJ keeps whatever it already held.
            sqlCommand.CommandText = "select * from mssetupakun where form = 'RETUR PENJUALAN' and deskripsi = 'KODE AKUN RETUR'"
            sqlReader = sqlCommand.ExecuteReader

            If sqlReader.HasRows Then
                While sqlReader.Read

                    ' Each Read overwrites EditValue, so when several rows match, the editor ends
                    ' with the last one read. For example, rows with kodeakun 4101 and then 4102
                    ' leave 4102. There is no ORDER BY, so the database decides which row comes
                    ' last.
                    TXTKDAKUNRETURRPJ.EditValue = sqlReader.Item("kodeakun")

                End While
            End If
            TutupDB()
        Catch ex As Exception
            ' TutupDB is called on the error path too, so the block ends the same way whether the
            ' query succeeded or failed.
            TutupDB()
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
        End Try


        'ISI KODE AKUN PPN RETUR PENJUALAN
        Try
            bukaDB()

            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select * from mssetupakun where form = 'RETUR PENJUALAN' and deskripsi = 'KODE AKUN PPN'"
            sqlReader = sqlCommand.ExecuteReader

            If sqlReader.HasRows Then
                While sqlReader.Read

                    TXTKDAKUNPPNRPJ.EditValue = sqlReader.Item("kodeakun")

                End While
            End If
            TutupDB()
        Catch ex As Exception
            TutupDB()
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
        End Try


        'ISI KODE AKUN BIAYA RETUR PENJUALAN
        Try
            bukaDB()

            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select * from mssetupakun where form = 'RETUR PENJUALAN' and deskripsi = 'KODE AKUN BIAYA'"
            sqlReader = sqlCommand.ExecuteReader

            If sqlReader.HasRows Then
                While sqlReader.Read

                    TXTKDAKUNBIAYARPJ.EditValue = sqlReader.Item("kodeakun")

                End While
            End If
            TutupDB()
        Catch ex As Exception
            TutupDB()
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
        End Try


        'PEMBAYARAN HUTANG
        Try
            ' These four queries share a single Try. If, say, the second query throws, the third
            ' and fourth are skipped and the two PIUTANG editors are not filled.
            bukaDB()
            ' Closes a reader still open from the earlier blocks before the shared command runs
            ' again. The nested checks cover both a reader that was never created and one that is
            ' already closed.
            If Not sqlReader Is Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()

            bukaDB()

            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select * from mssetupakun where form = 'PEMBAYARAN HUTANG' and deskripsi = 'KODE AKUN POTONGAN'"
            sqlReader = sqlCommand.ExecuteReader

            If sqlReader.HasRows Then
                While sqlReader.Read
                    TXTKODEAKUNPOTPELUNASANHUTANG.EditValue = sqlReader.Item("kodeakun")
                End While
            End If

            ' The reader is closed between queries so that only one reader is open on the shared
            ' connection when ExecuteReader runs again.
            If Not sqlReader Is Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
            bukaDB()

            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select * from mssetupakun where form = 'PEMBAYARAN HUTANG' and deskripsi = 'KODE AKUN BIAYA'"
            sqlReader = sqlCommand.ExecuteReader

            If sqlReader.HasRows Then
                While sqlReader.Read
                    TXTKODEAKUNBIAYAPELUNASANHUTANG.EditValue = sqlReader.Item("kodeakun")
                End While
            End If

            If Not sqlReader Is Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()

            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            ' The same 'KODE AKUN POTONGAN' and 'KODE AKUN BIAYA' pair is read here for
            ' 'PEMBAYARAN PIUTANG', filling the receivable-side editors.
            sqlCommand.CommandText = "select * from mssetupakun where form = 'PEMBAYARAN PIUTANG' and deskripsi = 'KODE AKUN POTONGAN'"
            sqlReader = sqlCommand.ExecuteReader

            If sqlReader.HasRows Then
                While sqlReader.Read
                    TXTKODEAKUNPOTONGANPIUTANG.EditValue = sqlReader.Item("kodeakun")
                End While
            End If

            If Not sqlReader Is Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
            bukaDB()

            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select * from mssetupakun where form = 'PEMBAYARAN PIUTANG' and deskripsi = 'KODE AKUN BIAYA'"
            sqlReader = sqlCommand.ExecuteReader

            If sqlReader.HasRows Then
                While sqlReader.Read
                    TXTKODEAKUNBIAYAPIUTANG.EditValue = sqlReader.Item("kodeakun")
                End While
            End If


            ' TutupDB is called once, after all four queries, rather than after each one.
            TutupDB()
        Catch ex As Exception
            TutupDB()
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
        End Try


        Try
            bukaDB()

            TutupDB()
        Catch ex As Exception
            TutupDB()
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
        End Try

        Try
            bukaDB()

            TutupDB()
        Catch ex As Exception
            TutupDB()
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
        End Try

        Try
            bukaDB()

            TutupDB()
        Catch ex As Exception
            TutupDB()
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
        End Try

        Try
            bukaDB()

            TutupDB()
        Catch ex As Exception
            TutupDB()
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
        End Try

        Try
            bukaDB()

            TutupDB()
        Catch ex As Exception
            TutupDB()
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Loads the cashier cash and credit account codes. The two queries at the end have no Catch,
    ''' so their exceptions reach the caller instead of a message box.
    ''' </summary>
    Public Sub ISIAKUNKASIR()

        Try
            bukaDB()

            TutupDB()
        Catch ex As Exception
            TutupDB()
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
        End Try


        Try
            bukaDB()

            TutupDB()
        Catch ex As Exception
            TutupDB()
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
        End Try


        Try
            bukaDB()

            TutupDB()
        Catch ex As Exception
            TutupDB()
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
        End Try

        Try
            bukaDB()

            TutupDB()
        Catch ex As Exception
            TutupDB()
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
        End Try

        Try
            bukaDB()

            TutupDB()
        Catch ex As Exception
            TutupDB()
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
        End Try


        Try
        ' A reader left open by another method on the shared members is closed before the first
        ' query.
        If Not sqlReader Is Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select * from mssetupakun where form = 'KASIR' and deskripsi = 'KODE AKUN TUNAI'"
        sqlReader = sqlCommand.ExecuteReader

        If sqlReader.HasRows Then
            While sqlReader.Read
                ' With no matching row, LOOKUPAKUNTUNAI keeps its previous value; with several,
                ' the last row read wins.
                LOOKUPAKUNTUNAI.EditValue = sqlReader.Item("kodeakun")
            End While
        End If

        ' The first reader must be closed before the second ExecuteReader reuses the same command
        ' and connection.
        If Not sqlReader Is Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select * from mssetupakun where form = 'KASIR' and deskripsi = 'KODE AKUN KREDIT'"
        sqlReader = sqlCommand.ExecuteReader

        If sqlReader.HasRows Then
            While sqlReader.Read

                LOOKUPAKUNKREDIT.EditValue = sqlReader.Item("kodeakun")

            End While
        End If

        If Not sqlReader Is Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
        Finally
            ' Finally makes TutupDB run on every exit, including when one of the two queries
            ' throws and the exception propagates.
            TutupDB()
        End Try


    End Sub
    ''' <summary>
    ''' Reads the 'LABA RUGI BERJALAN' account whose deskripsi is 'NERACA' into
    ''' LookUpLabaRugiBerjalan. There is no Try here, so a query error propagates to the caller, and
    ''' the method ends after closing the reader.
    ''' </summary>
    Public Sub ISIAKUNLABARUGI()

        ' Any open reader is closed first, because this method may run right after another one
        ' that used the shared reader.
        If Not sqlReader Is Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
        bukaDB()

        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select * from mssetupakun where form = 'LABA RUGI BERJALAN' and deskripsi = 'NERACA'"
        sqlReader = sqlCommand.ExecuteReader

        If sqlReader.HasRows Then
            While sqlReader.Read
                ' As in the other lookups, repeated rows overwrite each other and the last row
                ' read stays in the editor.
                LookUpLabaRugiBerjalan.EditValue = sqlReader.Item("kodeakun")

            End While
        End If

        If Not sqlReader Is Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()


    End Sub
    ''' <summary>
    ''' Loads the two 'HITUNG FISIK' account codes: deskripsi 'D' goes into LOOKUPAKUNHITUNGFISIKD
    ''' and 'K' into LOOKUPAKUNHITUNGFISIKK. These two queries sit outside any Try, so their errors
    ''' reach the caller instead of a message box.
    ''' </summary>
    Public Sub ISIAKUNHITUNGFISIK()


        Try
            bukaDB()

            TutupDB()
        Catch ex As Exception
            TutupDB()
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
        End Try

        Try
            bukaDB()

            TutupDB()
        Catch ex As Exception
            TutupDB()
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
        End Try


        Try
            bukaDB()

            TutupDB()
        Catch ex As Exception
            TutupDB()
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
        End Try


        Try
            bukaDB()

            TutupDB()
        Catch ex As Exception
            TutupDB()
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
        End Try


        Try
            bukaDB()

            TutupDB()
        Catch ex As Exception
            TutupDB()
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
        End Try


        ' Closes any reader still open before the shared command is reused.
        If Not sqlReader Is Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
        bukaDB()

        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select * from mssetupakun where form = 'HITUNG FISIK' and deskripsi = 'D'"
        sqlReader = sqlCommand.ExecuteReader

        If sqlReader.HasRows Then
            While sqlReader.Read

                LOOKUPAKUNHITUNGFISIKD.EditValue = sqlReader.Item("kodeakun")

            End While
        End If

        ' The 'D' reader is closed before the 'K' query runs on the same command and connection.
        If Not sqlReader Is Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
        bukaDB()

        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select * from mssetupakun where form = 'HITUNG FISIK' and deskripsi = 'K'"
        sqlReader = sqlCommand.ExecuteReader

        If sqlReader.HasRows Then
            While sqlReader.Read

                LOOKUPAKUNHITUNGFISIKK.EditValue = sqlReader.Item("kodeakun")

            End While
        End If

        ' Only the reader is closed here; the method returns without a final TutupDB call.
        If Not sqlReader Is Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()


    End Sub

End Class
