''' <summary>
''' Declares the class, adding no members, fields or behavior of its own here.
''' </summary>
Public Class frmKernbotschaften

End Class
