''' <summary>
''' The grid layouts that users store, by grid name and screen resolution.
''' </summary>
Public Class GridSetting

    ''' <summary>
    ''' Applies the stored page size: n &gt; 0 pages by n and 0 turns paging off. With none stored the
    ''' grid stays as built.
    ''' </summary>
    Public Shared Sub LoadGridSettings(ByVal gridName As String, ByVal screenResolution As String, ByVal grid As RadGrid)
        Using connection As SqliteConnection = Common.OpenConnection(),
              command As SqliteCommand = GridCommand(connection, "SELECT PageSize FROM GridSettings WHERE GridName = @GridName AND ScreenResolution = @ScreenResolution", gridName, screenResolution)
            Dim pageSize As Object = command.ExecuteScalar()
            If pageSize Is Nothing Then Return
            grid.AllowPaging = CInt(pageSize) > 0
            If grid.AllowPaging Then grid.PageSize = CInt(pageSize)
        End Using
    End Sub

    ''' <summary>
    ''' Stores the page size for the grid name and screen resolution, in place of what was stored.
    ''' </summary>
    Public Shared Sub SaveGridSettings(ByVal gridName As String, ByVal screenResolution As String, ByVal grid As RadGrid, ByVal pageSize As Integer)
        Using connection As SqliteConnection = Common.OpenConnection(),
              command As SqliteCommand = GridCommand(connection, "INSERT OR REPLACE INTO GridSettings (GridName, ScreenResolution, PageSize) VALUES (@GridName, @ScreenResolution, @PageSize)", gridName, screenResolution)
            command.Parameters.AddWithValue("@PageSize", pageSize)
            command.ExecuteNonQuery()
        End Using
    End Sub

    Private Shared Function GridCommand(ByVal connection As SqliteConnection, ByVal sql As String, ByVal gridName As String, ByVal screenResolution As String) As SqliteCommand
        Dim command As New SqliteCommand(sql, connection)
        command.Parameters.AddWithValue("@GridName", gridName)
        command.Parameters.AddWithValue("@ScreenResolution", screenResolution)
        Return command
    End Function

End Class
