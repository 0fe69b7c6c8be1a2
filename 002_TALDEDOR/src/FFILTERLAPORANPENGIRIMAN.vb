' Lets the user pick a delivery report from the nav bar and then opens the matching report form
' inside Form1. The pick is stored in LAPORAN, and Button1 acts on it. ShowFreshReport closes any
' earlier instance of that report and then shows a fresh or reused one. The shared ActiveInstance
' tracks the instance last loaded, activated or used to print.
Imports DevExpress.XtraNavBar

Public Class FFILTERLAPORANPENGIRIMAN
    Public Shared ActiveInstance As FFILTERLAPORANPENGIRIMAN
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If MsgBox("Apakah Anda Ingin Keluar Dari APlikasi?", vbYesNo, "Keluar") = vbYes Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Nothing until a nav item is clicked, so Button1 opens no report before then.
    ''' </summary>
    Dim LAPORAN As String
    Private Sub NavBarItem1_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem1.LinkClicked
        LAPORAN = "LAPORAN DISTRIBUSI BARANG"
        DRTANGGAL.Enabled = True : SAMPAITANGGAL.Enabled = True
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ActiveInstance = Me

        Me.Validate()
        If LAPORAN = "LAPORAN DISTRIBUSI BARANG" Then
            ShowFreshReport(FCETAKLAPORANPENGIRIMANBARANG)

        ElseIf LAPORAN = "LAPORAN DISTRIBUSI BARANG PELANGGAN" Then
            ShowFreshReport(FCETAKDISTRIBUSIBARANGPELANGGAN)
        End If
    End Sub

    ''' <summary>
    ''' Shared across instances; maps each report form type to the form last shown for it.
    ''' </summary>
    Private Shared LastReports As New System.Collections.Generic.Dictionary(Of Type, Form)

    Private Sub ShowFreshReport(frm As Form)
        If frm Is Nothing Then
            Return
        End If

        Dim frmType As Type = frm.GetType
        Dim targetForm As Form = frm
        Dim previous As Form = Nothing

        ' Closes only an earlier, still-open form of the same type that differs from frm; errors
        ' on close are ignored.
        If LastReports.TryGetValue(frmType, previous) AndAlso previous IsNot frm AndAlso Not previous.IsDisposed Then
            Try
                previous.Close()
            Catch
            End Try
        End If

        Try
            If targetForm.Visible Then
                targetForm.Close()
            End If
        Catch
        End Try

        ' Closing a visible form disposes it, so a new one is built with its parameterless
        ' constructor; a hidden form is reused as is.
        If targetForm.IsDisposed Then
            targetForm = CType(Activator.CreateInstance(frmType), Form)
        End If

        targetForm.MdiParent = Form1
        targetForm.Show()
        targetForm.Focus()
        LastReports(frmType) = targetForm
    End Sub

    Private Sub NavBarItem2_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem2.LinkClicked
        LAPORAN = "LAPORAN DISTRIBUSI BARANG PELANGGAN"
        DRTANGGAL.Enabled = True : SAMPAITANGGAL.Enabled = True
    End Sub

    Private Sub FFILTERLAPORANPENGIRIMAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ActiveInstance = Me
    
        Dim Tgl As DateTime = DateTime.Now
        Dim DariTanggal As New DateTime(Tgl.Year, Tgl.Month, 1)
        ' Last day of the current month: in a 30-day month, day 1 runs to day 30.
        Dim SampaiTanggal As DateTime = DariTanggal.AddMonths(1).AddDays(-1)

        DRTANGGAL.Value = DariTanggal
        Me.SAMPAITANGGAL.Value = SampaiTanggal
    End Sub

    Private Sub FFILTERLAPORANPENGIRIMAN_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        ActiveInstance = Me
    End Sub

    Private Sub FFILTERLAPORANPENGIRIMAN_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Leaves the reference alone if another instance has since taken it over.
        If ReferenceEquals(ActiveInstance, Me) Then
            ActiveInstance = Nothing
        End If
    End Sub
End Class
