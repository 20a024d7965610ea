' Stand-in for System.Data.OleDb with the Access provider (Microsoft.ACE.OLEDB.12.0), which Mono
' can't give: the members that Tension calls, handing the Access SQL to SQLite (Mono.Data.Sqlite)
' on the file named by Data Source. Compiled into Tension where the OS is not Windows.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Private ReadOnly cadena As String = ""
        Friend sqlite As SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            Me.cadena = connectionString
        End Sub

        ''' <summary>The Data Source of the connection string: the database file.</summary>
        Public ReadOnly Property Database As String
            Get
                Return Regex.Match(Me.cadena, "Data Source=([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value.Trim()
            End Get
        End Property

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(Me.sqlite Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        ''' <summary>
        ''' Like Access, it refuses a connection that is already open and a database file that
        ''' does not exist.
        ''' </summary>
        Public Sub Open()
            If Me.sqlite IsNot Nothing Then
                Throw New InvalidOperationException("The connection is already open.")
            End If
            If Not File.Exists(Me.Database) Then
                Throw New OleDbException("Could not find file '" & Me.Database & "'.", Nothing)
            End If
            Me.sqlite = New SqliteConnection("Data Source=" & Me.Database)
            Me.sqlite.Open()
        End Sub

        Public Sub Close()
            If Me.sqlite IsNot Nothing Then
                Me.sqlite.Dispose()
                Me.sqlite = Nothing
            End If
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Me.Close()
        End Sub

    End Class

    Public Class OleDbException
        Inherits Common.DbException

        Friend Sub New(message As String, inner As Exception)
            MyBase.New(message, inner)
        End Sub

    End Class

    ''' <summary>Positional values for the ? marks of the SQL, in the order they are added.</summary>
    Public Class OleDbParameterCollection
        Inherits List(Of Object)

        Public Sub AddWithValue(parameterName As String, value As Object)
            Me.Add(value)
        End Sub

    End Class

    Public Class OleDbCommand

        Private ReadOnly sql As String
        Private ReadOnly conexion As OleDbConnection

        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New(cmdText As String, connection As OleDbConnection)
            Me.sql = cmdText
            Me.conexion = connection
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Return Me.Ejecutar(Function(orden) orden.ExecuteNonQuery())
        End Function

        ''' <summary>The rows are read at once, so the reader outlives the connection.</summary>
        Public Function ExecuteReader() As OleDbDataReader
            Dim tabla As New DataTable
            Me.Llenar(tabla)
            Return New OleDbDataReader(tabla)
        End Function

        Friend Function Llenar(tabla As DataTable) As Integer
            Return Me.Ejecutar(Function(orden) New SqliteDataAdapter(orden).Fill(tabla))
        End Function

        ''' <summary>
        ''' Turns the Access SQL into SQLite's: DELETE * FROM is DELETE FROM, and Date() is
        ''' today's local date, stored as yyyy-MM-dd like every date without a time.
        ''' </summary>
        Private Function Ejecutar(accion As Func(Of SqliteCommand, Integer)) As Integer
            If Me.conexion.State <> ConnectionState.Open Then
                Throw New InvalidOperationException("The command requires an open connection.")
            End If
            Dim texto As String = Regex.Replace(Me.sql, "\bDELETE\s+\*\s+FROM\b", "DELETE FROM", RegexOptions.IgnoreCase)
            texto = Regex.Replace(texto, "\bDate\(\s*\)", "date('now','localtime')", RegexOptions.IgnoreCase)
            Using orden As New SqliteCommand(texto, Me.conexion.sqlite)
                For Each valor As Object In Me.Parameters
                    If TypeOf valor Is Date Then
                        Dim fecha As Date = valor
                        valor = fecha.ToString(If(fecha.TimeOfDay = TimeSpan.Zero, "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss"), Globalization.CultureInfo.InvariantCulture)
                    End If
                    orden.Parameters.Add(New SqliteParameter With {.Value = valor})
                Next
                Try
                    Return accion(orden)
                Catch ex As SqliteException
                    Throw New OleDbException(ex.Message, ex)
                End Try
            End Using
        End Function

    End Class

    Public Class OleDbDataReader

        Private ReadOnly tabla As DataTable
        Private fila As Integer = -1

        Friend Sub New(tabla As DataTable)
            Me.tabla = tabla
        End Sub

        Public Function Read() As Boolean
            Me.fila += 1
            Return Me.fila < Me.tabla.Rows.Count
        End Function

        Default Public ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return Me.tabla.Rows(Me.fila)(ordinal)
            End Get
        End Property

    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Private ReadOnly orden As OleDbCommand
        Private ReadOnly conexion As OleDbConnection

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            Me.orden = New OleDbCommand(selectCommandText, selectConnection)
            Me.conexion = selectConnection
        End Sub

        ''' <summary>Opens a closed connection for the query and closes it again.</summary>
        Public Function Fill(dataTable As DataTable) As Integer
            Dim cerrada As Boolean = Me.conexion.State = ConnectionState.Closed
            If cerrada Then
                Me.conexion.Open()
            End If
            Try
                Return Me.orden.Llenar(dataTable)
            Finally
                If cerrada Then
                    Me.conexion.Close()
                End If
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

End Namespace
