' Stands in for SautinSoft.HtmlToRtf, of which the program uses only MergeRtfString: joining two RTF
' documents into one.
Imports System.Text.RegularExpressions

Namespace SautinSoft

    Public Class HtmlToRtf
        Private Const FontNumber As String = "(\\f)(\d+)"
        Private Const ColorNumber As String = "(\\(?:cf|cb|highlight|chcbpat))(\d+)"

        ''' <summary>
        ''' One RTF document with the content of rtf1 followed by the content of rtf2. The font and colour
        ''' tables of rtf2 are appended to those of rtf1, its font and colour numbers moved on to match,
        ''' and its content goes in as a group before the closing brace of rtf1.
        ''' </summary>
        Public Function MergeRtfString(rtf1 As String, rtf2 As String) As String
            Dim fontTable1 = Group(rtf1, "{\fonttbl")
            Dim fontOffset = 1 + Regex.Matches(fontTable1, FontNumber).Cast(Of Match)().Select(Function(m) CInt(m.Groups(2).Value)).DefaultIfEmpty(-1).Max()
            Dim colorOffset = Group(rtf1, "{\colortbl").Count(Function(c) c = ";"c)

            Dim body = rtf2
            Dim tables As New Dictionary(Of String, String)
            For Each name In {"{\fonttbl", "{\colortbl", "{\stylesheet", "{\info", "{\*\generator"}
                tables(name) = Group(body, name)
                If tables(name) <> "" Then body = body.Remove(body.IndexOf(name), tables(name).Length)
            Next
            ' Text of rtf2 without \cf has its colour 0 (Mono reads it so, and writes it so), auto when it has no table.
            If tables("{\colortbl") = "" Then tables("{\colortbl") = "{\colortbl;}"
            Dim start = body.IndexOf("{\rtf1") + 6
            body = Regex.Replace(body.Substring(start, body.LastIndexOf("}"c) - start), "\\deff\d+ ?", "")
            body = Renumber(Renumber(body, FontNumber, fontOffset), ColorNumber, colorOffset)

            Dim merged = AddEntries(rtf1, "{\colortbl", Inner(tables("{\colortbl"), "{\colortbl"))
            merged = AddEntries(merged, "{\fonttbl", Renumber(Inner(tables("{\fonttbl"), "{\fonttbl"), FontNumber, fontOffset))
            Return merged.Insert(merged.LastIndexOf("}"c), "{\pard\plain\cf" & colorOffset & " " & body & "}" & vbCrLf)
        End Function

        Private Shared Function Renumber(text As String, pattern As String, offset As Integer) As String
            Return Regex.Replace(text, pattern, Function(m) m.Groups(1).Value & (CInt(m.Groups(2).Value) + offset))
        End Function

        ''' <summary>The group that starts with name, braces included; "" when there is none.</summary>
        Private Shared Function Group(rtf As String, name As String) As String
            Dim start = rtf.IndexOf(name)
            If start < 0 Then Return ""
            Dim depth = 0
            Dim i = start
            Do While i < rtf.Length
                Select Case rtf(i)
                    Case "\"c
                        i += 1
                    Case "{"c
                        depth += 1
                    Case "}"c
                        depth -= 1
                        If depth = 0 Then Exit Do
                End Select
                i += 1
            Loop
            Return rtf.Substring(start, Math.Min(i + 1, rtf.Length) - start)
        End Function

        Private Shared Function Inner(group As String, name As String) As String
            If group = "" Then Return ""
            ' A space after the table's control word only ends that word.
            Return group.Substring(name.Length, group.Length - name.Length - 1).TrimStart(" "c)
        End Function

        ''' <summary>Appends entries to the table that starts with name; a missing table is made after \rtf1.</summary>
        Private Shared Function AddEntries(rtf As String, name As String, entries As String) As String
            If entries = "" Then Return rtf
            Dim table = Group(rtf, name)
            If table = "" Then Return rtf.Insert(rtf.IndexOf("{\rtf1") + 6, name & entries & "}")
            Return rtf.Insert(rtf.IndexOf(name) + table.Length - 1, entries)
        End Function
    End Class

End Namespace
