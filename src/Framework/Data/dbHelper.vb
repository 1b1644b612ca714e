Imports System.Data.SqlClient

Namespace Global.melralin.solutions.swdbhelper

    ''' <summary>
    ''' Runs SQL text on one of the open global connections. Readers stay on their connection until
    ''' the caller closes them, so a nested read needs another connection.
    ''' </summary>
    Public NotInheritable Class dbHelper

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The reader is returned open and holds its connection until the caller closes it.
        ''' Clearing Parameters detaches the SqlParameter objects so they can be added to another
        ''' command.
        ''' </summary>
        Public Shared Function ExecuteReader(ByVal connection As SqlConnection, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As SqlParameter) As SqlDataReader
            Dim cmd As SqlCommand = CreateCommand(connection, commandType, commandText, commandParameters)
            Dim dr As SqlDataReader = cmd.ExecuteReader()
            cmd.Parameters.Clear()
            Return dr
        End Function

        Public Shared Function ExecuteNonQuery(ByVal connection As SqlConnection, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As SqlParameter) As Integer
            Dim cmd As SqlCommand = CreateCommand(connection, commandType, commandText, commandParameters)
            ' Affected-row count as SqlCommand.ExecuteNonQuery reports it.
            Dim nRows As Integer = cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()
            Return nRows
        End Function

        Private Shared Function CreateCommand(ByVal connection As SqlConnection, ByVal commandType As CommandType, ByVal commandText As String, ByVal commandParameters() As SqlParameter) As SqlCommand
            Dim cmd As New SqlCommand(commandText, connection)
            cmd.CommandType = commandType
            ' An empty ParamArray adds nothing, and Nothing is skipped.
            If commandParameters IsNot Nothing Then cmd.Parameters.AddRange(commandParameters)
            Return cmd
        End Function

    End Class

End Namespace
