' Keeps one SQL Server Compact connection behind a single lock. Open creates and opens it, and the
' two execute methods attach each caller's command to it and run it. Close disposes it and clears
' the field, so Open can be called again.
Imports System.Data.SqlServerCe

Public Class SqlCEWrapper
    Private _sqlCeConnection As SqlCeConnection
    Private _objLock As New Object

    Public Sub Open(connectionString As String)
        SyncLock _objLock
            ' Open succeeds only while no connection is held, so Close must run between two Opens.
            If _sqlCeConnection IsNot Nothing Then Throw New InvalidOperationException("Connection already open.")
            _sqlCeConnection = New SqlCeConnection(connectionString)
            Try
                _sqlCeConnection.Open()
            Catch
                ' A connection that failed to open is not kept, so Open can be tried again.
                _sqlCeConnection.Dispose()
                _sqlCeConnection = Nothing
                Throw
            End Try
        End SyncLock
    End Sub

    Public Sub Close()
        SyncLock _objLock
            If Not _sqlCeConnection Is Nothing Then
                _sqlCeConnection.Close()
                _sqlCeConnection.Dispose()
                _sqlCeConnection = Nothing
            End If
        End SyncLock
    End Sub

    Public Function ExecuteNonQuery(ByRef sqlCommand As SqlCeCommand) As Integer
        SyncLock _objLock
            ' The command is bound to whatever connection is currently held, which is Nothing
            ' before Open or after Close.
            sqlCommand.Connection = _sqlCeConnection
            Return sqlCommand.ExecuteNonQuery()
        End SyncLock
    End Function

    Public Function SqlCeDataReader(ByRef sqlCommand As SqlCeCommand) As SqlCeDataReader
        SyncLock _objLock
            sqlCommand.Connection = _sqlCeConnection
            Return sqlCommand.ExecuteReader()
        End SyncLock
    End Function
End Class
