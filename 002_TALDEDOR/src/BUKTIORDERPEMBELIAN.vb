''' <summary>
''' Declares a public class with no members, so it currently holds no state and defines no behavior.
''' </summary>
Public Class BUKTIORDERPEMBELIAN

End Class
