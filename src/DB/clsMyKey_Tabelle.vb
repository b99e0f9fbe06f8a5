' Adds nothing to clsKey_Tabelle; all behaviour comes from that base.
Namespace DB
Public Class clsMyKey_Tabelle
    Inherits clsKey_Tabelle
End Class
End Namespace
