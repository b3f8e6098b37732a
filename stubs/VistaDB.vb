' Stand-in for VistaDB.Provider and VistaDB.DDA: only the types and members the program calls.
' The database file is an SQLite file, reached through Mono.Data.Sqlite; the program's SQL runs
' as it is written.

Imports Mono.Data.Sqlite

Namespace VistaDB.Provider

    Public Class VistaDBConnection
        Friend Inner As SqliteConnection

        Public Sub New()
        End Sub

        ''' <summary>Takes "Data Source = path" (spaces around '=' allowed).</summary>
        Public Sub New(ByVal connectionString As String)
            ' Everything after the first '=' becomes the path, so any further key in the string
            ' would end up inside the file name in this stub; real ADO.NET providers, VistaDB's
            ' included, parse the string as separate key-value pairs.
            Dim path As String = connectionString.Substring(connectionString.IndexOf("="c) + 1).Trim
            Inner = New SqliteConnection("Data Source=" & path & ";Version=3")
        End Sub

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            If Inner IsNot Nothing Then Inner.Close()
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(Inner Is Nothing, ConnectionState.Closed, Inner.State)
            End Get
        End Property
    End Class

    Public Class VistaDBParameter
        Friend ParameterName As String
        Public Property Value As Object
    End Class

    Public Class VistaDBParameterCollection
        Inherits System.Collections.ObjectModel.Collection(Of VistaDBParameter)

        ''' <summary>
        ''' The type argument is dropped in this stub, so each parameter's type comes only from its
        ''' value when Build runs; a real provider's Add sets the parameter's database type from
        ''' this argument.
        ''' </summary>
        Public Overloads Function Add(ByVal name As String, ByVal type As SqlDbType) As VistaDBParameter
            Dim p As New VistaDBParameter With {.ParameterName = name}
            Add(p)
            Return p
        End Function

        Public Overloads Function Add(ByVal name As String, ByVal value As Object) As VistaDBParameter
            Dim p As New VistaDBParameter With {.ParameterName = name, .Value = value}
            Add(p)
            Return p
        End Function

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As VistaDBParameter
            Get
                For Each p As VistaDBParameter In Me
                    If String.Equals(p.ParameterName, name, StringComparison.OrdinalIgnoreCase) Then Return p
                Next
                Throw New IndexOutOfRangeException("No parameter " & name)
            End Get
        End Property
    End Class

    Public Class VistaDBCommand
        Private _sql As String
        Private _con As VistaDBConnection
        Public ReadOnly Property Parameters As New VistaDBParameterCollection

        Public Sub New(ByVal sql As String, ByVal con As VistaDBConnection)
            _sql = sql
            _con = con
        End Sub

        Private Function Build() As SqliteCommand
            Dim cmd As New SqliteCommand(_sql, _con.Inner)
            For Each p As VistaDBParameter In Parameters
                cmd.Parameters.AddWithValue(p.ParameterName, If(p.Value, DBNull.Value))
            Next
            Return cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using cmd As SqliteCommand = Build()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>Reads every row at once, so no lock stays on the file while the rows are used.</summary>
        Public Function ExecuteReader() As VistaDBDataReader
            Using cmd As SqliteCommand = Build(), r As SqliteDataReader = cmd.ExecuteReader()
                Dim names As New List(Of String)
                For i As Integer = 0 To r.FieldCount - 1
                    names.Add(r.GetName(i))
                Next
                Dim rows As New List(Of Object())
                While r.Read()
                    Dim row(r.FieldCount - 1) As Object
                    For i As Integer = 0 To r.FieldCount - 1
                        row(i) = r.GetValue(i)
                    Next
                    rows.Add(row)
                End While
                Return New VistaDBDataReader(names, rows)
            End Using
        End Function
    End Class

    Public Class VistaDBDataReader
        Private _names As List(Of String)
        Private _rows As List(Of Object())
        Private _index As Integer = -1

        Friend Sub New(ByVal names As List(Of String), ByVal rows As List(Of Object()))
            _names = names
            _rows = rows
        End Sub

        Public Function Read() As Boolean
            _index += 1
            Return _index < _rows.Count
        End Function

        Public Function GetOrdinal(ByVal name As String) As Integer
            Dim i As Integer = _names.FindIndex(Function(n) String.Equals(n, name, StringComparison.OrdinalIgnoreCase))
            If i < 0 Then Throw New IndexOutOfRangeException("No column " & name)
            Return i
        End Function

        Public Function IsDBNull(ByVal i As Integer) As Boolean
            Return _rows(_index)(i) Is Nothing OrElse TypeOf _rows(_index)(i) Is DBNull
        End Function

        Public Function GetString(ByVal i As Integer) As String
            Return CStr(_rows(_index)(i))
        End Function

        ''' <summary>Copies bytes of a binary column; with no buffer, returns the column's length.</summary>
        Public Function GetBytes(ByVal i As Integer, ByVal fieldOffset As Long, ByVal buffer() As Byte, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Dim data() As Byte = CType(_rows(_index)(i), Byte())
            If buffer Is Nothing Then Return data.Length
            Dim count As Integer = CInt(Math.Max(0, Math.Min(length, data.Length - fieldOffset)))
            Array.Copy(data, fieldOffset, buffer, bufferOffset, count)
            Return count
        End Function
    End Class

End Namespace

Namespace VistaDB.DDA

    Public Interface IVistaDBDDA
        Inherits IDisposable
        Sub CreateDatabase(ByVal fileName As String, ByVal flag As Boolean)
    End Interface

    Public Class VistaDBEngine
        Public Shared ReadOnly Property Connections As New EngineConnections
    End Class

    Public Class EngineConnections
        Public Function OpenDDA() As IVistaDBDDA
            Return New SqliteDDA
        End Function
    End Class

    ''' <summary>Creates database files: an empty file is an empty SQLite database.</summary>
    Friend Class SqliteDDA
        Implements IVistaDBDDA

        Public Sub CreateDatabase(ByVal fileName As String, ByVal flag As Boolean) Implements IVistaDBDDA.CreateDatabase
            IO.File.Open(fileName, IO.FileMode.CreateNew).Dispose()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
