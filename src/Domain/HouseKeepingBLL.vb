Imports System.Configuration
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Core.Hk_BaseDto
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Domain
    ' The housekeeping data layer over the database named by the HouseKeeping connection string.
    ' Where-fragments built by the page are appended as they are; every other value is a parameter.
    Public Class HouseKeepingBLL

        ''' <summary>
        ''' Every detail row joined to its plan header, so GetDutyPlanList and
        ''' RetriveEmployeExistsDate can test the header's DPC_CANCEL together with detail columns
        ''' in a single WHERE.
        ''' </summary>
        Private Const DutyPlanDetail As String = "HK_DUTYPLANDETL JOIN HK_DUTYPLANMAST ON HK_DUTYPLANMAST.DP_SLNO = HK_DUTYPLANDETL.DP_SLNO"

        ''' <summary>
        ''' Each call opens its own connection; the caller owns it and disposes it in a Using block.
        ''' </summary>
        Private Shared Function Connect() As NpgsqlConnection
            Dim connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("HouseKeeping").ConnectionString)
            connection.Open()
            Return connection
        End Function

        Private Shared Function Command(ByVal connection As NpgsqlConnection, ByVal sql As String, ByVal values As Object()) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(sql, connection)
            ' values must hold an even count, names at even indexes and their values right after:
            ' {"slno", 7} adds one parameter slno = 7.
            For i As Integer = 0 To values.Length - 1 Step 2
                ' Names go in without the @ that the SQL uses, and a Nothing value is sent as SQL
                ' NULL through DBNull.Value.
                cmd.Parameters.AddWithValue(CStr(values(i)), If(values(i + 1), DBNull.Value))
            Next
            Return cmd
        End Function

        ' Runs a query; values come in name, value pairs. Column names come back in upper case, as the page reads them.
        Private Shared Function Query(ByVal sql As String, ByVal ParamArray values As Object()) As DataTable
            Dim dt As New DataTable
            ' The connection is already open when Fill runs; both it and the adapter are disposed
            ' before the columns are renamed.
            Using connection As NpgsqlConnection = Connect(), adapter As New NpgsqlDataAdapter(Command(connection, sql, values))
                adapter.Fill(dt)
            End Using
            ' PostgreSQL folds unquoted names and aliases to lower case, so dpd_fdate becomes
            ' DPD_FDATE and the alias empcode becomes EMPCODE again.
            For Each column As DataColumn In dt.Columns
                column.ColumnName = column.ColumnName.ToUpperInvariant()
            Next
            Return dt
        End Function

        Public Function GetEmployee(ByVal sType As String, ByVal sEmpCode As String, ByVal sEmpName As String) As DataTable
            ' An empty code or name turns its filter off, because @x = '' is then true for every
            ' row; the name matches anywhere in EMC_NAME without regard to case, so "ann" finds
            ' ANNA. A Nothing value is sent as NULL and does not turn the filter off: both sides
            ' of the OR are null and no row passes.
            Return Query("SELECT EM_CODE AS EMPCODE, EMC_NAME AS EMPNAME FROM HR_EMPLOYEE WHERE EMC_DEPT = @type" &
                         " AND (@code = '' OR EM_CODE = @code) AND (@name = '' OR EMC_NAME ILIKE '%' || @name || '%') ORDER BY EMC_NAME",
                         "type", sType, "code", sEmpCode, "name", sEmpName)
        End Function

        Public Function RetriveHKLocation(ByVal sCode As String, ByVal sWhere As String) As DataTable
            ' HL_CODE is compared as text so the page's string code matches the number; sWhere
            ' follows the code test directly, so it must be empty or begin with AND.
            Return Query("SELECT L.HL_CODE, L.HLC_LOCATION FROM HK_LOCATION L WHERE (@code = '' OR L.HL_CODE::text = @code) " & sWhere & " ORDER BY L.HLC_LOCATION", "code", sCode)
        End Function

        Public Function GetBedDet(ByVal sBedCode As String, ByVal sNsCode As String, ByVal sBedNo As String) As DataTable
            ' Three independent filters, each off when its value is empty: with only sNsCode
            ' given, every bed of that nursing station comes back.
            Return Query("SELECT BD_CODE, BDC_NO FROM HK_BED WHERE (@code = '' OR BD_CODE = @code) AND (@ns = '' OR NS_CODE = @ns) AND (@no = '' OR BDC_NO = @no) ORDER BY BDC_NO",
                         "code", sBedCode, "ns", sNsCode, "no", sBedNo)
        End Function

        Public Function GetParamInfo(ByVal hoCode As Object) As DataTable
            ' Convert.ToString turns a Nothing code into "", so a missing hospital code matches
            ' only rows whose MH_CODE is empty.
            Return Query("SELECT HKC_DEFAULTOUTLET FROM HK_PARAMETER WHERE MH_CODE = @ho", "ho", Convert.ToString(hoCode))
        End Function

        Public Function GetHKoutlets(ByVal sType As String, ByVal hoCode As Object) As DataTable
            Return Query("SELECT OU_CODE, OUC_DESC FROM HK_OUTLET WHERE OUC_TYPE = @type AND MH_CODE = @ho ORDER BY OUC_DESC", "type", sType, "ho", Convert.ToString(hoCode))
        End Function

        Public Function GetEmployePlanDetail(ByVal sWhere As String) As DataTable
            ' WHERE 1 = 1 lets sWhere be empty or begin with AND; DISTINCT leaves one row per plan
            ' and employee however many days that employee has, sorted by plan number, then name.
            Return Query("SELECT DISTINCT HK_DUTYPLANDETL.DP_SLNO, HR_EMPLOYEE.EMC_NAME FROM HK_DUTYPLANDETL JOIN HR_EMPLOYEE ON HR_EMPLOYEE.EM_CODE = HK_DUTYPLANDETL.EM_CODE WHERE 1 = 1 " & sWhere & " ORDER BY 1, 2")
        End Function

        ' Plans not cancelled; planWhere and detailWhere are fragments that start with AND.
        Public Function GetDutyPlanList(ByVal planWhere As String, ByVal detailWhere As String) As DataTable
            ' detailWhere sits inside (1 = 1 ...), so an OR in it stays inside the brackets: with
            ' " AND X OR Y", a detail matching only Y must still belong to a plan whose DPC_CANCEL
            ' is N. DISTINCT folds the join's one row per detail back into one per plan, newest
            ' number first.
            Return Query("SELECT DISTINCT HK_DUTYPLANMAST.DP_SLNO, HK_DUTYPLANMAST.DPD_FDATE, HK_DUTYPLANMAST.DPD_TDATE, HK_DUTYPLANMAST.DPC_REMARKS FROM " & DutyPlanDetail &
                         " WHERE HK_DUTYPLANMAST.DPC_CANCEL = 'N' " & planWhere & " AND (1 = 1 " & detailWhere & ") ORDER BY HK_DUTYPLANMAST.DP_SLNO DESC")
        End Function

        Public Function GetHkroomsBasedOnFloor(ByVal sCondition As String) As DataTable
            ' sCondition follows WHERE directly, so it must be a whole condition without a leading
            ' AND.
            Return Query("SELECT BED.BD_CODE, BED.BDC_NO, BED.NS_CODE FROM HK_BED BED WHERE " & sCondition)
        End Function

        ' Shift and employee of the details of plans not cancelled that the fragment selects.
        Public Function RetriveEmployeExistsDate(ByVal sWhere As String) As DataTable
            ' The LEFT JOINs keep details whose shift or employee has no name row, and COALESCE
            ' then shows the code instead: a detail with shift S9 and no HK_SHIFT row gives
            ' SHC_NAME S9.
            Return Query("SELECT DISTINCT COALESCE(HK_SHIFT.SHC_NAME, HK_DUTYPLANDETL.SH_CODE) AS SHC_NAME, COALESCE(HR_EMPLOYEE.EMC_NAME, HK_DUTYPLANDETL.EM_CODE) AS EMC_NAME FROM " & DutyPlanDetail &
                         " LEFT JOIN HK_SHIFT ON HK_SHIFT.SH_CODE = HK_DUTYPLANDETL.SH_CODE LEFT JOIN HR_EMPLOYEE ON HR_EMPLOYEE.EM_CODE = HK_DUTYPLANDETL.EM_CODE" &
                         " WHERE HK_DUTYPLANMAST.DPC_CANCEL = 'N' " & sWhere)
        End Function

        ' Mode "N" adds the plan, "E" rewrites plan SerialNo with its details.
        Public Function SaveDutyPlan(ByVal plan As HK_DutyPlanDto, ByVal sMode As String) As Boolean
            ' Every write below shares one transaction; an early Return or an exception disposes
            ' it uncommitted, which rolls it back.
            Using connection As NpgsqlConnection = Connect(), transaction As NpgsqlTransaction = connection.BeginTransaction()
                ' One parameter list serves the update, the delete and the insert; each statement
                ' reads only the names it mentions.
                Dim header As Object() = {"fdate", plan.FromDate, "tdate", plan.ToDate, "remarks", plan.Remarks, "type", plan.SheduleType.ToString(),
                                          "user", plan.userCode, "edit", plan.EditDate, "slno", plan.SerialNo}
                ' Only a plan still marked N can be edited; when no row is updated, because the
                ' plan is missing or cancelled, False comes back before any detail is touched.
                If sMode = "E" Then
                    If Command(connection, "UPDATE HK_DUTYPLANMAST SET DPD_FDATE = @fdate, DPD_TDATE = @tdate, DPC_REMARKS = @remarks, SH_TYPE = @type, DPC_USER = @user, DPD_EDITDATE = @edit" &
                               " WHERE DP_SLNO = @slno AND DPC_CANCEL = 'N'", header).ExecuteNonQuery() = 0 Then
                        Return False
                    End If
                    ' The old details are deleted and the loop below rebuilds them all from
                    ' DPDetailsList, so an edit replaces the details rather than adding to them.
                    Command(connection, "DELETE FROM HK_DUTYPLANDETL WHERE DP_SLNO = @slno", header).ExecuteNonQuery()
                Else
                    ' Any mode other than "E" inserts; RETURNING hands back the new number, which
                    ' is written into plan.SerialNo so the details below and the caller both use
                    ' it.
                    plan.SerialNo = CLng(Command(connection, "INSERT INTO HK_DUTYPLANMAST (DPD_FDATE, DPD_TDATE, DPC_REMARKS, SH_TYPE, DPC_USER, DPD_EDITDATE)" &
                                                 " VALUES (@fdate, @tdate, @remarks, @type, @user, @edit) RETURNING DP_SLNO", header).ExecuteScalar())
                End If
                For Each detail As HK_DutyPlanDetailDto In plan.DPDetailsList
                    ' NULLIF stores a zero location or an empty bed or station as NULL, so a room
                    ' detail has no HL_CODE and a location detail has no BD_CODE or NS_CODE.
                    Command(connection, "INSERT INTO HK_DUTYPLANDETL (DP_SLNO, DPD_SDATE, SH_CODE, EM_CODE, DPC_WEEKOFF, HL_CODE, BD_CODE, NS_CODE, BUILD_CODE, FLOOR_CODE)" &
                            " VALUES (@slno, @sdate, @shift, @emp, @weekoff, NULLIF(@loc, 0), NULLIF(@bed, ''), NULLIF(@ns, ''), @build, @floor)",
                            {"slno", plan.SerialNo, "sdate", detail.ScheduleDate, "shift", detail.ShiftCode, "emp", detail.EmployeeCode, "weekoff", detail.sWeakelyOff,
                             "loc", detail.HospLocationCode, "bed", detail.BedCode, "ns", detail.NSCode, "build", detail.sBldCode, "floor", detail.sFlCode}).ExecuteNonQuery()
                Next
                ' Commit comes only after the last detail, so a failed insert leaves neither the
                ' header nor any detail saved.
                transaction.Commit()
            End Using
            ' True also when DPDetailsList is empty; the header is then saved without details.
            Return True
        End Function

        Public Function GetDutyPlan(ByVal slno As Long) As HK_DutyPlanDto
            Dim plan As New HK_DutyPlanDto With {.SerialNo = slno}
            ' Cancelled plans are read too; when no header matches, the plan keeps its number and
            ' default dates, with empty remarks.
            For Each row As DataRow In Query("SELECT DPD_FDATE, DPD_TDATE, DPC_REMARKS, SH_TYPE FROM HK_DUTYPLANMAST WHERE DP_SLNO = @slno", "slno", slno).Rows
                plan.FromDate = row("DPD_FDATE")
                plan.ToDate = row("DPD_TDATE")
                plan.Remarks = row("DPC_REMARKS").ToString
                ' FirstOrDefault gives the null character when SH_TYPE is empty instead of
                ' throwing.
                plan.SheduleType = row("SH_TYPE").ToString.FirstOrDefault()
            Next
            ' COALESCE returns the 0 and "" that SaveDutyPlan turned into NULL, so a reopened plan
            ' that is saved again writes its details the same way.
            For Each row As DataRow In Query("SELECT DPD_SDATE, SH_CODE, EM_CODE, DPC_WEEKOFF, COALESCE(HL_CODE, 0) AS HL_CODE, COALESCE(BD_CODE, '') AS BD_CODE, COALESCE(NS_CODE, '') AS NS_CODE, BUILD_CODE, FLOOR_CODE" &
                                             " FROM HK_DUTYPLANDETL WHERE DP_SLNO = @slno ORDER BY DPD_SDATE", "slno", slno).Rows
                plan.DPDetailsList.Add(New HK_DutyPlanDetailDto With {.ScheduleDate = row("DPD_SDATE"), .ShiftCode = row("SH_CODE").ToString, .EmployeeCode = row("EM_CODE").ToString,
                    .sWeakelyOff = row("DPC_WEEKOFF").ToString, .HospLocationCode = row("HL_CODE"), .BedCode = row("BD_CODE"), .NSCode = row("NS_CODE"),
                    .sBldCode = row("BUILD_CODE").ToString, .sFlCode = row("FLOOR_CODE").ToString})
            Next
            Return plan
        End Function

        Public Function CancelDutyPlan(ByVal slno As Long) As Boolean
            Using connection As NpgsqlConnection = Connect()
                ' Only a plan still marked N changes; a second cancel, or a number with no plan,
                ' updates no row and returns False. The rows remain, flagged Y, and the listings
                ' skip them.
                Return Command(connection, "UPDATE HK_DUTYPLANMAST SET DPC_CANCEL = 'Y' WHERE DP_SLNO = @slno AND DPC_CANCEL = 'N'", {"slno", slno}).ExecuteNonQuery() > 0
            End Using
        End Function

        ' Completes the open cleaning requests of the hospital's location or room (bed).
        Public Function updateCompleteClRequest(ByVal request As CleaningRequestDto) As Boolean
            Using connection As NpgsqlConnection = Connect()
                ' Only open (O) requests of that hospital change; the location code and bed code
                ' each take part only when not empty, so with both empty no row matches and False
                ' comes back.
                Return Command(connection, "UPDATE HK_CLEANREQUEST SET CRC_STATUS = @status, EM_CODE = @emp, CRD_CLEANEDDATE = @cleaned, CRC_REMARKS = @remarks" &
                               " WHERE MH_CODE = @ho AND CRC_STATUS = 'O' AND ((@loc <> '' AND HL_CODE::text = @loc) OR (@bed <> '' AND BD_CODE = @bed))",
                               {"status", request.cStatus, "emp", request.sEmpId, "cleaned", request.dtCleanedDate, "remarks", request.sRemarks, "ho", request.MH_CODE,
                                "loc", request.sCleanedLocation, "bed", request.sbedcode}).ExecuteNonQuery() > 0
            End Using
        End Function
    End Class
End Namespace
