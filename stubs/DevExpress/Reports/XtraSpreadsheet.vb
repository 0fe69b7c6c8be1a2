' Stand-in for DevExpress.XtraSpreadsheet.Design.RepositoryItemSpreadsheetFontSizeEdit: Form1's ribbon
' lists it among its repository items (a font-size combo); nothing else of the spreadsheet is used.
Namespace DevExpress.XtraSpreadsheet.Design
    Partial Public Class RepositoryItemSpreadsheetFontSizeEdit
        Inherits DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    End Class
End Namespace
