Imports Npgsql

' The site's database: each test starts from the same rows.
Public Module TestDatabase
    ''' <summary>
    ''' Each helper opens its own connection with this string, so calls share no connection or
    ''' transaction.
    ''' </summary>
    Public Const ConnectionString As String = "Host=localhost;Database=housekeeping;Username=housekeeping;Password=housekeeping"

    Public Sub Reset()
        ' TRUNCATE with RESTART IDENTITY also restarts sequences owned by these tables' columns,
        ' so numbering after a reset is the same in every test; all statements go in one command.
        Execute("TRUNCATE HK_DUTYPLANDETL, HK_DUTYPLANMAST, HK_CLEANREQUEST, HR_EMPLOYEE, HK_SHIFT, HK_LOCATION, HK_BED, HK_PARAMETER, HK_OUTLET RESTART IDENTITY;" &
                "INSERT INTO HR_EMPLOYEE VALUES ('E1', 'ANNA', 'HK'), ('E2', 'BOB', 'HK'), ('E9', 'LAB ONLY', 'LAB');" &
                "INSERT INTO HK_SHIFT VALUES ('S1', 'MORNING'), ('S2', 'NIGHT');" &
                "INSERT INTO HK_LOCATION VALUES (1, 'LOBBY', 'Y'), (2, 'CANTEEN', 'Y'), (3, 'OLD WING', 'N');" &
                "INSERT INTO HK_BED VALUES ('B1', '101-A', 'NS1'), ('B2', '102-A', 'NS2');" &
                "INSERT INTO HK_PARAMETER VALUES ('H1', 'O2'), ('H2', NULL);" &
                "INSERT INTO HK_OUTLET VALUES ('O1', 'MAIN STORE', 'HK', 'H1'), ('O2', 'WEST STORE', 'HK', 'H1');")
    End Sub

    ' A plan with one detail a day from its first to its last day, for an employee and a location or a room.
    Public Function AddPlan(first As Date, last As Date, type As String, remarks As String, employee As String, Optional location As Integer = 0, Optional room As String = Nothing, Optional shift As String = "S1") As Long
        ' RETURNING hands back the new master's number as one row, which Column gives as text and
        ' CLng turns back into a number.
        Dim slno As Long = CLng(Column($"INSERT INTO HK_DUTYPLANMAST (DPD_FDATE, DPD_TDATE, DPC_REMARKS, SH_TYPE) VALUES ('{first:yyyy-MM-dd}', '{last:yyyy-MM-dd}', '{remarks}', '{type}') RETURNING DP_SLNO")(0))
        ' generate_series yields each day from first to last inclusive, so a plan whose first and
        ' last days are three days apart gets four details, and one whose last day is before its
        ' first gets none; a location of 0 and a missing room both become NULL.
        Execute($"INSERT INTO HK_DUTYPLANDETL (DP_SLNO, DPD_SDATE, SH_CODE, EM_CODE, DPC_WEEKOFF, HL_CODE, BD_CODE, NS_CODE, BUILD_CODE, FLOOR_CODE) " &
                $"SELECT {slno}, d, '{shift}', '{employee}', 'SUNDAY', {If(location = 0, "NULL", location.ToString())}, {If(room Is Nothing, "NULL", $"'{room}'")}, {If(room Is Nothing, "NULL", "'NS1'")}, 'A', '1' " &
                $"FROM generate_series('{first:yyyy-MM-dd}'::date, '{last:yyyy-MM-dd}'::date, interval '1 day') d")
        Return slno
    End Function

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
                    ' The invariant culture makes numbers and dates read the same on any machine,
                    ' and a NULL comes back as Nothing.
                    values.Add(If(reader.IsDBNull(0), Nothing, Convert.ToString(reader.GetValue(0), Globalization.CultureInfo.InvariantCulture)))
                End While
            End Using
        End Using
        ' When the query returns no rows, the list is empty.
        Return values
    End Function
End Module
