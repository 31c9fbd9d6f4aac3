' Stand-in for the Access database engine behind System.Data.OleDb, which Mono does not implement:
' the connection opens the connection string's Data Source as an SQLite file, and the adapter and
' command builder hand on to Mono.Data.Sqlite.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable
        Friend ReadOnly Connection As SqliteConnection
        Private ReadOnly mstrFile As String

        Public Sub New(ByVal connectionString As String)
            mstrFile = CStr(New DbConnectionStringBuilder With {.ConnectionString = connectionString}("Data Source"))
            Connection = New SqliteConnection("Data Source=" & mstrFile)
        End Sub

        ''' <summary>Fails when the file is missing, rather than making an empty database.</summary>
        Public Sub Open()
            If Not IO.File.Exists(mstrFile) Then Throw New IO.FileNotFoundException("Could not find file '" & mstrFile & "'.")
            Connection.Open()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Connection.Dispose()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable
        Friend ReadOnly Adapter As SqliteDataAdapter

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            Adapter = New SqliteDataAdapter(selectCommandText, selectConnection.Connection)
        End Sub

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Return Adapter.Fill(dataTable)
        End Function

        Public Function Update(ByVal dataTable As DataTable) As Integer
            Return Adapter.Update(dataTable)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Adapter.Dispose()
        End Sub
    End Class

    Public Class OleDbCommandBuilder
        Implements IDisposable
        Private ReadOnly mBuilder As SqliteCommandBuilder

        Public Sub New(ByVal adapter As OleDbDataAdapter)
            mBuilder = New SqliteCommandBuilder(adapter.Adapter)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mBuilder.Dispose()
        End Sub
    End Class

End Namespace
