''' <summary>
''' Checks that Crypto.EncryptText and DecryptText round-trip a connection string and return text
''' unchanged when the password is empty. It also checks that HSLColor, CMYKColor and the HexColors
''' strings each convert colours back to the same ARGB value.
''' </summary>
Public Class ColorAndCryptoTests

    <Fact>
    Public Sub Crypto_round_trip_and_empty_password()
        Dim geheim = Crypto.EncryptText("Server=db;Pwd=x1", "schluessel")
        Assert.NotEqual("Server=db;Pwd=x1", geheim)
        Assert.Equal("Server=db;Pwd=x1", Crypto.DecryptText(geheim, "schluessel"))
        Assert.Equal("klartext", Crypto.EncryptText("klartext", ""))
        Assert.Equal("klartext", Crypto.DecryptText("klartext", ""))
    End Sub

    <Fact>
    Public Sub Colour_conversions_round_trip()
        For Each c In {Color.FromArgb(255, 136, 0), Color.FromArgb(0, 0, 0), Color.FromArgb(255, 255, 255), Color.FromArgb(18, 52, 86)}
            Assert.Equal(c.ToArgb(), New HSLColor(c).ToRGB().ToArgb())
            Assert.Equal(c.ToArgb(), New CMYKColor(c).ToRGB().ToArgb())
            Assert.Equal(c.ToArgb(), HexColors.ToColor(HexColors.ToHexString(c)).ToArgb())
        Next
        Assert.Equal(Color.FromArgb(255, 136, 0).ToArgb(), HexColors.ToColor("F80").ToArgb())
        ' xUnit's Throws expects exactly Exception, so a leading # must raise that base type and
        ' not a subclass of it.
        Assert.Throws(Of Exception)(Function() HexColors.ToColor("#FF8800"))
    End Sub
End Class
