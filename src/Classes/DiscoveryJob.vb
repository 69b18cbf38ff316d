''' <summary>
''' The history of the discovery jobs. Its rows are written by the discovery jobs themselves.
''' </summary>
Public Class DiscoveryJob

    ''' <summary>
    ''' The job's history, newest first, with the columns that the history grid binds.
    ''' </summary>
    Public Shared Function QueryDiscoveryJobHistory(ByVal discoveryJobID As String) As DataTable
        Using connection As SqliteConnection = Common.OpenConnection(),
              command As SqliteCommand = JobCommand(connection, "SELECT DiscoveryJobHistoryID, DiscoveryJobID, ExecutedAt, HostName, HostType, OperatingSystem, Tag, UserName, DependencyType, DependencyName, Results, SimulationMode FROM DiscoveryJobHistory WHERE DiscoveryJobID = @DiscoveryJobID ORDER BY ExecutedAt DESC", discoveryJobID)
            Dim table As New DataTable()
            table.Load(command.ExecuteReader())
            Return table
        End Using
    End Function

    ''' <summary>
    ''' Deletes the job's history rows, and no other job's.
    ''' </summary>
    Public Shared Sub DeleteJobHistory(ByVal discoveryJobID As String)
        Using connection As SqliteConnection = Common.OpenConnection(),
              command As SqliteCommand = JobCommand(connection, "DELETE FROM DiscoveryJobHistory WHERE DiscoveryJobID = @DiscoveryJobID", discoveryJobID)
            command.ExecuteNonQuery()
        End Using
    End Sub

    Private Shared Function JobCommand(ByVal connection As SqliteConnection, ByVal sql As String, ByVal discoveryJobID As String) As SqliteCommand
        Dim command As New SqliteCommand(sql, connection)
        command.Parameters.AddWithValue("@DiscoveryJobID", discoveryJobID)
        Return command
    End Function

End Class
