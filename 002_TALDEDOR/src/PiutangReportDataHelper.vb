''' <summary>
''' Builds the data for two receivables reports: balances owed up to a cutoff date, and an aging
''' table. LoadPiutangLaporanTable runs one MySQL query. The query joins open invoices, which have a
''' positive sisa, with unused sales returns, which have a negative sisa. ClampReturRowsByCustomer
''' then trims each customer's returns against that customer's invoice balance and drops any return
''' left empty. LoadPiutangUmurTable takes the clamped table and copies each nonzero row into a new
''' table, putting its balance in exactly one age column. The clamp uses returns in the order the
''' query sorts them: by customer, date and code.
''' </summary>
Module PiutangReportDataHelper

    ''' <summary>
    ''' Null, DBNull and any text that does not parse all give 0.
    ''' </summary>
    Private Function ToDecimalValue(value As Object) As Decimal
        ' Nothing and DBNull are checked first, so ToString never runs on a null reference.
        If value Is Nothing OrElse IsDBNull(value) Then Return 0D
        Dim result As Decimal
        ' The Boolean result of TryParse is ignored because a failed parse leaves result at 0,
        ' which is the fallback the summary promises.
        Decimal.TryParse(value.ToString(), result)
        Return result
    End Function

    ''' <summary>
    ''' Caps each customer's unused returns so that together they never exceed what that customer
    ''' still owes. Rows are grouped by trimmed customer code, ignoring case.
    ''' </summary>
    Private Sub ClampReturRowsByCustomer(dt As DataTable)
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then Return
        If Not dt.Columns.Contains("kodepelanggan") OrElse Not dt.Columns.Contains("sisa") Then Return

        ' Codes are trimmed and compared without case, so "C01" and "c01 " share one pool. Inside
        ' each list, rows keep their table order.
        Dim grouped As New Dictionary(Of String, List(Of DataRow))(StringComparer.OrdinalIgnoreCase)
        For Each row As DataRow In dt.Rows
            Dim kodePelanggan As String = Convert.ToString(row("kodepelanggan")).Trim()
            If Not grouped.ContainsKey(kodePelanggan) Then
                grouped(kodePelanggan) = New List(Of DataRow)()
            End If
            grouped(kodePelanggan).Add(row)
        Next

        Dim rowsToRemove As New List(Of DataRow)
        For Each kvp In grouped
            Dim piutangPool As Decimal = 0D
            Dim returRows As New List(Of DataRow)

            ' Zero or positive sisa adds to the customer's pool, and only negative rows are
            ' treated as returns. The pool therefore counts every invoice of the customer,
            ' whatever its date relative to the return.
            For Each row As DataRow In kvp.Value
                Dim sisa = ToDecimalValue(row("sisa"))
                If sisa >= 0 Then
                    piutangPool += sisa
                Else
                    returRows.Add(row)
                End If
            Next

            Dim remainingPool = piutangPool
            For Each returRow As DataRow In returRows
                ' Returns are offset in query order (oldest return date first) and never beyond
                ' the customer's remaining positive balance. Example: invoices 100 and 50 give a
                ' pool of 150; returns of 120 and 80 become 120 and 30, and any later return
                ' becomes 0.
                Dim totalRetur = Math.Min(Math.Abs(ToDecimalValue(returRow("sisa"))), Math.Max(remainingPool, 0D))
                ' Both returan and sisa are rewritten, so the row shows the capped amount while
                ' sisa stays its negative.
                returRow("returan") = totalRetur
                returRow("sisa") = 0D - totalRetur
                remainingPool -= totalRetur

                ' Return rows from the query always have total and bayar of 0, so a return
                ' squeezed to nothing is dropped rather than shown as an empty line.
                If totalRetur <= 0D AndAlso ToDecimalValue(returRow("total")) = 0D AndAlso ToDecimalValue(returRow("bayar")) = 0D Then
                    rowsToRemove.Add(returRow)
                End If
            Next
        Next

        ' Rows are removed only after every group is processed, so the grouped row lists stay
        ' valid while they are walked.
        For Each row As DataRow In rowsToRemove
            dt.Rows.Remove(row)
        Next

        ' After this the adjusted values are the table's current state with no pending edits.
        dt.AcceptChanges()
    End Sub

    Private Function BuildPiutangLaporanSql() As String
        Return "select src.kodesi, src.kodepelanggan, src.namapelanggan, src.kodesales, src.namasales, src.alamat, " & _
               "src.jalursales, src.tanggalfaktur, src.tanggaljatuhtempo, src.total, src.returan, src.bayar, src.sisa " & _
               "from (" & _
               "select x.kodesi, s.kodepelanggan, p.namapelanggan, IFNULL(s.kodesales,'') as kodesales, " & _
               "IFNULL(ms.namasales,'') as namasales, p.alamat, IFNULL(j.namajalur, IFNULL(p.jalursales,'')) as jalursales, " & _
               "x.tanggalfaktur, x.tanggaljatuhtempo, IFNULL(x.total,0) as total, 0 as returan, IFNULL(b.total_bayar,0) as bayar, " & _
               "GREATEST(IFNULL(x.total,0) - IFNULL(b.total_bayar,0),0) as sisa " & _
               "from vwlistpiutang x " & _
               "inner join trsiheader s on s.kodesi = x.kodesi and ifnull(s.dlt,'0')='0' " & _
               "inner join mspelanggan p on p.kodepelanggan = s.kodepelanggan " & _
               "left join mssales ms on ms.kodesales = IFNULL(s.kodesales,'') " & _
               "left join msjalur j on j.kodejalur = p.jalursales " & _
               "left join (" & _
               "select d.kodesi, sum(ifnull(d.bayar,0) + ifnull(d.potongan,0)) as total_bayar " & _
               "from trshdetail d " & _
               "where ifnull(d.dlt,'0')='0' and not (upper(ifnull(d.status,''))='RETUR' or left(ifnull(d.kodesi,''),2)='SR') " & _
               "group by d.kodesi" & _
               ") b on b.kodesi = x.kodesi " & _
               "where GREATEST(IFNULL(x.total,0) - IFNULL(b.total_bayar,0),0) > 0.01 " & _
               "union all " & _
               "select r.kodesr as kodesi, r.kodepelanggan, p.namapelanggan, IFNULL(r.kodesales,'') as kodesales, " & _
               "IFNULL(s.namasales,'') as namasales, p.alamat, IFNULL(j.namajalur, IFNULL(p.jalursales,'')) as jalursales, " & _
               "r.tanggalfaktur, r.tanggalfaktur as tanggaljatuhtempo, 0 as total, GREATEST(ABS(IFNULL(r.total,0)) - IFNULL(u.total_pakai,0),0) as returan, " & _
               "0 as bayar, (0 - GREATEST(ABS(IFNULL(r.total,0)) - IFNULL(u.total_pakai,0),0)) as sisa " & _
               "from trsrheader r " & _
               "inner join mspelanggan p on p.kodepelanggan = r.kodepelanggan " & _
               "left join mssales s on s.kodesales = IFNULL(r.kodesales,'') " & _
               "left join msjalur j on j.kodejalur = p.jalursales " & _
               "left join (" & _
               "select kodesi, sum(abs(ifnull(bayar,0))) as total_pakai " & _
               "from trshdetail " & _
               "where ifnull(dlt,'0')='0' and (upper(ifnull(status,''))='RETUR' or left(ifnull(kodesi,''),2)='SR') " & _
               "group by kodesi" & _
               ") u on u.kodesi = r.kodesr " & _
               "where ifnull(r.dlt,'0')='0' and upper(ifnull(r.potongfaktur,'Y'))='Y' " & _
               "and GREATEST(ABS(IFNULL(r.total,0)) - IFNULL(u.total_pakai,0),0) > 0.01" & _
               ") src " & _
               "where DATE(src.tanggalfaktur) <= @sampaitanggal " & _
               "order by src.kodepelanggan, src.tanggalfaktur, src.kodesi"
    End Function

    Friend Function LoadPiutangLaporanTable(sampaiTanggal As DateTime) As DataTable
        Dim dt As New DataTable("vwlaporanpiutang")
        ' The shared connection is handed in without being opened or disposed here. Fill opens a
        ' closed connection itself and closes it again afterwards.
        Using cmd As New MySql.Data.MySqlClient.MySqlCommand(BuildPiutangLaporanSql(), Koneksi.sqlConnection)
            ' Any time of day is dropped from the cutoff.
            cmd.Parameters.AddWithValue("@sampaitanggal", sampaiTanggal.Date)
            Using da As New MySql.Data.MySqlClient.MySqlDataAdapter(cmd)
                da.Fill(dt)
            End Using
        End Using
        ' Clamping runs after the fill, so callers get returns already capped by each customer's
        ' invoice balance.
        ClampReturRowsByCustomer(dt)
        Return dt
    End Function

    Friend Function LoadPiutangUmurTable(tanggalAcuan As DateTime) As DataTable
        ' Aging reuses the report table with the same cutoff. Only rows dated up to the reference
        ' date are aged, and returns arrive already clamped.
        Dim sourceTable As DataTable = LoadPiutangLaporanTable(tanggalAcuan.Date)
        Dim umurTable As New DataTable("vwlaporanumurpiutang")
        umurTable.Columns.Add("kodesi", GetType(String))
        umurTable.Columns.Add("kodepelanggan", GetType(String))
        umurTable.Columns.Add("namapelanggan", GetType(String))
        umurTable.Columns.Add("kodesales", GetType(String))
        umurTable.Columns.Add("namasales", GetType(String))
        umurTable.Columns.Add("alamat", GetType(String))
        umurTable.Columns.Add("jalursales", GetType(String))
        umurTable.Columns.Add("tanggalfaktur", GetType(DateTime))
        umurTable.Columns.Add("belumjatuhtempo", GetType(Decimal))
        umurTable.Columns.Add("satubulan", GetType(Decimal))
        umurTable.Columns.Add("duabulan", GetType(Decimal))
        umurTable.Columns.Add("tigabulan", GetType(Decimal))
        umurTable.Columns.Add("empatbulan", GetType(Decimal))
        umurTable.Columns.Add("lebihdariempatbulan", GetType(Decimal))

        For Each row As DataRow In sourceTable.Rows
            Dim sisa As Decimal = ToDecimalValue(row("sisa"))
            ' Zero balances are skipped. Every row that is added has its nonzero sisa in exactly
            ' one bucket and 0 in the others, so the six columns sum to sisa.
            If sisa = 0D Then Continue For

            ' Return rows carry their own date as due date, taken from the query.
            Dim jatuhTempo As DateTime = If(IsDBNull(row("tanggaljatuhtempo")), DateTime.MinValue, Convert.ToDateTime(row("tanggaljatuhtempo")))
            ' A missing due date gives age 0, so the balance lands in the first overdue bucket.
            Dim ageDays As Integer = If(jatuhTempo = DateTime.MinValue, 0, CInt((tanggalAcuan.Date - jatuhTempo.Date).TotalDays))
            ' Text columns go through Convert.ToString, so a DBNull source value becomes an empty
            ' string rather than DBNull.
            Dim newRow As DataRow = umurTable.NewRow()
            newRow("kodesi") = Convert.ToString(row("kodesi"))
            newRow("kodepelanggan") = Convert.ToString(row("kodepelanggan"))
            newRow("namapelanggan") = Convert.ToString(row("namapelanggan"))
            newRow("kodesales") = Convert.ToString(row("kodesales"))
            newRow("namasales") = Convert.ToString(row("namasales"))
            newRow("alamat") = Convert.ToString(row("alamat"))
            newRow("jalursales") = Convert.ToString(row("jalursales"))
            ' A missing invoice date falls back to the reference date.
            newRow("tanggalfaktur") = If(IsDBNull(row("tanggalfaktur")), tanggalAcuan.Date, Convert.ToDateTime(row("tanggalfaktur")))
            newRow("belumjatuhtempo") = 0D
            newRow("satubulan") = 0D
            newRow("duabulan") = 0D
            newRow("tigabulan") = 0D
            newRow("empatbulan") = 0D
            newRow("lebihdariempatbulan") = 0D

            ' Negative balances (returns) always go in the not-yet-due column, whatever their age.
            If sisa < 0D Then
                newRow("belumjatuhtempo") = sisa
            ElseIf jatuhTempo > tanggalAcuan.Date Then
                ' A due date after the reference day counts as not yet due. This test compares the
                ' full due timestamp, while ageDays uses whole days.
                newRow("belumjatuhtempo") = sisa
            ElseIf ageDays <= 30 Then
                ' Ages from 0 to 30 land here, including a due date on the reference day itself.
                ' For example, a due date 45 days before the reference fails this test and the
                ' next one catches it, putting it in duabulan.
                newRow("satubulan") = sisa
            ElseIf ageDays <= 60 Then
                newRow("duabulan") = sisa
            ElseIf ageDays <= 90 Then
                newRow("tigabulan") = sisa
            ElseIf ageDays <= 120 Then
                newRow("empatbulan") = sisa
            Else
                ' Anything over 120 days lands in the last column, which has no upper limit.
                newRow("lebihdariempatbulan") = sisa
            End If

            umurTable.Rows.Add(newRow)
        Next

        Return umurTable
    End Function

End Module
