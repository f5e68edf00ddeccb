' Stand-in for SQL Server Compact (System.Data.SqlServerCe), a Windows-only native engine that
' cannot be had here. It holds only the members the program calls and hands the work on to SQLite
' through Mono.Data.Sqlite. DateTime values are stored and bound as text in one fixed format, so
' that BETWEEN compares them in time order.
Imports System.Collections
Imports System.Collections.Generic
Imports System.Data.SqlTypes
Imports System.Globalization
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    Public Class SqlCeConnection
        Implements IDisposable

        Friend ReadOnly Engine As SqliteConnection

        Public Sub New(connectionString As String)
            Engine = New SqliteConnection(connectionString)
        End Sub

        Public Sub Open()
            Engine.Open()
        End Sub

        Public Sub Close()
            Engine.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Engine.Dispose()
        End Sub
    End Class

    Public Class SqlCeParameter
        Public Property ParameterName As String
        Public Property Value As Object
    End Class

    Public Class SqlCeParameterCollection
        Inherits List(Of SqlCeParameter)

        ''' <summary>
        ''' The SqlDbType argument is ignored and the parameter starts with a Nothing value, which
        ''' MakeEngineCommand binds as DBNull; SQL Server Compact's Add gives the new parameter that
        ''' SqlDbType.
        ''' </summary>
        Public Overloads Function Add(parameterName As String, type As SqlDbType) As SqlCeParameter
            Return AddWithValue(parameterName, Nothing)
        End Function

        Public Function AddWithValue(parameterName As String, value As Object) As SqlCeParameter
            Dim parameter As New SqlCeParameter With {.ParameterName = parameterName, .Value = value}
            Add(parameter)
            Return parameter
        End Function
    End Class

    Public Class SqlCeCommand
        Public Const DateTimeFormat As String = "yyyy-MM-dd HH:mm:ss.fff"

        Public Property CommandText As String
        Public Property Connection As SqlCeConnection
        Public ReadOnly Property Parameters As New SqlCeParameterCollection

        Private Function MakeEngineCommand() As SqliteCommand
            Dim command As New SqliteCommand(CommandText, Connection.Engine)
            For Each parameter In Parameters
                Dim value As Object = parameter.Value
                If value Is Nothing Then
                    value = DBNull.Value
                ElseIf TypeOf value Is DateTime Then
                    ' Bound as invariant text in DateTimeFormat, where SQL Server Compact binds a
                    ' typed datetime value; Item and GetSqlDateTime parse that text back.
                    value = CDate(value).ToString(DateTimeFormat, CultureInfo.InvariantCulture)
                End If
                command.Parameters.AddWithValue(parameter.ParameterName, value)
            Next
            Return command
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using command = MakeEngineCommand()
                Return command.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteReader() As SqlCeDataReader
            Return New SqlCeDataReader(MakeEngineCommand())
        End Function
    End Class

    ''' <summary>
    ''' Walking the reader with For Each (as a chart's data binding does) reads it record by
    ''' record; each step gives the reader itself, whose Item gives a field by name.
    ''' </summary>
    Public Class SqlCeDataReader
        Implements IEnumerable, IDisposable

        Private ReadOnly Command As SqliteCommand
        Private ReadOnly Reader As SqliteDataReader

        Friend Sub New(command As SqliteCommand)
            Me.Command = command
            Reader = command.ExecuteReader()
        End Sub

        Public Function Read() As Boolean
            Return Reader.Read()
        End Function

        Public Function IsDBNull(ordinal As Integer) As Boolean
            Return Reader.IsDBNull(ordinal)
        End Function

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Dim ordinal = Reader.GetOrdinal(name)
                If String.Equals(Reader.GetDataTypeName(ordinal), "datetime", StringComparison.OrdinalIgnoreCase) AndAlso Not IsDBNull(ordinal) Then
                    Return GetSqlDateTime(ordinal).Value
                End If
                Return Reader.GetValue(ordinal)
            End Get
        End Property

        Public Function GetSqlString(ordinal As Integer) As SqlString
            Return If(IsDBNull(ordinal), SqlString.Null, New SqlString(Convert.ToString(Reader.GetValue(ordinal), CultureInfo.InvariantCulture)))
        End Function

        Public Function GetSqlInt32(ordinal As Integer) As SqlInt32
            Return If(IsDBNull(ordinal), SqlInt32.Null, New SqlInt32(Convert.ToInt32(Reader.GetValue(ordinal))))
        End Function

        Public Function GetSqlInt16(ordinal As Integer) As SqlInt16
            Return If(IsDBNull(ordinal), SqlInt16.Null, New SqlInt16(Convert.ToInt16(Reader.GetValue(ordinal))))
        End Function

        Public Function GetSqlByte(ordinal As Integer) As SqlByte
            Return If(IsDBNull(ordinal), SqlByte.Null, New SqlByte(Convert.ToByte(Reader.GetValue(ordinal))))
        End Function

        Public Function GetSqlBoolean(ordinal As Integer) As SqlBoolean
            Return If(IsDBNull(ordinal), SqlBoolean.Null, New SqlBoolean(Convert.ToBoolean(Reader.GetValue(ordinal))))
        End Function

        Public Function GetSqlDouble(ordinal As Integer) As SqlDouble
            Return If(IsDBNull(ordinal), SqlDouble.Null, New SqlDouble(Convert.ToDouble(Reader.GetValue(ordinal), CultureInfo.InvariantCulture)))
        End Function

        Public Function GetSqlDateTime(ordinal As Integer) As SqlDateTime
            If IsDBNull(ordinal) Then Return SqlDateTime.Null
            Dim value = Reader.GetValue(ordinal)
            If TypeOf value Is DateTime Then Return New SqlDateTime(CDate(value))
            Return New SqlDateTime(DateTime.ParseExact(CStr(value), SqlCeCommand.DateTimeFormat, CultureInfo.InvariantCulture))
        End Function

        Public Iterator Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            While Read()
                Yield Me
            End While
        End Function

        Public Sub Close()
            Reader.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Reader.Dispose()
            Command.Dispose()
        End Sub
    End Class
End Namespace
