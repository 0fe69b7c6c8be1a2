' Shows a fixed-size modal dialog for choosing a date range, with both date editors pre-filled
' from the constructor arguments. OK checks that the start date is not after the end date, then
' stores both dates in the public properties and closes with DialogResult.OK. Cancel closes
' without touching them, so callers should read the properties only after an OK result.
Imports DevExpress.XtraEditors

Partial Public Class FFilterTanggalRange

    ''' <summary>
    ''' Holds Date's default value until OK succeeds; the constructor arguments go to the editors,
    ''' not here.
    ''' </summary>
    Public Property TanggalDari As Date
    Public Property TanggalSampai As Date

    Public Sub New(ByVal dari As Date, ByVal sampai As Date)
        Text = "Filter Tanggal"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        ClientSize = New Size(360, 160)

        Dim lblDari As New Label With {
            .Text = "Dari Tanggal",
            .AutoSize = True,
            .Location = New Point(18, 22)
        }

        Dim lblSampai As New Label With {
            .Text = "Sampai Tanggal",
            .AutoSize = True,
            .Location = New Point(18, 62)
        }

        deDari.Location = New Point(130, 18)
        deDari.Size = New Size(210, 24)
        deDari.Properties.DisplayFormat.FormatString = "dd-MMM-yyyy"
        deDari.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        deDari.Properties.EditFormat.FormatString = "dd-MMM-yyyy"
        deDari.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        ' The edit mask uses the same pattern as both formats, so typed text and displayed text
        ' stay consistent.
        deDari.Properties.Mask.EditMask = "dd-MMM-yyyy"
        deDari.EditValue = dari

        deSampai.Location = New Point(130, 58)
        deSampai.Size = New Size(210, 24)
        deSampai.Properties.DisplayFormat.FormatString = "dd-MMM-yyyy"
        deSampai.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        deSampai.Properties.EditFormat.FormatString = "dd-MMM-yyyy"
        deSampai.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        deSampai.Properties.Mask.EditMask = "dd-MMM-yyyy"
        deSampai.EditValue = sampai

        btnOk.Text = "OK"
        btnOk.Location = New Point(130, 108)
        btnOk.Size = New Size(95, 32)
        AddHandler btnOk.Click, AddressOf BtnOk_Click

        btnBatal.Text = "Batal"
        btnBatal.Location = New Point(245, 108)
        btnBatal.Size = New Size(95, 32)
        AddHandler btnBatal.Click, AddressOf BtnBatal_Click

        Controls.Add(lblDari)
        Controls.Add(lblSampai)
        Controls.Add(deDari)
        Controls.Add(deSampai)
        Controls.Add(btnOk)
        Controls.Add(btnBatal)
    End Sub

    Private Sub BtnOk_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' A cleared editor gives Nothing, which falls back to today; .Date drops the time part so
        ' only calendar days are compared.
        Dim tgl1 As Date = Convert.ToDateTime(If(deDari.EditValue, Date.Today)).Date
        Dim tgl2 As Date = Convert.ToDateTime(If(deSampai.EditValue, Date.Today)).Date
        ' Equal dates pass, allowing a one-day range. A rejected range keeps the dialog open with
        ' the properties unchanged.
        If tgl1 > tgl2 Then
            PopupHelper.Show("Tanggal awal tidak boleh lebih besar dari tanggal akhir.")
            Return
        End If

        TanggalDari = tgl1
        TanggalSampai = tgl2
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub BtnBatal_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Cancel leaves TanggalDari and TanggalSampai as they were.
        DialogResult = DialogResult.Cancel
        Close()
    End Sub
End Class
