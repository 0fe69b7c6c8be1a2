Imports DevExpress.XtraEditors

Partial Public Class FFilterTanggalRange
    Inherits XtraForm

    Private ReadOnly deDari As New DateEdit
    Private ReadOnly deSampai As New DateEdit
    Private ReadOnly btnOk As New SimpleButton
    Private ReadOnly btnBatal As New SimpleButton
End Class
