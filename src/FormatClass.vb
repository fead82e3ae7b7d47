' Declares a POSControl type that has no members of its own.
Namespace POSMySQL.POSControl
    Public Class FormatClass
    End Class
End Namespace
