Imports System.Data.OleDb

''' <summary>
''' The designer's typed dataset of tension_access.mdb in its plainest form: table valores, whose
''' columns come from the database when valoresTableAdapter fills it.
''' </summary>
Public Class tension_accessDataSet
    Inherits DataSet

    Public ReadOnly Property valores As DataTable = Me.Tables.Add("valores")

End Class

Namespace tension_accessDataSetTableAdapters

    ''' <summary>
    ''' Reads every row of table valores through the connection string in My.Settings.
    ''' </summary>
    Public Class valoresTableAdapter

        Public Property ClearBeforeFill As Boolean

        Public Function Fill(ByVal dataTable As DataTable) As Integer

            If Me.ClearBeforeFill Then
                dataTable.Clear()
            End If

            Using conexion As New OleDbConnection(My.Settings.tension_accessConnectionString)
                Return New OleDbDataAdapter("SELECT * FROM valores", conexion).Fill(dataTable)
            End Using

        End Function

    End Class

End Namespace
