Public Class SSCryptor

    ' This function generates a MD5(MSDN) hash and then BASE64Encoded("ss") text. 
    Public Function getCryptoHash(ByVal strToHash As String) As String

        '=====Variable Declarations Begin=====

        Dim str01 As String = ""
        Dim str02 As String = ""

        Dim intIndex As Integer = 0
        Dim encStr As String = ""
        Dim newStr As String = ""

        '=====Variable Declarations End=====

        '=====MD5 Hash Begin=====
        Dim x As New System.Security.Cryptography.MD5CryptoServiceProvider()
        Dim bytesToHash() As Byte = System.Text.Encoding.GetEncoding(28591).GetBytes(strToHash) '8bit (28591)

        bytesToHash = x.ComputeHash(bytesToHash)

        Dim result As String = ""

        For Each b As Byte In bytesToHash
            result += b.ToString("x2") 'Convert byte to Hex String
        Next

        '=====MD5 Hash End=====

        '=====Convert the Hex String to the corresponding char(IP HEX to IP char) Begin=====

        For Each ch As Char In result
            If intIndex Mod 2 = 0 Then
                str01 = ch
            Else
                str01 += ch
                Try
                    str02 = Convert.ToChar(Convert.ToInt64(str01, 16))
                Catch ex As InvalidCastException

                End Try

                newStr += str02
                str01 = ""
            End If
            intIndex += 1
        Next

        '=====Convert the encString to the corresponding char(IP HEX to IP char) End=====

        'Encode the string Begin
        Dim byt() As Byte = System.Text.Encoding.GetEncoding(28591).GetBytes(newStr) 'Base64 Encode  (8bit (28591))

        encStr = Convert.ToBase64String(byt)  'Encode the string
        'Encode the string End

        Return (encStr)
    End Function
End Class
