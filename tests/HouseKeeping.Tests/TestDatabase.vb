Imports Npgsql

' The site's database: each test starts from the same rows.
Public Module TestDatabase
    Public Const ConnectionString As String = "Host=localhost;Database=housekeeping;Username=housekeeping;Password=housekeeping"

    Public Sub Reset()
        Execute("TRUNCATE HK_DUTYPLANDETL, HK_DUTYPLANMAST, HK_CLEANREQUEST, HR_EMPLOYEE, HK_SHIFT, HK_LOCATION, HK_BED, HK_PARAMETER, HK_OUTLET RESTART IDENTITY;" &
                "INSERT INTO HR_EMPLOYEE VALUES ('E1', 'ANNA', 'HK'), ('E2', 'BOB', 'HK'), ('E9', 'LAB ONLY', 'LAB');" &
                "INSERT INTO HK_SHIFT VALUES ('S1', 'MORNING'), ('S2', 'NIGHT');" &
                "INSERT INTO HK_LOCATION VALUES (1, 'LOBBY', 'Y'), (2, 'CANTEEN', 'Y'), (3, 'OLD WING', 'N');" &
                "INSERT INTO HK_BED VALUES ('B1', '101-A', 'NS1'), ('B2', '102-A', 'NS2');" &
                "INSERT INTO HK_PARAMETER VALUES ('H1', 'O2'), ('H2', NULL);" &
                "INSERT INTO HK_OUTLET VALUES ('O1', 'MAIN STORE', 'HK', 'H1'), ('O2', 'WEST STORE', 'HK', 'H1');")
    End Sub

    Public Sub Execute(sql As String)
        Using connection As New NpgsqlConnection(ConnectionString)
            connection.Open()
            Using command As New NpgsqlCommand(sql, connection)
                command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ' The first column of each row, as text.
    Public Function Column(sql As String) As List(Of String)
        Dim values As New List(Of String)
        Using connection As New NpgsqlConnection(ConnectionString)
            connection.Open()
            Using command As New NpgsqlCommand(sql, connection), reader = command.ExecuteReader()
                While reader.Read()
                    values.Add(If(reader.IsDBNull(0), Nothing, Convert.ToString(reader.GetValue(0), Globalization.CultureInfo.InvariantCulture)))
                End While
            End Using
        End Using
        Return values
    End Function
End Module
