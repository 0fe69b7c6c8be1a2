' Declares a public class that has no members in this declaration.
Imports DevExpress.DataAccess.ConnectionParameters
Imports DevExpress.DataAccess.Sql
Imports DevExpress.DataAccess.DataFederation
Imports DevExpress.DataAccess.Excel

Public Class BUKTIPEMBELIAN

End Class
