' Declares an empty class with no fields, properties or methods.
Namespace DB
Public Class DB_Connection

End Class
End Namespace
