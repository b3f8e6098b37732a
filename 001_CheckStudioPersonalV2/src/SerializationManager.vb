Imports System.Runtime.Serialization.Formatters.Binary ' these two files
Imports System.IO ' provide functionality for writing to a file (Filestream)

Imports System.Text ' these two are for the encript/decrypt functions
Imports System.Security.Cryptography ' TripleDES Encryption is not the best, we're just trying to discourage hackers

''' <summary>
''' Saves the program's data object by binary-serializing it, TripleDES-encrypting the bytes and
''' storing them in the single DataStore row of a VistaDB file next to the user's application-data
''' folder, and loads it by reversing those steps. The same database keeps images keyed by GUID in
''' ImageStore, plus a DBLocation text value that CreateSQLDB seeds with a random 25-character
''' string and UpdateRegistrationDate overwrites. The UPDATE-based saves never insert, so the file
''' and its one DataStore row must already exist, as CreateSQLIfNecessary ensures. A second
''' redistribution file is rebuilt from a copy of the stored data with the user, account, bank,
''' payee and category collections emptied. Plain file serialization, deep cloning and raw disk
''' helpers sit beside the database path.
''' </summary>
Public Class SerializationManager

    ''' <summary>
    ''' Key shared by EncryptDBObjBytes and DecryptDBObjBytes. Its 24 bytes are the longest
    ''' TripleDES key size, and data saved with it can only be read back with the same bytes.
    ''' </summary>
    Dim _dbKey1() As Byte = {&H3A, &H91, &H5C, &HE2, &H17, &H6B, &HD4, &H28, &H9F, &H43, &HB6, &H0D, &H72, &HE8, &H25, &HCA, _
                             &H5E, &H83, &H1F, &HA7, &H6C, &H39, &HF0, &HB4} ' the 24-byte database key
    ''' <summary>
    ''' TripleDES works on 8-byte blocks, so the IV must be exactly 8 bytes. Changing either field
    ''' leaves every stored ProgramData blob unreadable, and LoadFromSQL then returns Nothing.
    ''' </summary>
    Dim _dbIV1() As Byte = {&H8D, &H24, &H6F, &HB1, &H53, &HE9, &H0A, &H7C} ' the 8-byte database IV

    ''' <summary>
    ''' Drops the last segment of UserAppDataPath, which is the product-version folder, so every
    ''' version of the program finds the file at the same place. For example, A\B\C becomes
    ''' A\B\CheckStudioDB.vdb3.
    ''' </summary>
    Private Shared Function SQLSDF() As String
        Try
            Dim dbPath As String = System.Windows.Forms.Application.UserAppDataPath
            Dim splt() As String = Split(dbPath, "\")
            Dim reBuilt As String = ""
            ' ReDim Preserve cuts off the final element. On a path with no backslash this leaves
            ' an empty array, and the result is only the file name.
            ReDim Preserve splt(UBound(splt) - 1)

            For Each s As String In splt
                ' Each kept segment gets its backslash back, so the rebuilt string ends with a
                ' separator ready for the file name.
                reBuilt += s & "\"
            Next

            dbPath = reBuilt & "CheckStudioDB.vdb3"

            Return dbPath

        Catch ex As Exception
            Console.WriteLine(ex.ToString)

            ' Callers receive the empty string as a Data Source or file path, so their own error
            ' handling takes over.
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Uses the same parent-folder rule as SQLSDF but names the separate redistribution database
    ''' file.
    ''' </summary>
    Private Shared Function SQLSDFREDIST() As String
        Try
            Dim dbPath As String = System.Windows.Forms.Application.UserAppDataPath
            Dim splt() As String = Split(dbPath, "\")
            Dim reBuilt As String = ""
            ReDim Preserve splt(UBound(splt) - 1)

            For Each s As String In splt
                reBuilt += s & "\"
            Next

            dbPath = reBuilt & "CheckStudioREDISTDB.vdb3"

            Return dbPath

        Catch ex As Exception
            Console.WriteLine(ex.ToString)

            Return ""
        End Try
    End Function

    Friend Sub SerializeObject(ByVal Obj As Object, ByVal FilePath As String)

        Dim FinishedExecution As Boolean = False
        ' Loops until the write succeeds or an IO or security error is reported. Both catches
        ' leave the loop, so it never retries.
        While FinishedExecution = False

            Try


                Dim SerializerObj As New BinaryFormatter
                ' FileMode.Create truncates an existing file, and FileShare.None blocks other
                ' opens during the write. Using closes the stream even when Serialize throws.
                Using WriteStream As New FileStream(FilePath, FileMode.Create, FileAccess.Write, FileShare.None) ' a kind of book mark,a reference point
                    SerializerObj.Serialize(WriteStream, Obj)
                End Using
                ' Obj is passed ByVal, so this clears only the local reference and not the
                ' caller's variable.
                Obj = Nothing

                FinishedExecution = True

            Catch e As System.IO.IOException
                ' Any IOException, including a sharing conflict, shows this message. Exceptions of
                ' other types, such as a SerializationException from a non-serializable object,
                ' are not caught here and reach the caller.
                System.Windows.Forms.MessageBox.Show("The file could not be saved: " & e.Message, "File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit While


            Catch e As System.Security.SecurityException
                System.Windows.Forms.MessageBox.Show("You do not have permission to edit files in Check Studio's program directory.  Please have your administrator adjust your rights.", "File Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit While

            End Try

        End While

    End Sub
    Friend Function DeserializeObject(ByVal FilePath As String) As Object
        Try
            If File.Exists(FilePath) Then
                Dim SerializerObj As New BinaryFormatter
                Dim ReadStream As FileStream

                Dim FinishedExecution As Boolean = False

                ReadStream = Nothing

                ' The loop ends after its first pass: success sets the flag, and any failure to
                ' open the file returns Nothing at once.
                While FinishedExecution = False

                    Try
                        ReadStream = New FileStream(FilePath, FileMode.Open, FileAccess.Read, FileShare.None)
                        FinishedExecution = True

                    Catch ex As Exception
                        Console.WriteLine(ex.ToString)
                        Return Nothing

                    End Try

                End While

                Dim ReturnObj As Object = Nothing
                Try
                    ' A failed Deserialize leaves ReturnObj as Nothing, so callers get Nothing for
                    ' both corrupt and missing files. The stream is closed on both branches.
                    ReturnObj = SerializerObj.Deserialize(ReadStream)
                    ReadStream.Close()
                Catch ex As Exception
                    Console.WriteLine(ex.ToString)
                    ReadStream.Close()
                End Try

                Return ReturnObj

            Else
                Console.WriteLine("File doesn't exist")
                Return Nothing
            End If

        Catch ex As Exception
            Console.WriteLine(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Makes a deep copy by serializing the whole object graph into memory and deserializing it
    ''' again. Every object reachable from obj must be serializable, or the user sees a message box
    ''' and gets Nothing.
    ''' </summary>
    Public Shared Function clone(ByVal obj As Object) As Object
        Try
            Dim stream As New System.IO.MemoryStream
            Dim sc As New System.Runtime.Serialization.StreamingContext(System.Runtime.Serialization.StreamingContextStates.Clone)
            Dim binaryFormatter As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter(Nothing, sc)
            binaryFormatter.Serialize(stream, obj)
            ' Serialize leaves the position at the end of the stream, so it is rewound here;
            ' without this, Deserialize would start reading at the end.
            stream.Seek(0, System.IO.SeekOrigin.Begin)

            Dim clonedObj As Object = binaryFormatter.Deserialize(stream)
            stream.Close()
            Return clonedObj

        Catch ex As Exception
            ' Unlike the other helpers, a failure here shows the full exception to the user before
            ' returning Nothing.
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Entry point that turns any exception rethrown by CreateREDISTSQLDB into a single error
    ''' message.
    ''' </summary>
    Friend Shared Sub SaveOnlyDesigns()
        Try
            CreateREDISTSQLDB()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("The designs could not be saved: " & ex.Message, "Save Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Shared Sub CreateREDISTSQLDB()

        Dim con As VistaDB.Provider.VistaDBConnection = Nothing

        Try
            Dim temp As New ProgramDB
            Dim sql As String = ""
            Dim key As String = GenerateKey(25)

            Dim serializer As New SerializationManager

            Dim db As VistaDB.DDA.IVistaDBDDA = VistaDB.DDA.VistaDBEngine.Connections.OpenDDA
            ' The old file is deleted so CreateDatabase starts empty. The redistribution file is
            ' rebuilt in full on every call.
            If IO.File.Exists(SQLSDFREDIST) Then
                IO.File.Delete(SQLSDFREDIST)
            End If
            db.CreateDatabase(SQLSDFREDIST, False)
            ' The DDA handle is released before the provider connection opens the new file.
            db.Dispose()

            con = New VistaDB.Provider.VistaDBConnection("Data Source=" & SQLSDFREDIST)
            con.Open()

            sql = "CREATE TABLE [DataStore] ([DBName] nvarchar (100), [ProgramData] image, [DBLocation] nvarchar (100))"
            Dim com2 As New VistaDB.Provider.VistaDBCommand(sql, con)
            com2.ExecuteNonQuery()

            sql = "CREATE TABLE [ImageStore] ([ImageName] [nvarchar] (100) NOT NULL, [ImageData] [image] NOT NULL)"
            com2 = New VistaDB.Provider.VistaDBCommand(sql, con)
            com2.ExecuteNonQuery()

            ' This row must exist before SaveToSQLREDIST runs, because that method only UPDATEs
            ' and never inserts.
            sql = "INSERT INTO DataStore Values('CheckStudioV2', NULL, NULL)"
            com2 = New VistaDB.Provider.VistaDBCommand(sql, con)
            com2.ExecuteNonQuery()

            ' The connection is closed here because the save opens its own connection to the same
            ' file.
            con.Close()


            ' The data is read from the main database file, not from memory, so only what was last
            ' saved with SerializeDBObject is included. Clone gives a separate graph before the
            ' collections are emptied.
            temp = clone(serializer.DeserializeDBObject(SQLSDF))
            ' Users, accounts, banks, payees and transaction categories are emptied and the login
            ' requirement is dropped. Only the remaining design data goes into the redistribution
            ' file.
            temp.Users.Clear()
            temp.accounts.Clear()
            temp.Banks.Clear()
            temp.Payees.Clear()

            temp.TransactionCategories.Clear()
            temp.RequireLogin = False


            Dim bytes() As Byte = serializer.GetSerializedObjBytes(temp)
            ' This uses the same key and IV as the main file, so LoadFromSQL given the
            ' redistribution path can decrypt it.
            bytes = serializer.EncryptDBObjBytes(bytes)
            If bytes Is Nothing Then Throw New InvalidOperationException("The design data could not be prepared for saving.")
            serializer.SaveToSQLREDIST(bytes)
        Catch ex As Exception
            ' The open connection is closed before rethrowing, so SaveOnlyDesigns reports the
            ' error without leaving the connection open.
            If con IsNot Nothing AndAlso con.State = ConnectionState.Open Then con.Close()
            Console.WriteLine(ex.ToString)
            Throw
        End Try


    End Sub

    ''' <summary>
    ''' Writes the encrypted blob into ProgramData of the redistribution file. There is no WHERE
    ''' clause, so every DataStore row is updated, which here is the one row CreateREDISTSQLDB
    ''' inserted.
    ''' </summary>
    Private Sub SaveToSQLREDIST(ByVal byteAR() As Byte)

        Dim con As New VistaDB.Provider.VistaDBConnection
        Try
            ' our sql connection
            con = New VistaDB.Provider.VistaDBConnection("Data Source = " & SQLSDFREDIST)
            Dim sql As String = "UPDATE DataStore SET ProgramData=@DBData"
            Dim com As New VistaDB.Provider.VistaDBCommand(sql, con)
            con.Open()

            ' The parameter is typed as Image so the byte array is stored as binary in the image
            ' column.
            com.Parameters.Add("@DBData", SqlDbType.Image)
            com.Parameters("@DBData").Value = byteAR
            com.ExecuteNonQuery()

            con.Close()
        Catch ex As Exception
            If con IsNot Nothing AndAlso con.State = ConnectionState.Open Then

                con.Close()
            End If
            Console.WriteLine(ex.ToString)
            ' Rethrowing lets CreateREDISTSQLDB, and then SaveOnlyDesigns, report the failure.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Encrypts with the instance key and IV, using the provider's default CBC mode and PKCS7
    ''' padding. The output is padded up to the next multiple of 8 bytes: 100 bytes become 104, and
    ''' 104 become 112. On failure it returns Nothing, which both save paths turn into an
    ''' InvalidOperationException.
    ''' </summary>
    Friend Function EncryptDBObjBytes(ByVal byteAr() As Byte) As Byte()

        Dim tdes As New TripleDESCryptoServiceProvider
        Dim Unicode As New UTF8Encoding
        Try
            Dim b() As Byte = Transform(byteAr, tdes.CreateEncryptor(_dbKey1, _dbIV1))

            Return b
        Catch e As Exception
            Console.WriteLine(e.ToString)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Reverses EncryptDBObjBytes with the same key and IV and strips the padding. Any decryption
    ''' error, such as bad padding from a different key, comes back as Nothing.
    ''' </summary>
    Friend Function DecryptDBObjBytes(ByVal byteAr() As Byte) As Byte()
        Dim tdes As New TripleDESCryptoServiceProvider
        Dim Unicode As New UTF8Encoding
        Try
            Dim b() As Byte = Transform(byteAr, tdes.CreateDecryptor(_dbKey1, _dbIV1))

            Return b
        Catch e As Exception
            Console.WriteLine(e.ToString)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Writes the input through the given encryptor or decryptor into a MemoryStream, then copies
    ''' that whole stream into an array of exactly its length.
    ''' </summary>
    Private Function Transform(ByVal input() As Byte, ByVal CryptoTransform As ICryptoTransform) As Byte()
        ' get the stream ready
        Dim memStream As New MemoryStream
        Dim crypStream As New CryptoStream(memStream, CryptoTransform, CryptoStreamMode.Write)

        crypStream.Write(input, 0, input.Length)
        ' FlushFinalBlock writes the last padded block when encrypting, or checks and removes the
        ' padding when decrypting. Without it, the final block would be missing from memStream.
        crypStream.FlushFinalBlock()
        ' The position is reset so that Read copies from the first byte.
        memStream.Position = 0

        Dim result(CType(memStream.Length - 1, System.Int32)) As Byte
        memStream.Read(result, 0, result.Length)

        memStream.Close()
        ' Closing the CryptoStream also closes memStream. That does no harm here, because result
        ' is already filled.
        crypStream.Close()

        Return result
    End Function

    'load memory object from byte ar
    Friend Function DeserializeMemoryObject(ByVal byteAR() As Byte) As Object
        ' Copies the bytes into a MemoryStream and rewinds it before Deserialize. A Nothing
        ' argument throws at byteAR.Length and, like any deserialization error, yields Nothing.
        Try
            Dim memStream As New MemoryStream
            Dim SerializerObj As New BinaryFormatter
            Dim ObjectAR As New Object
            memStream.Write(byteAR, 0, byteAR.Length)
            memStream.Seek(0, SeekOrigin.Begin)
            ObjectAR = SerializerObj.Deserialize(memStream)
            memStream.Close()
            Return ObjectAR

        Catch ex As Exception
            Console.WriteLine(ex.ToString)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' filePath is used as the database file path, so passing SQLSDF or SQLSDFREDIST loads the data
    ''' stored in that file. LoadFromSQL already returns Nothing on its own errors.
    ''' </summary>
    Friend Function DeserializeDBObject(ByVal filePath As String) As Object
        Try
            Return LoadFromSQL(filePath)
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try

        Return Nothing
    End Function
    Friend Function LoadBytesFromFile(ByVal filePath As String) As Byte()

        ' The stream is opened outside the Try, so a missing or locked file throws to the caller
        ' instead of returning Nothing.
        Dim input As New System.IO.FileStream(filePath, FileMode.Open)

        Try
            ' For an empty file, Length - 1 is -1, which in VB declares a zero-length array.
            Dim byteAr(CType(input.Length - 1, Global.System.Int32)) As Byte
            input.Read(byteAr, 0, input.Length)
            input.Close()
            Return byteAr
        Catch ex As Exception

            Console.WriteLine(ex.ToString)
            Return Nothing

        End Try
    End Function
    ''' <summary>
    ''' Save path for the main program data: serialize, encrypt, then SaveToSQL writes to the file
    ''' SQLSDF names. Any exception, including the one SaveToSQL rethrows, becomes one error
    ''' message.
    ''' </summary>
    Friend Sub SerializeDBObject(ByVal filePath As String, ByVal obj As Object)
        Try
            Dim byteAr() As Byte = GetSerializedObjBytes(obj)
            byteAr = EncryptDBObjBytes(byteAr)
            If byteAr Is Nothing Then Throw New InvalidOperationException("The program data could not be prepared for saving.")
            SaveToSQL(byteAr)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("The program data could not be saved: " & ex.Message, "Save Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'returns the serialized bytes of a given object
    Friend Function GetSerializedObjBytes(ByVal obj As Object) As Byte()
        ' Serializes with the same Clone streaming context that clone uses, so types that check
        ' the context behave the same in both. The stream is rewound and copied into an array of
        ' its exact length, and Nothing is returned if the graph cannot be serialized.
        Try
            Dim memStream As New MemoryStream
            Dim sc As New System.Runtime.Serialization.StreamingContext(System.Runtime.Serialization.StreamingContextStates.Clone)
            Dim binaryFormatter As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter(Nothing, sc)
            binaryFormatter.Serialize(memStream, obj)
            memStream.Seek(0, SeekOrigin.Begin)

            Dim byteAR(CType(memStream.Length - 1, Global.System.Int32)) As Byte
            memStream.Read(byteAR, 0, memStream.Length)
            memStream.Close()

            Return byteAR

        Catch ex As Exception
            Console.Write(ex.ToString)
            Return Nothing
        End Try
    End Function

    ' this is for writing to disk
    Friend Sub SaveToDisk(ByVal byteAr() As Byte, ByVal filePath As String, Optional ByVal AttemptCT As Integer = 0)

        ' Retries by recursion: each exception calls back with AttemptCT + 1, and at 10 the body
        ' does nothing. A write that always fails is tried 10 times (counts 0 to 9), then dropped
        ' with no error reaching the caller.
        Try


            If AttemptCT < 10 Then
                ' FileMode.Create replaces any existing file, so a retry starts from an empty file
                ' instead of appending.
                Using output As New System.IO.FileStream(filePath, FileMode.Create)
                    output.Write(byteAr, 0, byteAr.Length)
                End Using
            End If

        Catch ex As Exception
            SaveToDisk(byteAr, filePath, AttemptCT + 1)
        End Try

    End Sub

    ''' <summary>
    ''' Stores the blob in ProgramData of every DataStore row in the main database. If the row
    ''' CreateSQLDB inserts is missing, the UPDATE changes nothing and raises no error.
    ''' </summary>
    Private Sub SaveToSQL(ByVal byteAR() As Byte)

        Dim con As New VistaDB.Provider.VistaDBConnection
        Try
            ' our sql connection
            con = New VistaDB.Provider.VistaDBConnection("Data Source = " & SQLSDF)
            Dim sql As String = "UPDATE DataStore SET ProgramData=@DBData"
            Dim com As New VistaDB.Provider.VistaDBCommand(sql, con)
            con.Open()

            com.Parameters.Add("@DBData", SqlDbType.Image)
            com.Parameters("@DBData").Value = byteAR
            com.ExecuteNonQuery()

            con.Close()
        Catch ex As Exception
            If con IsNot Nothing AndAlso con.State = ConnectionState.Open Then

                con.Close()
            End If
            Console.WriteLine(ex.ToString)
            ' Rethrown so SerializeDBObject can show its message.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Runs the same UPDATE as SaveToSQL, but errors are only written to the console and not
    ''' rethrown, so callers cannot tell whether the save succeeded.
    ''' </summary>
    Private Sub SaveToSQLVDB(ByVal byteAR() As Byte)

        Dim con As VistaDB.Provider.VistaDBConnection
        Try
            ' our sql connection
            con = New VistaDB.Provider.VistaDBConnection("Data Source = " & SQLSDF)
            Dim sql As String = "UPDATE DataStore SET ProgramData=@DBData"
            Dim com As New VistaDB.Provider.VistaDBCommand(sql, con)
            con.Open()
            com.Parameters.Add("@DBData", SqlDbType.Image)
            com.Parameters("@DBData").Value = byteAR
            com.ExecuteNonQuery()

            con.Close()
        Catch ex As Exception
            If con IsNot Nothing AndAlso con.State = ConnectionState.Open Then
                con.Close()
            End If
            Console.WriteLine(ex.ToString)
        End Try

    End Sub

    Private Function LoadFromSQL(ByVal filePath As String) As Object


        Dim con As New VistaDB.Provider.VistaDBConnection
        Dim byteAR() As Byte = Nothing
        Try

            ' our sql connection
            con = New VistaDB.Provider.VistaDBConnection("Data Source = " & filePath)
            Dim sql As String = "SELECT ProgramData FROM DataStore"

            Dim com As New VistaDB.Provider.VistaDBCommand(sql, con)


            con.Open()

            Dim reader As VistaDB.Provider.VistaDBDataReader = com.ExecuteReader

            ' Only the first row is read, and the single-row layout built by CreateSQLDB and
            ' CreateREDISTSQLDB puts the data there.
            reader.Read()
            Dim imgcolumn As Integer = reader.GetOrdinal("ProgramData")
            ' A NULL ProgramData, as in a freshly created file, leaves byteAR as Nothing, so the
            ' method returns Nothing.
            If Not reader.IsDBNull(imgcolumn) Then
                ' GetBytes with a Nothing buffer returns the field's total length, which sizes the
                ' array; the second call then copies that many bytes from offset 0. A 4,000-byte
                ' blob gives an array with upper bound 3,999.
                ReDim byteAR(CType(reader.GetBytes(imgcolumn, 0, Nothing, 0, Integer.MaxValue) - 1, Global.System.Int32))
                reader.GetBytes(imgcolumn, 0, byteAR, 0, byteAR.Length)
            Else
                Console.WriteLine("reader is null")
            End If

            ' The connection is closed before decryption and deserialization, which work only on
            ' the in-memory copy.
            con.Close()
            If byteAR IsNot Nothing Then
                Dim decryptedAR() As Byte = DecryptDBObjBytes(byteAR)

                Return DeserializeMemoryObject(decryptedAR)
            End If

            Return Nothing

        Catch ex As Exception
            ' A database error ends here as Nothing, without a console message.
            If con IsNot Nothing AndAlso con.State = ConnectionState.Open Then
                con.Close()
            End If
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Builds the main database only when its file is missing. An existing file is not checked for
    ''' the expected tables, and any error is swallowed.
    ''' </summary>
    Friend Shared Sub CreateSQLIfNecessary()
        Try
            If IO.File.Exists(SQLSDF) = False Then
                CreateSQLDB()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Instead of building the database, this copies a prepared one from the application's startup
    ''' folder when the user's file is missing. Errors, such as a missing source file, are
    ''' swallowed.
    ''' </summary>
    Friend Shared Sub CreateSQLIfNecessaryVDB()
        Try
            If IO.File.Exists(SQLSDF) = False Then

                IO.File.Copy(Application.StartupPath & "\CheckStudioDB.vdb3", SQLSDF)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns True when any DataStore row has a NULL DBLocation. It returns False when every row
    ''' has a value, when there are no rows, or when the file cannot be read. A file from
    ''' CreateSQLDB starts with the random key in DBLocation, so it reads False.
    ''' </summary>
    Friend Shared Function IsDBNull() As Boolean

        Dim con As New VistaDB.Provider.VistaDBConnection

        Try

            con = New VistaDB.Provider.VistaDBConnection("Data Source = " & SQLSDF)

            Dim sql As String = "SELECT DBLocation FROM DataStore"

            Dim com As New VistaDB.Provider.VistaDBCommand(sql, con)
            Dim temp As Boolean = False
            con.Open()

            Dim reader As VistaDB.Provider.VistaDBDataReader = com.ExecuteReader

            While reader.Read
                If reader.IsDBNull(0) Then
                    temp = True
                End If
            End While

            con.Close()
            Return temp


        Catch ex As Exception
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Builds a string of length characters. Each index is Rnd, which lies in [0, 1), times 35,
    ''' rounded by CInt, so it runs from 0 to 35 and stays inside the 36-character alphaNum. A
    ''' length of 0 gives an empty string.
    ''' </summary>
    Private Shared Function GenerateKey(ByVal length As Byte) As String
        Dim alphaNum As String = "0123456789abcdefghijklmnopqrstuwvxyz"
        Dim returnStr As New Text.StringBuilder
        Dim incr As Integer
        For x As Byte = 1 To length
            Randomize()
            incr = CInt(Rnd() * (Len(alphaNum) - 1))
            returnStr.Append(alphaNum.Trim.Chars(incr))
        Next
        Return returnStr.ToString
    End Function

    ''' <summary>
    ''' Creates the main database with the same two tables as the redistribution file, plus one
    ''' DataStore row whose DBLocation holds a fresh 25-character GenerateKey value. ProgramData
    ''' starts NULL, so LoadFromSQL returns Nothing until the first SerializeDBObject. Errors close
    ''' the connection and are swallowed.
    ''' </summary>
    Private Shared Sub CreateSQLDB()

        Dim con As VistaDB.Provider.VistaDBConnection = Nothing

        Try

            Dim sql As String = ""
            Dim key As String = GenerateKey(25)

            Dim db As VistaDB.DDA.IVistaDBDDA = VistaDB.DDA.VistaDBEngine.Connections.OpenDDA

            ' Unlike CreateREDISTSQLDB, this deletes no existing file first; CreateSQLIfNecessary
            ' calls it only when the file is missing.
            db.CreateDatabase(SQLSDF, False)

            con = New VistaDB.Provider.VistaDBConnection("Data Source=" & SQLSDF)
            con.Open()

            sql = "CREATE TABLE [DataStore] ([DBName] nvarchar (100), [ProgramData] image, [DBLocation] nvarchar (100))"
            Dim com As New VistaDB.Provider.VistaDBCommand(sql, con)
            com.ExecuteNonQuery()

            sql = "CREATE TABLE [ImageStore] ([ImageName] [nvarchar] (100) NOT NULL, [ImageData] [image] NOT NULL)"
            com = New VistaDB.Provider.VistaDBCommand(sql, con)
            com.ExecuteNonQuery()

            ' This is the only row DataStore gets. Every later ProgramData save and DBLocation
            ' write is an UPDATE on it.
            sql = "INSERT INTO DataStore Values('CheckStudioV2', NULL, @DBLocation)"
            com = New VistaDB.Provider.VistaDBCommand(sql, con)
            com.Parameters.Add("@DBLocation", key)
            com.ExecuteNonQuery()

            con.Close()

        Catch ex As Exception
            If con IsNot Nothing AndAlso con.State = ConnectionState.Open Then
                con.Close()
            End If
        End Try


    End Sub

    ''' <summary>
    ''' Inserts or updates an image, with the GUID's string form as ImageName; ImageExists decides
    ''' between UPDATE and INSERT. ImageExists also creates the main database when it is missing, so
    ''' the file exists before either branch opens it. Errors are logged to the console and not
    ''' rethrown.
    ''' </summary>
    Friend Sub SaveImageTOSQL(ByVal imageID As Guid, ByVal imageBytes() As Byte)

        Dim con As New VistaDB.Provider.VistaDBConnection
        Try
            Dim com As VistaDB.Provider.VistaDBCommand
            Dim sql As String = ""
            If ImageExists(imageID) Then

                con = New VistaDB.Provider.VistaDBConnection("Data Source = " & SQLSDF)
                sql = "UPDATE ImageStore SET ImageData=@ImageData WHERE ImageName=@ImageName"
                com = New VistaDB.Provider.VistaDBCommand(sql, con)
                con.Open()

                com.Parameters.Add("@ImageData", SqlDbType.Image)
                com.Parameters("@ImageData").Value = imageBytes
                com.Parameters.Add("@ImageName", imageID.ToString)
                com.ExecuteNonQuery()
                con.Close()
            Else
                con = New VistaDB.Provider.VistaDBConnection("Data Source = " & SQLSDF)


                sql = "INSERT INTO ImageStore VALUES(@ImageID, @ImageData)"

                com = New VistaDB.Provider.VistaDBCommand(sql, con)
                con.Open()

                com.Parameters.Add("@ImageData", SqlDbType.Image)
                com.Parameters("@ImageData").Value = imageBytes

                com.Parameters.Add("@ImageID", imageID.ToString)

                com.ExecuteNonQuery()
                con.Close()
            End If
        Catch ex As Exception
            If con IsNot Nothing AndAlso con.State = ConnectionState.Open Then

                con.Close()
            End If
            Console.WriteLine(ex.ToString)
        End Try

    End Sub

    Friend Function LoadImageFromSQL(ByVal imageID As Guid) As Image

        Try


            ' A missing image returns Nothing without opening a reader.
            If ImageExists(imageID) Then
                Dim con As New VistaDB.Provider.VistaDBConnection
                Dim byteAR() As Byte = Nothing
                Try


                    con = New VistaDB.Provider.VistaDBConnection("Data Source = " & SQLSDF)

                    Dim sql As String = "SELECT ImageData FROM ImageStore WHERE ImageName=@ImageName"

                    Dim com As New VistaDB.Provider.VistaDBCommand(sql, con)
                    com.Parameters.Add("@ImageName", imageID.ToString)

                    con.Open()

                    Dim reader As VistaDB.Provider.VistaDBDataReader = com.ExecuteReader

                    reader.Read()
                    Dim imgcolumn As Integer = reader.GetOrdinal("ImageData")
                    If Not reader.IsDBNull(imgcolumn) Then

                        ' Same two-step GetBytes as LoadFromSQL: first ask for the total length,
                        ' then copy into an array of that size.
                        ReDim byteAR(CType(reader.GetBytes(imgcolumn, 0, Nothing, 0, Integer.MaxValue) - 1, Global.System.Int32))
                        reader.GetBytes(imgcolumn, 0, byteAR, 0, byteAR.Length)
                    End If

                    con.Close()


                    ' The MemoryStream is not disposed, because Image.FromStream needs its stream
                    ' open for the life of the image. A NULL ImageData leaves byteAR as Nothing,
                    ' the MemoryStream constructor throws, and the catch returns Nothing.
                    Return Image.FromStream(New System.IO.MemoryStream(byteAR))


                Catch ex As Exception
                    If con IsNot Nothing AndAlso con.State = ConnectionState.Open Then


                        con.Close()
                    End If
                    Return Nothing
                End Try
            Else
                Return Nothing
            End If

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Reports whether ImageStore has a row named with this GUID's string form. Any error gives
    ''' False, which sends SaveImageTOSQL to its INSERT branch.
    ''' </summary>
    Private Function ImageExists(ByVal imageID As Guid) As Boolean


        Dim con As New VistaDB.Provider.VistaDBConnection
        Dim byteAR() As Byte = Nothing
        Try
            ' Creates the main database first when it is missing, so image calls work before any
            ' program data has been saved.
            CreateSQLIfNecessary()

            Dim tempBool As Boolean = False
            con = New VistaDB.Provider.VistaDBConnection("Data Source = " & SQLSDF)

            Dim sql As String = "SELECT ImageName FROM ImageStore WHERE ImageName=@ImageName"

            Dim com As New VistaDB.Provider.VistaDBCommand(sql, con)
            com.Parameters.Add("@ImageName", imageID.ToString)
            con.Open()

            Dim reader As VistaDB.Provider.VistaDBDataReader = com.ExecuteReader

            If reader.Read Then

                tempBool = True

            End If

            con.Close()

            Return tempBool

        Catch ex As Exception
            If con IsNot Nothing AndAlso con.State = ConnectionState.Open Then

                con.Close()
            End If
            Console.WriteLine(ex.ToString)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Takes the name as a string rather than a Guid, so callers must pass the same Guid.ToString
    ''' form that SaveImageTOSQL stores. A name with no match deletes nothing. It has no return type
    ''' and never assigns a result, so it returns Nothing.
    ''' </summary>
    Friend Shared Function DeleteImageFromSQL(ByVal ImageName As String)

        Dim con As VistaDB.Provider.VistaDBConnection = Nothing
        Try
            con = New VistaDB.Provider.VistaDBConnection("Data Source = " & SQLSDF)
            Dim sql As String = "DELETE FROM ImageStore WHERE ImageName=@ImageName"

            Dim com As New VistaDB.Provider.VistaDBCommand(sql, con)
            com.Parameters.Add("@ImageName", ImageName)
            con.Open()
            com.ExecuteNonQuery()
            con.Close()
        Catch ex As Exception
            If con IsNot Nothing AndAlso con.State = ConnectionState.Open Then

                con.Close()
            End If
            Console.WriteLine(ex.ToString)
        End Try

    End Function
    ''' <summary>
    ''' Overwrites DBLocation in every DataStore row with regDate, replacing the key CreateSQLDB
    ''' stored. Errors are only logged.
    ''' </summary>
    Friend Shared Sub UpdateRegistrationDate(ByVal regDate As String)

        Dim con As New VistaDB.Provider.VistaDBConnection
        Try
            ' our sql connection
            con = New VistaDB.Provider.VistaDBConnection("Data Source = " & SQLSDF)
            Dim sql As String = "UPDATE DataStore SET DBLocation=@DBLocation"
            Dim com As New VistaDB.Provider.VistaDBCommand(sql, con)
            con.Open()

            com.Parameters.Add("@DBLocation", SqlDbType.NVarChar)
            com.Parameters("@DBLocation").Value = regDate
            com.ExecuteNonQuery()

            con.Close()
        Catch ex As Exception

            Console.WriteLine(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Returns DBLocation from the last row read, which is that row's value when DataStore has its
    ''' single row. No rows give an empty string. A NULL value makes GetString throw, and the catch
    ''' also turns that into an empty string.
    ''' </summary>
    Friend Shared Function GetDBLocation() As String

        Dim con As New VistaDB.Provider.VistaDBConnection

        Try

            con = New VistaDB.Provider.VistaDBConnection("Data Source = " & SQLSDF)


            Dim sql As String = "SELECT DBLocation FROM DataStore"

            Dim com As New VistaDB.Provider.VistaDBCommand(sql, con)

            Dim tempStr As String = ""
            con.Open()

            Dim reader As VistaDB.Provider.VistaDBDataReader = com.ExecuteReader

            While reader.Read

                tempStr = reader.GetString(0)

            End While

            con.Close()

            Return tempStr

        Catch ex As Exception
            Console.WriteLine(ex.ToString)
            Return ""
        End Try

    End Function

End Class
