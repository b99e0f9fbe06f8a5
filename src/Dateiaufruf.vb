''' <summary>
''' Opens a file with the program the system assigns to its type. Mono on Linux starts only
''' programs through Process.Start (a document gives "Access denied"), so there xdg-open is asked;
''' a path written with backslashes (MONO_IOMAP) is given with slashes.
''' </summary>
Module Dateiaufruf
    Sub Datei_Oeffnen(ByVal Dateiname As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            Process.Start("xdg-open", """" & Dateiname.Replace("\", "/") & """")
        Else
            Process.Start(Dateiname)
        End If
    End Sub
End Module
