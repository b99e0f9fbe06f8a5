Option Explicit On
Imports System.Reflection
Imports System.Security.Cryptography
Imports System.Data.SqlClient

Module Crypto
    Function EncryptText(ByVal strText As String, ByVal strPwd As String)
        Dim i As Integer
        Dim iAsc As Integer
        Dim strEncrypt As String
        ' Upper-casing means passwords that differ only in letter case give the same output, and
        ' DecryptText does the same so both sides use matching keys.
        strPwd = UCase(strPwd)
        If Len(strPwd) = 0 Then
            EncryptText = strText
            Exit Function
        End If
        For i = 1 To Len(strText)
            iAsc = Asc(Mid(strText, i, 1))
            ' The key index is (i Mod Len)+1, so with a 3-letter password, characters 1, 2 and 3
            ' use key letters 2, 3 and 1.
            iAsc = iAsc + Asc(Mid(strPwd, (i Mod Len(strPwd) + 1), 1))
            ' The &HFF mask wraps the sum into 0–255, so 200+90=290 becomes 34.
            strEncrypt = strEncrypt & Chr(iAsc And &HFF)
        Next i
        Return strEncrypt
    End Function

    Function DecryptText(ByVal strText As String, ByVal strPwd As String)
        Dim i As Integer
        Dim iAsc As Integer
        Dim strDecrypt As String
        strPwd = UCase(strPwd)
        If Len(strPwd) = 0 Then
            DecryptText = strText
            Exit Function
        End If
        For i = 1 To Len(strText)
            iAsc = Asc(Mid(strText, i, 1))
            iAsc = iAsc - Asc(Mid(strPwd, (i Mod Len(strPwd) + 1), 1))
            ' The same key letter and mask undo EncryptText: 34-90=-56, and -56 And &HFF gives
            ' 200.
            strDecrypt = strDecrypt & Chr(iAsc And &HFF)
        Next i
        Return strDecrypt
    End Function
End Module
