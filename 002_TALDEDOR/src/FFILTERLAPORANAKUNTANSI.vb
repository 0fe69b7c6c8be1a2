' A filter form for the accounting reports. Clicking a navigation link records which report is
' chosen in laporan and enables or disables the start-date and account pickers to suit it. Button1
' then opens the matching report form as a maximized MDI child of Form1. It first closes any
' earlier copy of that report type, so each report type has at most one window. On load, the
' account lookup is filled from msakun and the date range is preset to the current month.
Imports MySql.Data.MySqlClient
Public Class FFILTERLAPORANAKUNTANSI
    ' Expose the current active instance
    Public Shared ActiveInstance As FFILTERLAPORANAKUNTANSI
    Dim laporan As String

    Sub isiakun()
        Dim dtset = New DataTable
        Try
            bukaDB()
            ds = New DataSet
            ' Only accounts whose last two characters of kodeakun are not two spaces are listed,
            ' sorted by code.
            tabel = "Select kodeakun, namaakun from msakun where right(kodeakun,2) <> '  ' order by kodeakun"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dtset)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' On a query error the lookup keeps its old data, but the Finally block still closes
            ' the connection.
            Exit Sub
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
        With LOOKUPAKUN
            ' Clearing DataSource first makes the lookup drop its old binding before the new table
            ' is attached.
            .Properties.DataSource = Nothing
            .Properties.DataSource = dtset
            ' Column 0 (kodeakun) is the stored value and column 1 (namaakun) is what is shown and
            ' searched.
            .Properties.ValueMember = dtset.Columns(0).ColumnName
            .Properties.DisplayMember = dtset.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        LOOKUPAKUN.ItemIndex = 0
    End Sub

    Private Sub FFILTERLAPORANAKUNTANSI_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' When this form loads, mark it as the active instance
        FFILTERLAPORANAKUNTANSI.ActiveInstance = Me
        isiakun()
        Dim today As Date = Date.Now

        ' First day of current month
        Dim firstOfMonth As Date = New Date(today.Year, today.Month, 1)

        ' Last day of current month = first day of next month minus 1 day
        Dim lastOfMonth As Date = firstOfMonth.AddMonths(1).AddDays(-1)

        ' For example, on 15 Feb 2024 the range is 1 Feb (first of month) to 1 Mar minus one day,
        ' which is 29 Feb.
        DRTANGGAL.Value = firstOfMonth
        SAMPAITANGGAL.Value = lastOfMonth
    End Sub

    ' Also update when form is activated (e.g., clicked)
    Private Sub FFILTERLAPORANAKUNTANSI_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        FFILTERLAPORANAKUNTANSI.ActiveInstance = Me
    End Sub

    ' Clear reference if the form is closed
    Private Sub FFILTERLAPORANAKUNTANSI_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The reference is cleared only if it still points here, so closing an older copy does not
        ' wipe a newer one.
        If ReferenceEquals(FFILTERLAPORANAKUNTANSI.ActiveInstance, Me) Then
            FFILTERLAPORANAKUNTANSI.ActiveInstance = Nothing
        End If
    End Sub

    Private Sub LAPORANLABARUGI_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles LAPORANLABARUGI.LinkClicked
        DRTANGGAL.Enabled = True
        LOOKUPAKUN.Enabled = False
        laporan = "LAPORAN LABA RUGI"
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        FFILTERLAPORANAKUNTANSI.ActiveInstance = Me
        ' Validate commits the value of the control being edited before a report opens.
        Me.Validate()
        ' If no link was clicked, laporan is Nothing, no branch matches, and nothing opens.
        If laporan = "LAPORAN LABA RUGI" Then
            ' The form class name used here refers to VB's default form instance.
            ShowFreshReport(FCETAKLAPORANLABARUGI)
        ElseIf laporan = "NERACA" Then
            ShowFreshReport(FCETAKLAPORANNERACA)
        ElseIf laporan = "NERACA SKONTRO" Then
            ShowFreshReport(FCETAKLAPORANNERACASKONTRO)
        ElseIf laporan = "JURNAL UMUM" Then
            ShowFreshReport(FCETAKLAPORANJURNAL)
        ElseIf laporan = "BUKU BESAR" Then
            ShowFreshReport(FCETAKLAPORANBUKUBESAR)
        ElseIf laporan = "LAPORAN ARUS KAS" Then
            ShowFreshReport(FCETAKLAPORANARUSKAS)
        End If

    End Sub

    ''' <summary>
    ''' Maps each report form type to the instance last shown. It is shared by every filter form.
    ''' </summary>
    Private Shared LastReports As New System.Collections.Generic.Dictionary(Of Type, Form)

    Private Sub ShowFreshReport(frm As Form)
        If frm IsNot Nothing Then
            Dim t = frm.GetType()
            Dim target As Form = frm
            Dim previous As Form = Nothing

            ' An earlier, still-open instance of the same type is closed, and any error while
            ' closing is ignored.
            If LastReports.TryGetValue(t, previous) AndAlso previous IsNot frm AndAlso Not previous.IsDisposed Then
                Try
                    previous.Close()
                Catch
                End Try
            End If
            Try
                ' A visible target is closed so the report reopens fresh. A closed form is
                ' disposed, so the next step builds a new one through its parameterless
                ' constructor.
                If target.Visible Then target.Close()
            Catch
            End Try
            If target.IsDisposed Then
                target = CType(Activator.CreateInstance(t), Form)
            End If
            With target
                .MdiParent = Form1
                .WindowState = FormWindowState.Maximized
                .Show()
                .Focus()
            End With
            LastReports(t) = target
        End If
    End Sub

    Private Sub LAPORANNERACA_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles LAPORANNERACA.LinkClicked
        ' The neraca reports leave only the end date editable.
        DRTANGGAL.Enabled = False
        LOOKUPAKUN.Enabled = False
        laporan = "NERACA"
    End Sub

    Private Sub LAPORANNERACASKONTRO_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles LAPORANNERACASKONTRO.LinkClicked
        DRTANGGAL.Enabled = False
        LOOKUPAKUN.Enabled = False
        laporan = "NERACA SKONTRO"
    End Sub

    Private Sub LAPORANJURNAL_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles LAPORANJURNAL.LinkClicked
        DRTANGGAL.Enabled = True
        LOOKUPAKUN.Enabled = False
        laporan = "JURNAL UMUM"
    End Sub

    Private Sub BUKUBESAR_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs)
        DRTANGGAL.Enabled = True
        LOOKUPAKUN.Enabled = True
        laporan = "BUKU BESAR"
    End Sub

    Private Sub LAPORANARUSKAS_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles LAPORANARUSKAS.LinkClicked
        DRTANGGAL.Enabled = True
        LOOKUPAKUN.Enabled = True
        laporan = "LAPORAN ARUS KAS"
    End Sub

    Private Sub BRBUKUBESAR_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles BRBUKUBESAR.LinkClicked
        DRTANGGAL.Enabled = True
        LOOKUPAKUN.Enabled = True
        laporan = "BUKU BESAR"
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Asks for confirmation before closing. Answering No keeps the filter open.
        If MsgBox("Yakin Ingin Keluar Dari Filter Akuntansi?", vbYesNo) = vbYes Then
            Me.Close()
        End If
    End Sub
End Class
