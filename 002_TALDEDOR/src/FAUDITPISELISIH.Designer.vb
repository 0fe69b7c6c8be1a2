Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid

Partial Class FAUDITPISELISIH
    Inherits Form

    Private ReadOnly txtKodePi As New TextEdit()
    Private ReadOnly cboIssue As New ComboBoxEdit()
    Private ReadOnly btnFilter As New SimpleButton()
    Private ReadOnly btnRefresh As New SimpleButton()
    Private ReadOnly btnExport As New SimpleButton()
    Private ReadOnly btnTutup As New SimpleButton()
    Private ReadOnly lblInfo As New LabelControl()
    Private ReadOnly gridAudit As New GridControl()
    Private ReadOnly viewAudit As New GridView()

End Class
