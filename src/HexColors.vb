''' <summary>
''' Converts between Color values and bare hexadecimal RGB strings, reading three- or six-digit
''' input and always writing six uppercase digits.
''' </summary>
Public Class HexColors

    ''' <summary>
    ''' Surrounding whitespace is trimmed and each digit of a three-digit form is doubled, so "F0A"
    ''' gives 255,0,170. Any other length or a non-hex character throws "Unknown ColorString", and
    ''' Nothing fails at Trim before the Try.
    ''' </summary>
    Public Shared Function ToColor(ByVal HexValue As String) As Color
        Dim HexStr As String = HexValue.Trim
        Try
            If HexStr.Length = 3 Then
                Dim r As Integer = Integer.Parse(HexStr.Substring(0, 1) & HexStr.Substring(0, 1), Globalization.NumberStyles.HexNumber)
                Dim g As Integer = Integer.Parse(HexStr.Substring(1, 1) & HexStr.Substring(1, 1), Globalization.NumberStyles.HexNumber)
                Dim b As Integer = Integer.Parse(HexStr.Substring(2, 1) & HexStr.Substring(2, 1), Globalization.NumberStyles.HexNumber)
                Return Color.FromArgb(r, g, b)
            ElseIf HexStr.Length = 6 Then
                Dim r As Integer = Integer.Parse(HexStr.Substring(0, 2), Globalization.NumberStyles.HexNumber)
                Dim g As Integer = Integer.Parse(HexStr.Substring(2, 2), Globalization.NumberStyles.HexNumber)
                Dim b As Integer = Integer.Parse(HexStr.Substring(4, 2), Globalization.NumberStyles.HexNumber)
                Return Color.FromArgb(r, g, b)
            Else
                Throw New Exception("Unknown ColorString")
            End If
        Catch ex As Exception
            Throw New Exception("Unknown ColorString")
        End Try
    End Function

    ''' <summary>
    ''' Each channel is padded to two digits and alpha is dropped, so (255,0,170) gives "FF00AA",
    ''' which ToColor reads back.
    ''' </summary>
    Public Shared Function ToHexString(ByVal Color As Color) As String
        Dim r As String = Convert.ToString(Color.R, 16)
        r = r.PadLeft(2, "0"c)
        Dim g As String = Convert.ToString(Color.G, 16)
        g = g.PadLeft(2, "0"c)
        Dim b As String = Convert.ToString(Color.B, 16)
        b = b.PadLeft(2, "0"c)
        Return r.ToUpper & g.ToUpper & b.ToUpper
    End Function

End Class
