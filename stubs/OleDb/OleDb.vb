' Stand-in for the Jet OLE DB provider (System.Data.OleDb), which Mono does not implement and
' which has no Jet engine here. It keeps the pages' OleDb calls and hands their Access SQL to
' SQLite through Mono.Data.Sqlite. Only the members the pages call are here.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Public Class OleDbConnection
    Implements IDisposable

    Friend ReadOnly Inner As SqliteConnection

    Shared Sub New()
        SqliteFunction.RegisterFunction(GetType(NowFunction))
    End Sub

    Public Sub New(connectionString As String)
        Inner = New SqliteConnection(connectionString)
    End Sub

    Public ReadOnly Property State As ConnectionState
        Get
            Return Inner.State
        End Get
    End Property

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

''' <summary>Jet's Now(): the local date and time.</summary>
<SqliteFunction(Name:="NOW", Arguments:=0, FuncType:=FunctionType.Scalar)>
Public Class NowFunction
    Inherits SqliteFunction

    Public Overrides Function Invoke(args As Object()) As Object
        Return DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
    End Function
End Class

Public Class OleDbCommand
    Implements IDisposable

    Private ReadOnly Inner As SqliteCommand

    Public Sub New(sql As String, connection As OleDbConnection)
        ' Jet's "SELECT TOP n ..." is SQLite's "SELECT ... LIMIT n".
        Dim top As Match = Regex.Match(sql, "^\s*SELECT\s+TOP\s+(\d+)\s+(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        If top.Success Then sql = "SELECT " & top.Groups(2).Value & " LIMIT " & top.Groups(1).Value
        Inner = New SqliteCommand(sql, connection.Inner)
    End Sub

    Public Property CommandType As CommandType
        Get
            Return Inner.CommandType
        End Get
        Set(value As CommandType)
            Inner.CommandType = value
        End Set
    End Property

    Public ReadOnly Property Parameters As OleDbParameterCollection
        Get
            Return New OleDbParameterCollection(Inner.Parameters)
        End Get
    End Property

    Public Function ExecuteNonQuery() As Integer
        CheckValues()
        Return Inner.ExecuteNonQuery()
    End Function

    ''' <summary>Reads every row at once, so that the connection is free for further commands, as under Jet.</summary>
    Public Function ExecuteReader() As OleDbDataReader
        CheckValues()
        Dim table As New DataTable()
        Using reader As SqliteDataReader = Inner.ExecuteReader()
            table.Load(reader)
        End Using
        Return New OleDbDataReader(table.CreateDataReader())
    End Function

    ''' <summary>As under OLE DB, a parameter given Nothing as its value fails the command.</summary>
    Private Sub CheckValues()
        For Each p As SqliteParameter In Inner.Parameters
            If p.Value Is Nothing Then Throw New InvalidOperationException("Parameter " & p.ParameterName & " has no default value.")
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Inner.Dispose()
    End Sub
End Class

Public Class OleDbParameterCollection
    Private ReadOnly Inner As SqliteParameterCollection

    Friend Sub New(parameters As SqliteParameterCollection)
        Inner = parameters
    End Sub

    Public Sub AddWithValue(name As String, value As Object)
        Inner.AddWithValue(name, value)
    End Sub
End Class

Public Class OleDbDataReader
    Private ReadOnly Inner As DataTableReader

    Friend Sub New(reader As DataTableReader)
        Inner = reader
    End Sub

    Public ReadOnly Property HasRows As Boolean
        Get
            Return Inner.HasRows
        End Get
    End Property

    Default Public ReadOnly Property Item(name As String) As Object
        Get
            Return Inner(name)
        End Get
    End Property

    Public Function Read() As Boolean
        Return Inner.Read()
    End Function

    Public Function GetValue(ordinal As Integer) As Object
        Return Inner.GetValue(ordinal)
    End Function

    Public Sub Close()
        Inner.Close()
    End Sub
End Class
