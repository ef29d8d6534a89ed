' Stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0) behind System.Data.OleDb.
' Mono's own System.Data.OleDb classes throw in their constructors, so this file gives the
' program's OleDb classes, with only the members its code calls, over Mono.Data.Sqlite: a .fgd
' database file is an SQLite file (tables as in Datenbank/*.sql). Of the connection string only
' Data Source is read ("\" becomes "/"); Provider, password and locking mode are ignored. As with
' Jet, a missing file is not created: Open fails.
' Linked into both parts; types compiled into the program win over System.Data's of the same name.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Friend sqlConnection As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            Dim csbJet As New Global.System.Data.Common.DbConnectionStringBuilder
            csbJet.ConnectionString = connectionString
            Dim csbSqlite As New SqliteConnectionStringBuilder
            csbSqlite.DataSource = CStr(csbJet("Data Source")).Replace("\", "/")
            csbSqlite.FailIfMissing = True
            sqlConnection = New SqliteConnection(csbSqlite.ConnectionString)
        End Sub

        Public Sub Open()
            sqlConnection.Open()
        End Sub

        Public Sub Close()
            sqlConnection.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            sqlConnection.Dispose()
        End Sub

    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Friend sqlCommand As SqliteCommand
        Private colParameters As OleDbParameterCollection

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            Me.New(New SqliteCommand(cmdText, connection.sqlConnection))
        End Sub

        Friend Sub New(ByVal command As SqliteCommand)
            sqlCommand = command
            colParameters = New OleDbParameterCollection(command)
        End Sub

        Public ReadOnly Property Parameters() As OleDbParameterCollection
            Get
                Return colParameters
            End Get
        End Property

        Public Function ExecuteNonQuery() As Integer
            Return sqlCommand.ExecuteNonQuery()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            sqlCommand.Dispose()
        End Sub

    End Class

    Public Class OleDbParameterCollection

        Private sqlCommand As SqliteCommand

        Friend Sub New(ByVal command As SqliteCommand)
            sqlCommand = command
        End Sub

        ' OleDb binds "?" by position and ignores the name, so the parameter is added unnamed.
        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            Dim sqlParameter As New SqliteParameter
            sqlParameter.Value = value
            sqlCommand.Parameters.Add(sqlParameter)
        End Sub

    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Friend sqlAdapter As SqliteDataAdapter

        Public Sub New(ByVal selectCommand As OleDbCommand)
            sqlAdapter = New SqliteDataAdapter(selectCommand.sqlCommand)
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            sqlAdapter = New SqliteDataAdapter(selectCommandText, selectConnection.sqlConnection)
        End Sub

        Public WriteOnly Property InsertCommand() As OleDbCommand
            Set(ByVal value As OleDbCommand)
                sqlAdapter.InsertCommand = value.sqlCommand
            End Set
        End Property

        Public WriteOnly Property UpdateCommand() As OleDbCommand
            Set(ByVal value As OleDbCommand)
                sqlAdapter.UpdateCommand = value.sqlCommand
            End Set
        End Property

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Return sqlAdapter.Fill(dataTable)
        End Function

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return sqlAdapter.Fill(dataSet, srcTable)
        End Function

        Public Function Update(ByVal dataTable As DataTable) As Integer
            Return sqlAdapter.Update(dataTable)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            sqlAdapter.Dispose()
        End Sub

    End Class

    ' While attached to the adapter, the builder also supplies the DELETE command during Update.
    Public Class OleDbCommandBuilder
        Implements IDisposable

        Private sqlBuilder As SqliteCommandBuilder

        Public Sub New(ByVal adapter As OleDbDataAdapter)
            sqlBuilder = New SqliteCommandBuilder(adapter.sqlAdapter)
        End Sub

        Public Function GetInsertCommand() As OleDbCommand
            Return New OleDbCommand(sqlBuilder.GetInsertCommand())
        End Function

        Public Function GetUpdateCommand() As OleDbCommand
            Return New OleDbCommand(sqlBuilder.GetUpdateCommand())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            sqlBuilder.Dispose()
        End Sub

    End Class

End Namespace
