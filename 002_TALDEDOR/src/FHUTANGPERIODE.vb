' Opened only by FEDITTUTUPJURNAL's Button*_Click methods, which no control raises (no Handles, no such buttons):
' the program says nothing more of this form than its name, so it is an empty form.
Public Class FHUTANGPERIODE
    Inherits DevExpress.XtraEditors.XtraForm
End Class
