' Stand-in for SQL Server Compact (System.Data.SqlServerCe), which is Windows only.
' Only the members that the program calls; each hands its work on to PostgreSQL through Npgsql.
Imports Npgsql

Namespace System.Data.SqlServerCe

    Public Class SqlCeConnection
        Implements IDisposable

        Friend ReadOnly Inner As NpgsqlConnection

        Public Sub New(ByVal connectionString As String)
            Inner = New NpgsqlConnection(connectionString)
        End Sub

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class SqlCeCommand
        Private ReadOnly inner As NpgsqlCommand

        Public Sub New(ByVal commandText As String, ByVal connection As SqlCeConnection)
            inner = New NpgsqlCommand(commandText, connection.Inner)
        End Sub

        ''' <summary>
        ''' Unlike SQL Server Compact, whose Parameters is a SqlCeParameterCollection, this stub
        ''' gives Npgsql's collection, so parameters added through it are Npgsql parameters.
        ''' </summary>
        Public ReadOnly Property Parameters As NpgsqlParameterCollection
            Get
                Return inner.Parameters
            End Get
        End Property

        Public Function ExecuteScalar() As Object
            Return inner.ExecuteScalar()
        End Function

        Public Function ExecuteReader() As SqlCeDataReader
            Return New SqlCeDataReader(inner.ExecuteReader())
        End Function
    End Class

    Public Class SqlCeDataReader
        Private ReadOnly inner As NpgsqlDataReader

        Friend Sub New(ByVal reader As NpgsqlDataReader)
            inner = reader
        End Sub

        Public Function Read() As Boolean
            Return inner.Read()
        End Function

        Public Function GetValue(ByVal ordinal As Integer) As Object
            Return inner.GetValue(ordinal)
        End Function

        Public Function GetDateTime(ByVal ordinal As Integer) As DateTime
            Return inner.GetDateTime(ordinal)
        End Function
    End Class
End Namespace
