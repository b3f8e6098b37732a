Imports System
Imports System.IO
Imports System.Security.Cryptography


Friend Class UsernameShared
    ''' <summary>
    ''' EncryptUserName and Decrypt share this key and IV, so only output from EncryptUserName
    ''' decrypts correctly. The 24-byte key and 8-byte IV match TripleDES key and block sizes.
    ''' </summary>
    Shared _dbKey1 As Byte() = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24}
    Shared _dbIV1 As Byte() = {1, 2, 3, 4, 5, 6, 7, 8}

    ''' <summary>
    ''' Returns the ciphertext as Base64. On any exception it logs to the console and returns
    ''' Nothing.
    ''' </summary>
    Friend Shared Function EncryptUserName(ByVal uName As String) As String
        Try


            Dim mstream As New MemoryStream()
            Dim tdesProvider As TripleDESCryptoServiceProvider = CType(TripleDESCryptoServiceProvider.Create(), System.Security.Cryptography.TripleDESCryptoServiceProvider)
            Dim cstream As New CryptoStream(mstream, tdesProvider.CreateEncryptor(_dbKey1, _dbIV1), CryptoStreamMode.Write)

            Dim swriter As New StreamWriter(cstream)
            ' WriteLine appends a line break, and Decrypt's ReadLine stops at it. For a name
            ' containing a line break, only its first line comes back.
            swriter.WriteLine(uName)

            ' Closing the writer closes the CryptoStream, which writes the final padded block.
            ' This must happen before ToArray, or the last block would be missing.
            swriter.Close()
            cstream.Close()

            ' MemoryStream.ToArray still works after the stream has been closed through the chain.
            Dim arr As Byte() = mstream.ToArray()

            mstream.Close()
            Return Convert.ToBase64String(arr)
        Catch e As Exception
            Console.WriteLine(e.ToString())
        End Try
    End Function

    ''' <summary>
    ''' Expects raw bytes, so callers must Base64-decode the output of EncryptUserName first. A
    ''' wrong key or corrupted input throws inside the Try, and the function returns Nothing.
    ''' </summary>
    Public Shared Function Decrypt(ByVal CypherText As Byte()) As String
        Try


            Dim mstream As New MemoryStream(CypherText)

            Dim tdesProvider As TripleDESCryptoServiceProvider = CType(TripleDESCryptoServiceProvider.Create(), System.Security.Cryptography.TripleDESCryptoServiceProvider)
            Dim cstream As New CryptoStream(mstream, tdesProvider.CreateDecryptor(_dbKey1, _dbIV1), CryptoStreamMode.Read)

            Dim sreader As New StreamReader(cstream)
            Dim output As String = sreader.ReadLine

            sreader.Close()
            cstream.Close()
            mstream.Close()
            Return output
        Catch e As Exception
            Console.WriteLine(e.ToString())
        End Try
    End Function


End Class
