Imports System.Data.SqlClient

''' <summary>
''' The data helper of every form: runs a query on the database of its connection string.
''' </summary>
Public Class CDB
    Private ReadOnly connectionString As String
    Private connection As SqlConnection

    Public Sub New(connectionString As String)
        Me.connectionString = connectionString
    End Sub

    Public Function GetDataTable(query As String) As DataTable
        Dim dt As New DataTable
        Using adapter As New SqlDataAdapter(query, connectionString)
            adapter.Fill(dt)
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' The connection stays open until the reader is closed, which also closes the connection.
    ''' </summary>
    Public Function ExecuteReader(query As String) As SqlDataReader
        connection = New SqlConnection(connectionString)
        connection.Open()
        Dim command As New SqlCommand(query, connection)
        Return command.ExecuteReader(CommandBehavior.CloseConnection)
    End Function

    Public Sub close()
        If connection IsNot Nothing Then connection.Close()
    End Sub
End Class
