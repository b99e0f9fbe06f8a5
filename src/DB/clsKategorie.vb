Option Explicit On

Namespace DB
    ''' <summary>
    ''' The category entity. Nothing reads or writes a single category row: the tree, the topics of
    ''' a category and the secondary categories come through the procedures that DB.Kategorie calls.
    ''' </summary>
    Public Class clsKategorie
        Inherits clsDBInteractionBase
    End Class
End Namespace
