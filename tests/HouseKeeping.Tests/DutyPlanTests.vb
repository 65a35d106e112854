Imports System.Text.RegularExpressions

' The duty plan handlers and page methods, run as the page's script runs them.
<Collection("site")>
Public Class DutyPlanTests
    Private ReadOnly site As TestSite
    ''' <summary>
    ''' Read once, so all dates in one test share the same day.
    ''' </summary>
    Private ReadOnly today As Date = Date.Today

    Public Sub New()
        TestDatabase.Reset()
        site = TestSite.SignIn()
        site.GetPage()
    End Sub

    Private Shared Function Text(d As Date) As String
        ' The escaped slashes stay literal whatever the current culture's date separator is.
        Return d.ToString("dd\/MM\/yyyy")
    End Function

    ' The plan list: each row's number, remarks and employees.
    Private Function PlanRows() As String()
        ' A list row starts with <tr title=; the first value="digits" in it is the plan number,
        ' and the cell texts after the first three, last first, make up remarks then employees, so
        ' a row reads like 7:NEWER:BOB. HtmlDecode turns encoded quotes back into apostrophes.
        Return Regex.Matches(site.Html, "<tr title=[\s\S]*?</tr>").Select(
            Function(row) Regex.Match(row.Value, "value=""(\d+)""").Groups(1).Value & ":" &
                String.Join(":", Regex.Matches(row.Value, "<td[^>]*>\s*([^<]*?)\s*</td>").Select(Function(c) Net.WebUtility.HtmlDecode(c.Groups(1).Value)).Skip(3).Reverse())).ToArray()
    End Function

    Private Sub Search()
        site.Press("btnSearchSchedules", submit:=False)
    End Sub

    ' A draft of building A floor 1, the employees with shift S1, and the locations.
    Private Sub Draft(employees As String(), locations As String())
        ' Building A floor 1 goes in first; locations added afterwards take that floor, as the
        ' hidFlCodeLR checks show.
        site.SetField("hidBuildingCode", "A")
        site.SetField("hidFloreCode", "1")
        site.Press("btnAddFlorBuilding")
        For Each employee In employees
            AddEmployee(employee)
        Next
        For Each location In locations
            ' Each location goes in one at a time, a hidden field set and then its button pressed.
            site.SetField("hidLocCodeMain", location)
            site.Press("btnTempLocAdd")
        Next
    End Sub

    Private Sub AddEmployee(employee As String)
        ' Every employee gets shift S1 and SUNDAY as weekly off.
        site.SetField("hidEmpCodeMain", employee)
        site.SetField("hidShCodeMain", "S1")
        site.SetField("hidWeakCodeMain", "SUNDAY")
        site.Press("btnTempAdEmp")
    End Sub

    Private Function Save(first As Date, last As Date, remarks As String) As String
        ' Dates go in as dd/MM/yyyy text; hidMode is left as it is, so a save is new unless a test
        ' has set it to E.
        site.SetField("hidFrmDate", Text(first))
        site.SetField("hidToDate", Text(last))
        site.SetField("hidRemarks", remarks)
        Return site.Press("btnTempSave")
    End Function

    <Fact>
    Public Sub SearchListsLivePlansNewestFirstWithTheirOwnEmployees()
        Dim older = TestDatabase.AddPlan(today, today.AddDays(1), "M", "OLDER", "E1", location:=1)
        ' Copies each E1 detail of the older plan as E2, giving that plan two employees.
        TestDatabase.Execute($"INSERT INTO HK_DUTYPLANDETL SELECT DP_SLNO, DPD_SDATE, SH_CODE, 'E2', DPC_WEEKOFF, HL_CODE, BD_CODE, NS_CODE, BUILD_CODE, FLOOR_CODE FROM HK_DUTYPLANDETL WHERE DP_SLNO = {older}")
        Dim newer = TestDatabase.AddPlan(today.AddDays(5), today.AddDays(6), "W", "NEWER", "E2", room:="B1")
        Dim cancelled = TestDatabase.AddPlan(today, today, "M", "GONE", "E1", location:=1)
        ' The third plan is cancelled so the search must leave it out.
        TestDatabase.Execute($"UPDATE HK_DUTYPLANMAST SET DPC_CANCEL = 'Y' WHERE DP_SLNO = {cancelled}")
        Search()
        ' Newest number first; each plan shows only its own employees, joined with commas, and the
        ' cancelled plan is absent.
        Assert.Equal({$"{newer}:NEWER:BOB", $"{older}:OLDER:ANNA,BOB"}, PlanRows())
    End Sub

    <Fact>
    Public Sub SearchFiltersReachTheQuery()
        Dim monthly = TestDatabase.AddPlan(today, today, "M", "LOBBY PLAN", "E1", location:=1)
        Dim weekly = TestDatabase.AddPlan(today.AddDays(3), today.AddDays(3), "W", "ROOM PLAN", "E2", room:="B1")
        ' Reads only the plan number at the front of each row.
        Dim slnos = Function() PlanRows().Select(Function(r) CLng(r.Split(":"c)(0))).ToArray()

        ' Only the weekly plan has E2 details.
        site.SetField("cmbEmpSnSearch", "E2") : Search()
        Assert.Equal({weekly}, slnos())
        site.SetField("cmbEmpSnSearch", "") : site.SetField("CmbLocationShSearch", "1") : Search()
        Assert.Equal({monthly}, slnos())
        site.SetField("CmbLocationShSearch", "") : site.SetField("CmbRoomShSearch", "B1") : Search()
        Assert.Equal({weekly}, slnos())
        ' a location or the room, for the chosen employee
        site.SetField("cmbEmpSnSearch", "E1") : site.SetField("CmbLocationShSearch", "1") : Search()
        ' The weekly plan has room B1 but belongs to E2, so the employee filter holds for both the
        ' location and the room alternative.
        Assert.Equal({monthly}, slnos())
        ' Monthly alone gives only the M plan; adding weekly gives both, newest first.
        site.SetField("cmbEmpSnSearch", "") : site.SetField("CmbLocationShSearch", "") : site.SetField("CmbRoomShSearch", "") : site.SetField("chkMonthly", "on") : Search()
        Assert.Equal({monthly}, slnos())
        site.SetField("chkWeekely", "on") : Search()
        Assert.Equal({weekly, monthly}, slnos())
        site.SetField("chkMonthly", Nothing) : site.SetField("chkWeekely", Nothing)
        ' Days one to two after today overlap neither plan, which are on today and three days on.
        site.SetField("txtScheFrom", Text(today.AddDays(1))) : site.SetField("txtScheTo", Text(today.AddDays(2))) : Search()
        Assert.Empty(slnos())
        ' The empty search also answers with a warning.
        Assert.Contains("ShowError('Warning','no data found');", site.Html)
    End Sub

    <Theory>
    <InlineData("31/02/2026", "01/03/2026", "Error in from date")>
    <InlineData("01/03/2026", "2026-03-31", "Error in to date")>
    <InlineData("01/03/2026", "", "Must enter to date......")>
    <InlineData("", "01/03/2026", "Must enter from date......")>
    Public Sub SearchDateChecks(first As String, last As String, message As String)
        TestDatabase.AddPlan(today, today, "M", "LISTED", "E1", location:=1)
        ' The list is filled first so the test shows that a refused search empties it.
        Search()
        site.SetField("txtScheFrom", first)
        site.SetField("txtScheTo", last)
        Search()
        ' Each case is a day missing from its month, a to date not written day/month/year, or one
        ' of the two dates left empty.
        Assert.Contains($"ShowError('Warning','{message}');", site.Html)
        Assert.Empty(PlanRows())
        ' Clear keeps the list empty.
        site.Press("btnRepeaterClear")
        Assert.Empty(PlanRows())
    End Sub

    <Fact>
    Public Sub DraftBuildingsEmployeesLocationsAndRooms()
        Draft({}, {})
        ' A building added with no employees or locations still answers with the dutyplanex()
        ' script.
        Assert.Contains("dutyplanex();", site.Html)
        AddEmployee("E1")
        Assert.Contains("appendEmployees($('.imgAddEmployee'));", site.Html)
        site.SetField("hidLocCodeMain", "2")
        site.Press("btnTempLocAdd")
        ' Each draft list is its own repeater, read back through one hidden field per row.
        Assert.Equal({"A"}, site.RowValues("ReptTemp", "hidBlRpCode"))
        Assert.Equal({"E1"}, site.RowValues("RepEmployee", "hidECodeR"))
        Assert.Equal({"SUNDAY"}, site.RowValues("RepEmployee", "hidWekCodeR"))
        Assert.Equal({"2"}, site.RowValues("RepLocAdd", "hidLocCodeR"))

        site.SetField("hdnLocationCode", "1,2")
        ' A comma-separated list adds every code at once; location 2, already in the draft, is not
        ' added twice.
        site.Press("btnTempLocAddAll")
        Assert.Equal({"1", "2"}, site.RowValues("RepLocAdd", "hidLocCodeR"))
        ' Each location row takes floor 1 of the draft's building.
        Assert.Equal({"1", "1"}, site.RowValues("RepLocAdd", "hidFlCodeLR"))

        site.SetField("hidRomCodeMain", "B2")
        site.Press("btnTempRoomAdd")
        ' A room is added by bed code, and its nursing station comes with it, B2 with NS2.
        Assert.Equal({"NS2"}, site.RowValues("RepRmAdd", "hidNsCodeRR"))
        site.SetField("hdnAllRoomCode", "B1,B2")
        site.Press("btnTempRoomAddAll")
        ' B2, already present, is not repeated, and B1 gets its own station NS1.
        Assert.Equal({"B1", "B2"}, site.RowValues("RepRmAdd", "hidRcodeR"))
        Assert.Equal({"NS1", "NS2"}, site.RowValues("RepRmAdd", "hidNsCodeRR"))
    End Sub

    <Fact>
    Public Sub DraftChecksEmptyAndDuplicateRows()
        Draft({"E1"}, {})
        ' The same building and floor, or the same employee, again is refused and the draft lists
        ' keep one row each.
        site.Press("btnAddFlorBuilding")
        Assert.Contains("ShowError('Warning',' Building with floor already added ');", site.Html)
        site.Press("btnTempAdEmp")
        Assert.Contains("ShowError('Warning','Employee is already added ');", site.Html)
        Assert.Equal({"E1"}, site.RowValues("RepEmployee", "hidECodeR"))
        site.SetField("hidFloreCode", "")
        site.Press("btnAddFlorBuilding")
        Assert.Contains("ShowError('Warning','Floor is empty');", site.Html)
        ' With floor and building both empty the message names the building, so the building is
        ' checked before the floor.
        site.SetField("hidBuildingCode", "")
        site.Press("btnAddFlorBuilding")
        Assert.Contains("ShowError('Warning','Building is empty');", site.Html)
        Assert.Equal({"A"}, site.RowValues("ReptTemp", "hidBlRpCode"))
    End Sub

    <Fact>
    Public Sub RemoveDraftRowsOfEachKind()
        Draft({"E1", "E2"}, {"1", "2"})
        site.SetField("hdnAllRoomCode", "B1,B2")
        site.Press("btnTempRoomAddAll")
        site.SetField("hidEmpCodeMain", "E1")
        ' Each remove takes the code from its hidden field and touches only its own list.
        site.Press("btnEmpRemove")
        site.SetField("hidLocCodeMain", "2")
        site.Press("btnLocationRemove")
        site.SetField("hidRomCodeMain", "B1")
        site.Press("btnRoomRemove")
        Assert.Equal({"E2"}, site.RowValues("RepEmployee", "hidECodeR"))
        Assert.Equal({"1"}, site.RowValues("RepLocAdd", "hidLocCodeR"))
        Assert.Equal({"B2"}, site.RowValues("RepRmAdd", "hidRcodeR"))
    End Sub

    <Fact>
    Public Sub SaveMakesOneDetailPerDayEmployeeAndLocationThenClearsTheDraft()
        Draft({"E1", "E2"}, {"1", "2"})
        ' The apostrophes in the remarks reach the database intact; the saved text is upper-cased.
        Save(today, today.AddDays(3), "Mrs O'Hara's ward")
        Assert.Contains("ShowError('Info','Data saved successfully ');", site.Html)
        ' No schedule radio is set, so the type saved is M; date columns concatenate as ISO text.
        Assert.Equal({"MRS O'HARA'S WARD:M:" & today.ToString("yyyy-MM-dd") & ":" & today.AddDays(3).ToString("yyyy-MM-dd")},
                     TestDatabase.Column("SELECT DPC_REMARKS || ':' || SH_TYPE || ':' || DPD_FDATE || ':' || DPD_TDATE FROM HK_DUTYPLANMAST"))
        ' the first to the last day: four days, each with two employees at two locations
        Assert.Equal({"16"}, TestDatabase.Column("SELECT count(*) FROM HK_DUTYPLANDETL"))
        ' Four schedule dates, one per day from the first to the last, inclusive.
        Assert.Equal({"4"}, TestDatabase.Column("SELECT count(DISTINCT DPD_SDATE) FROM HK_DUTYPLANDETL"))
        ' A successful save empties the draft and the list then shows the new plan with both
        ' names.
        Assert.Empty(site.RowValues("RepEmployee", "hidECodeR"))
        Assert.Equal("MRS O'HARA'S WARD:ANNA,BOB", Assert.Single(PlanRows()).Split({":"c}, 2)(1))
    End Sub

    <Fact>
    Public Sub SaveOfRoomsKeepsEachRoomsNursingStation()
        Draft({"E1"}, {})
        site.SetField("hidRomCodeMain", "B2")
        site.Press("btnTempRoomAdd")
        ' radDaily saves the type D.
        site.SetField("she", "radDaily")
        Save(today, today, "rooms")
        ' A room detail keeps its bed and nursing station and has no location.
        Assert.Equal({"B2:NS2:D:"}, TestDatabase.Column("SELECT BD_CODE || ':' || NS_CODE || ':' || SH_TYPE || ':' || COALESCE(HL_CODE::text, '') FROM HK_DUTYPLANDETL JOIN HK_DUTYPLANMAST USING (DP_SLNO)"))
    End Sub

    <Fact>
    Public Sub SaveChecksAndMessages()
        ' The draft has a location but no employee.
        Draft({}, {"1"})
        Save(today, today, "x")
        Assert.Contains("ShowError('Warning','Must add atleast one employee ');", site.Html)
        AddEmployee("E1")
        Save(today.AddDays(1), today, "x")
        Assert.Contains("ShowError('Warning','From date should be less than to date......');", site.Html)
        Save(today, today, "")
        Assert.Contains("ShowError('Warning','Must add remarks......');", site.Html)
        site.SetField("hidToDate", "")
        site.Press("btnTempSave")
        ' Remarks are still empty here, yet the message is about the to date, so that date is
        ' checked before the remarks.
        Assert.Contains("ShowError('Warning','Must enter to date ');", site.Html)
        site.SetField("hidLocCodeMain", "1")
        site.Press("btnLocationRemove")
        Save(today, today, "x")
        Assert.Contains("ShowError('Warning','Must enter atleast one location or room category ');", site.Html)
        site.SetField("hidFrmDate", "")
        site.Press("btnTempSave")
        ' With no location and no from date, the from date is reported, so it is checked before
        ' the locations.
        Assert.Contains("ShowError('Warning','Must enter from date ');", site.Html)
        ' None of the refused saves wrote a plan.
        Assert.Empty(TestDatabase.Column("SELECT DP_SLNO FROM HK_DUTYPLANMAST"))
    End Sub

    <Fact>
    Public Sub SaveRefusesAShiftAlreadyAllottedInThoseDates()
        ' E1 already has shift S1 two days from now, at another location.
        TestDatabase.AddPlan(today.AddDays(2), today.AddDays(2), "M", "TAKEN", "E1", location:=2)
        Draft({"E1"}, {"1"})
        Save(today, today.AddDays(4), "clash")
        ' Any overlap of the dates with the same employee and shift refuses the save, whatever the
        ' location, and the message gives the range, the shift name and the employee's name.
        Assert.Contains($"ShowError('Error',' Date between {Text(today)} - {Text(today.AddDays(4))} MORNING- shift is already alloted to ANNA ');", site.Html)
        Assert.Equal({"1"}, TestDatabase.Column("SELECT count(*) FROM HK_DUTYPLANMAST"))
        ' Today and tomorrow miss the taken day, so this save goes through.
        Save(today, today.AddDays(1), "before")
        Assert.Equal({"2"}, TestDatabase.Column("SELECT count(*) FROM HK_DUTYPLANMAST"))
    End Sub

    <Fact>
    Public Sub OpenPlanIntoDraftAndEditRewritesOnlyThatPlan()
        Dim other = TestDatabase.AddPlan(today, today, "M", "OTHER", "E2", location:=2)
        Dim plan = TestDatabase.AddPlan(today, today.AddDays(1), "M", "MINE", "E1", location:=1)
        ' Adds a room detail, bed B2 at NS2 with no location, to the plan being opened.
        TestDatabase.Execute($"INSERT INTO HK_DUTYPLANDETL VALUES ({plan}, '{today:yyyy-MM-dd}', 'S1', 'E1', 'SUNDAY', NULL, 'B2', 'NS2', 'A', '1')")
        site.SetField("hidDpslno1", plan.ToString())
        site.Press("btnRepeterAdd")
        Assert.Equal({"E1"}, site.RowValues("RepEmployee", "hidECodeR"))
        ' The room detail's NULL location comes back as 0 from GetDutyPlan and shows up as a
        ' location row; Order() makes the check independent of row order.
        Assert.Equal({"0", "1"}, site.RowValues("RepLocAdd", "hidLocCodeR").Order())
        Assert.Equal({"B2"}, site.RowValues("RepRmAdd", "hidRcodeR"))
        Assert.Equal({"NS2"}, site.RowValues("RepRmAdd", "hidNsCodeRR"))
        Assert.Equal({"A"}, site.RowValues("ReptTemp", "hidBlRpCode"))

        site.SetField("hidMode", "E")
        ' With hidMode E the save rewrites the opened plan instead of adding one.
        Save(today, today.AddDays(2), "mine again")
        Assert.Contains("ShowError('Info','Data updated successfully ');", site.Html)
        Assert.Equal({"MINE AGAIN", "OTHER"}, TestDatabase.Column("SELECT DPC_REMARKS FROM HK_DUTYPLANMAST ORDER BY DP_SLNO DESC"))
        ' Six details for the three days replace the plan's old ones, while the other plan keeps
        ' its one.
        Assert.Equal({"6"}, TestDatabase.Column($"SELECT count(*) FROM HK_DUTYPLANDETL WHERE DP_SLNO = {plan}"))
        Assert.Equal({"1"}, TestDatabase.Column($"SELECT count(*) FROM HK_DUTYPLANDETL WHERE DP_SLNO = {other}"))

        site.Press("btnRepeaterClear")
        Assert.Empty(site.RowValues("RepEmployee", "hidECodeR"))
        Assert.Empty(site.RowValues("RepRmAdd", "hidRcodeR"))
    End Sub

    <Fact>
    Public Sub ClearedOrEmptiedDraftListsStayEmptyOnLaterPostbacks()
        Dim withRoom = TestDatabase.AddPlan(today, today, "M", "ROOM", "E1", room:="B1")
        Dim withoutRoom = TestDatabase.AddPlan(today, today, "M", "LOBBY", "E2", location:=1)
        site.SetField("hidDpslno1", withRoom.ToString())
        site.Press("btnRepeterAdd")
        site.SetField("hidDpslno1", withoutRoom.ToString())
        ' Opening a plan replaces the draft, so the second plan, which has no room, leaves the
        ' room list empty.
        site.Press("btnRepeterAdd")
        site.Press("btnSearchTemp", submit:=False)
        ' The emptied room list stays empty after a later postback.
        Assert.Empty(site.RowValues("RepRmAdd", "hidRcodeR"))
        site.Press("btnRepeaterClear")
        site.Press("btnSearchTemp", submit:=False)
        Assert.Empty(site.RowValues("RepEmployee", "hidECodeR"))
        Assert.Empty(site.RowValues("RepLocAdd", "hidLocCodeR"))
        ' After a clear every draft list stays empty on the next postback.
        Assert.Empty(site.RowValues("ReptTemp", "hidBlRpCode"))
    End Sub

    <Fact>
    Public Sub EditAndCopyOfTheListOpenThePlan()
        Dim plan = TestDatabase.AddPlan(today, today, "M", "MINE", "E1", location:=1)
        Search()
        ' The row's image buttons answer with a script call carrying the plan number.
        site.PressImage(site.RowButton("EditShedule", plan))
        Assert.Contains($"PopupDetails({plan});", site.Html)
        site.PressImage(site.RowButton("btnCopySchedule", plan))
        Assert.Contains($"CopyShedule({plan});", site.Html)
    End Sub

    <Fact>
    Public Sub DeleteScheduleCancelsThePlan()
        Dim plan = TestDatabase.AddPlan(today, today, "M", "GONE", "E1", location:=1)
        ' S once the plan is cancelled; a second cancel and an unknown number both give F.
        Assert.Equal("{""d"":""S""}", site.CallMethod("DeleteSchedule", $"{{""Slno"":""{plan}""}}"))
        Assert.Equal("{""d"":""F""}", site.CallMethod("DeleteSchedule", $"{{""Slno"":""{plan}""}}"))
        Assert.Equal("{""d"":""F""}", site.CallMethod("DeleteSchedule", "{""Slno"":""999""}"))
        Search()
        Assert.Empty(PlanRows())
        Draft({"E1"}, {"2"})
        ' The cancelled plan's E1 shift on today no longer blocks a new plan.
        Save(today, today, "free again")
        Assert.Contains("ShowError('Info','Data saved successfully ');", site.Html)
    End Sub

    <Fact>
    Public Sub SearchTempListsEachPlanWithItsOwnEmployees()
        Dim first = TestDatabase.AddPlan(today, today, "M", "FIRST", "E1", location:=1)
        ' Shift S2 lets the second plan share the day without a clash.
        Dim second = TestDatabase.AddPlan(today, today, "M", "SECOND", "E2", location:=2, shift:="S2")
        site.Press("btnSearchTemp", submit:=False)
        Assert.Equal({$"{second}:SECOND:BOB", $"{first}:FIRST:ANNA"}, PlanRows())
        site.SetField("hidEmpCodeMain", "E2")
        site.Press("btnSearchTemp", submit:=False)
        ' With employee E2 chosen, every plan is still listed, but only E2's name is shown, so the
        ' first plan's employee field is empty.
        Assert.Equal({$"{second}:SECOND:BOB", $"{first}:FIRST:"}, PlanRows())
    End Sub
End Class
