Imports System.Xml.Linq

''' <summary>
''' Colours, sizes, font sizes and texts of the key-message screen (frmKB_Presentation), read from
''' the layout file named by KB parameter row 4.
''' </summary>
Public Class clsLayout
    ''' <summary>
    ''' Each property keeps its type's default (Color.Empty, 0 or Nothing) until Load_Layoutfile
    ''' sets it, so a property whose element is missing from the file stays at that default. The
    ''' property name is also the element name the loader looks for, so renaming a property changes
    ''' which element feeds it.
    ''' </summary>
    Public Property Background_From As Color
    Public Property Background_to As Color
    Public Property TileAbsender_Background_From As Color
    Public Property TileAbsender_Background_To As Color
    Public Property TileAbsender_Fontcolor As Color
    Public Property TileAbsender_Fontsize As Single
    Public Property TileAbsender_Header_FontColor As Color
    Public Property TileAbsender_Header_FontSize As Single
    Public Property TileAbsender_Height As Integer
    Public Property TileAbsender_SelectionColor As Color
    Public Property TileAbsender_Width As Integer
    Public Property TileAktiv_Background_From As Color
    Public Property TileAktiv_Background_To As Color
    Public Property TileAktiv_FontColor As Color
    Public Property TileAktiv_Fontsize As Single
    Public Property TileAktiv_Height As Integer
    Public Property TileAktiv_SelectionColor As Color
    Public Property TileAktiv_Text As String
    Public Property TileAktiv_Width As Integer
    Public Property TileAnspruchgruppe_Background_From As Color
    Public Property TileAnspruchgruppe_Background_To As Color
    Public Property TileAnspruchgruppe_Fontcolor As Color
    Public Property TileAnspruchgruppe_Fontsize As Single
    Public Property TileAnspruchgruppe_Header_FontColor As Color
    Public Property TileAnspruchgruppe_Header_FontSize As Single
    Public Property TileAnspruchgruppe_Height As Integer
    Public Property TileAnspruchgruppe_SelectionColor As Color
    Public Property TileAnspruchgruppe_Width As Integer
    Public Property TileExport_Background_From As Color
    Public Property TileExport_Background_To As Color
    Public Property TileExport_FontColor As Color
    Public Property TileExport_Fontsize As Single
    Public Property TileExport_Header_Fontcolor As Color
    Public Property TileExport_Header_Fontsize As Single
    Public Property TileExport_Height As Integer
    Public Property TileExport_Width As Integer
    Public Property TileHelp_Background_From As Color
    Public Property TileHelp_Background_To As Color
    Public Property TileHelp_FontColor As Color
    Public Property TileHelp_Fontsize As Single
    Public Property TileHelp_Height As Integer
    Public Property TileHelp_Text As String
    Public Property TileHelp_Width As Integer
    Public Property TileReaktiv_Background_From As Color
    Public Property TileReaktiv_Background_To As Color
    Public Property TileReaktiv_FontColor As Color
    Public Property TileReaktiv_Fontsize As Single
    Public Property TileReaktiv_Height As Integer
    Public Property TileReaktiv_SelectionColor As Color
    Public Property TileReaktiv_Text As String
    Public Property TileReaktiv_Width As Integer
    Public Property TileSelection_Background_From As Color
    Public Property TileSelection_Background_To As Color
    Public Property TileSelection_FontColor As Color
    Public Property TileSelection_Fontsize As Single
    Public Property TileSelection_Header_Fontcolor As Color
    Public Property TileSelection_Header_Fontsize As Single
    Public Property TileSelection_Height As Integer
    Public Property TileSelection_Width As Integer
    Public Property TileThemenGruppe_Background_From As Color
    Public Property TileThemenGruppe_Background_To As Color
    Public Property TileThemenGruppe_Fontcolor As Color
    Public Property TileThemenGruppe_Fontsize As Single
    Public Property TileThemenGruppe_Header_FontColor As Color
    Public Property TileThemenGruppe_Header_FontSize As Single
    Public Property TileThemenGruppe_Height As Integer
    Public Property TileThemenGruppe_SelectionColor As Color
    Public Property TileThemenGruppe_Width As Integer

    ''' <summary>
    ''' The file holds one element per property, named like it, e.g.
    ''' &lt;TileAbsender_Width&gt;120&lt;/TileAbsender_Width&gt;; colours as names or #RRGGBB, numbers
    ''' with a decimal point. A relative path is taken from the program's folder.
    ''' </summary>
    Public Sub Load_Layoutfile(ByVal file As String)
        ' Path.Combine returns file unchanged when it is already an absolute path, so an absolute
        ' name is used as given.
        Dim path As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, file)
        ' Only the root's direct children are read, in file order. If a name appears twice, the
        ' later element overwrites the earlier value. A missing or malformed file makes
        ' XDocument.Load throw before any property changes.
        For Each element As XElement In XDocument.Load(path).Root.Elements
            ' The lookup is case-sensitive and finds public instance properties only. An element
            ' with no such property leaves prop as Nothing, so the next line throws, and the
            ' elements read before it stay applied.
            Dim prop = Me.GetType.GetProperty(element.Name.LocalName)
            ' Color needs its own branch because Convert.ChangeType cannot turn a string into a
            ' Color.
            If prop.PropertyType Is GetType(Color) Then
                ' For example, "#FF0000" and "Red" both give red.
                prop.SetValue(Me, ColorTranslator.FromHtml(element.Value))
            Else
                ' InvariantCulture keeps the point as the decimal separator whatever the machine's
                ' culture. For example, "10.5" gives 10.5 for a Single property, and "120" gives
                ' 120 for an Integer one, while "120.5" throws for it. String properties take the
                ' element's text unchanged.
                prop.SetValue(Me, Convert.ChangeType(element.Value, prop.PropertyType, Globalization.CultureInfo.InvariantCulture))
            End If
        Next
    End Sub
End Class
