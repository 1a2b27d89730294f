Option Compare Text

Imports System.IO
Imports System.Security.Cryptography

Public NotInheritable Class clsEncryption
    Private TripleDes As New TripleDESCryptoServiceProvider
    Private Function TruncateHash(ByVal key As String, ByVal length As Integer) As Byte()
        Dim sha1 As New SHA1CryptoServiceProvider

        ' Hash the key 
        Dim keyBytes() As Byte = System.Text.Encoding.Unicode.GetBytes(key)
        Dim hash() As Byte = sha1.ComputeHash(keyBytes)

        ' Truncate or pad the hash 
        ReDim Preserve hash(length - 1)
        Return hash
    End Function


    Sub New()


    End Sub

    Sub New(ByVal key As String)
        ' Initialize the crypto provider.
        TripleDes.Key = TruncateHash(key, TripleDes.KeySize \ 8)
        TripleDes.IV = TruncateHash("", TripleDes.BlockSize \ 8)

    End Sub


    Function EncryptData(ByVal strGivenPlaintext As String, ByRef strReturnText As String) As Boolean

        If strGivenPlaintext Is Nothing Then Return False
        Try
            ' Convert the plaintext string to a byte array. 
            Dim plaintextBytes As Byte() = _
                System.Text.Encoding.Unicode.GetBytes(strGivenPlaintext)

            ' Create the stream.
            Dim ms As New System.IO.MemoryStream
            ' Create the encoder to write to the stream.
            Dim encStream As New CryptoStream(ms, _
                TripleDes.CreateEncryptor(), _
                System.Security.Cryptography.CryptoStreamMode.Write)
            ' Use the crypto stream to write the byte array to the stream.
            encStream.Write(plaintextBytes, 0, plaintextBytes.Length)
            encStream.FlushFinalBlock()

            ' Convert the encrypted stream to a printable string. 
            strReturnText = Convert.ToBase64String(ms.ToArray)
            Return True
        Catch ex As Exception
            MsgBox("Error @ [Function_EncryptData]." & vbCrLf & Err.Description)
            Return False
        End Try
    End Function
    Function DecryptData(ByVal strGivenEncryptedtext As String, ByRef strReturnPlainText As String, Optional ByVal strAdditionMsg As String = "") As Boolean
        Dim strTestStep As String = "N/A"
        If strGivenEncryptedtext Is Nothing Then Return False
        Try
            strTestStep = "Step 0, length of GivenEncryptedtext: " & Len(strGivenEncryptedtext) & vbCrLf & vbCrLf & strGivenEncryptedtext
            ' Convert the encrypted text string to a byte array. 

            Dim encryptedBytes As Byte() = Convert.FromBase64String(strGivenEncryptedtext)
            strTestStep = "Step 1"
            ' Create the stream.
            Dim ms As New System.IO.MemoryStream
            strTestStep = "Step 2"
            ' Create the decoder to write to the stream.
            Dim decStream As New CryptoStream(ms, TripleDes.CreateDecryptor(), _
                System.Security.Cryptography.CryptoStreamMode.Write)
            strTestStep = "Step 3"
            ' Use the crypto stream to write the byte array to the stream.
            decStream.Write(encryptedBytes, 0, encryptedBytes.Length)
            strTestStep = "Step 4*"
            decStream.FlushFinalBlock()
            strTestStep = "Step 5"
            ' Convert the plaintext stream to a string. 

            strReturnPlainText = System.Text.Encoding.Unicode.GetString(ms.ToArray)
            strTestStep = "Step 6"
            ms.Dispose()
            decStream.Close()
            Return True
        Catch ex As Exception
            MsgBox("Error @ [Function_DecryptData]." & vbCrLf & Err.Description & vbCrLf & strAdditionMsg & vbCrLf & strTestStep & vbCrLf & strReturnPlainText)
            Return False

        End Try
    End Function

    Function MakeRandomString(ByVal intGivenSize As Integer) As String
        Try
            Dim ch As Char
            Dim i As Integer
            Dim strTemp As String = ""
            Dim sysRan As New System.Random

            For i = 0 To intGivenSize - 1
                ch = Convert.ToChar(Convert.ToInt32((25 * sysRan.NextDouble + 65)))
                If sysRan.NextDouble <= 0.2 Then
                    Dim intTemp As Integer = sysRan.Next(0, 9)
                    strTemp += intTemp.ToString
                Else
                    If sysRan.NextDouble >= 0.6 Then
                        strTemp += ch.ToString
                    Else
                        strTemp += ch.ToString.ToLower
                    End If
                End If

            Next
            Return strTemp.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function
    Function Make64RandomNumberAndLetterWithAssigned8BitsKey(ByRef strRetunrWholeString As String, ByVal strGivenKey As String, ByRef strRetunrKeyPosition As String) As Boolean
        If strGivenKey Is Nothing OrElse Len(strGivenKey) < 8 Then
            Return False
        End If

        Try
            Dim intI As Integer

            strRetunrWholeString = MakeRandomString(64)

            Dim sysRan As New System.Random
            ' One position from 1 to 8 in each block of 8 characters: a 0 or 9 would put the key's
            ' character into the next block, where the next one could overwrite it.
            strRetunrKeyPosition = ""
            For intI = 1 To 8
                strRetunrKeyPosition &= sysRan.Next(1, 9).ToString
            Next

            'ie. 76581768
            Dim intAssignedKeyIndex As Integer = 0
            Dim strCurrentKey As String = ""
            For intI = 1 To 8
                'this step will get the 2nd digit (i.e.6) then it will replace the 7th char (printChar) with 6th char of key and so on.
                intAssignedKeyIndex = CInt(Mid(strRetunrKeyPosition, intI, 1))
                strCurrentKey = Mid(strGivenKey, intI, 1).ToString()

                strRetunrWholeString = Mid(strRetunrWholeString, 1, ((intI - 1) * 8) + (intAssignedKeyIndex - 1)) + strCurrentKey + Mid(strRetunrWholeString, ((intI - 1) * 8) + (intAssignedKeyIndex + 1))

            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Function MakeRandomNumberAndLetterWithAssignedKeyPosition(ByVal strGivenKey As String, ByRef strRetunrWholeString As String, ByRef strRetunrKeyPosition As String) As Boolean

        If strGivenKey Is Nothing OrElse Len(strGivenKey) = 0 Then
            MsgBox("Invalid Key (null or empty).")
            Return False
        End If

        Try

            Dim intCounter As Integer
            Dim strTemp As String
            Dim intKeyLength As Integer = Len(strGivenKey)
            strRetunrWholeString = MakeRandomString(8 * intKeyLength)
            strRetunrKeyPosition = ""
            Dim intAssigned As Integer = 0
            Dim strPureKey As String = ""


            Dim sysRan As New System.Random

            For intCounter = 1 To intKeyLength
                intAssigned = sysRan.Next(1, 8)
                strRetunrKeyPosition += intAssigned.ToString

                strPureKey = Mid(strGivenKey, intCounter, 1).ToString

                strRetunrWholeString = Mid(strRetunrWholeString, 1, ((intCounter - 1) * 8) + (intAssigned - 1)) + strPureKey + Mid(strRetunrWholeString, ((intCounter - 1) * 8) + (intAssigned + 1))

            Next

            Return True
        Catch ex As Exception
            MsgBox("Error @ [Function_clsEncryption_3] " & vbCrLf & Err.Description)
            Return False

        End Try
    End Function

End Class
