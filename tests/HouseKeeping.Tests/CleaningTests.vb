' Marking a location or a room cleaned, the popup's employees and the outlet.
<Collection("site")>
Public Class CleaningTests
    Private ReadOnly site As TestSite
    ''' <summary>
    ''' The popup's time text; Requests formats CRD_CLEANEDDATE with the same pattern in SQL, so a
    ''' saved time compares equal as text, to the minute.
    ''' </summary>
    Private ReadOnly now As String = Date.Now.ToString("dd\/MM\/yyyy hh:mm tt", Globalization.CultureInfo.InvariantCulture)

    Public Sub New()
        TestDatabase.Reset()
        ' Two open requests for H1, location 1 and room B2, raised an hour ago, and one for H2 at
        ' location 2, raised now.
        TestDatabase.Execute("INSERT INTO HK_CLEANREQUEST (MH_CODE, HL_CODE, BD_CODE, CRD_REQDATE) VALUES ('H1', 1, NULL, now() - interval '1 hour'), ('H1', NULL, 'B2', now() - interval '1 hour'), ('H2', 2, NULL, now())")
        site = TestSite.SignIn()
        site.GetPage()
    End Sub

    ' The popup as the script leaves it for a location or a room, then its Save.
    Private Function MarkCleaned(location As String, room As String, employee As String, time As String, remarks As String) As String
        site.SetField("hidLocCodeMain", location)
        site.SetField("hidRomCodeMain", room)
        ' C is the status the save writes over O, shown as :C: by Requests.
        site.SetField("hidcLStatus", "C")
        ' The visible name field holds ANNA whenever an employee code is given; with no employee
        ' both fields stay empty for the employee check.
        site.SetField("txtEmpId", If(employee = "", "", "ANNA"))
        site.SetField("hidEmployee", employee)
        site.SetField("txtCleanedTime", time)
        site.SetField("txtCleanedBy", remarks)
        Return site.Press("btnSave")
    End Function

    Private Shared Function Requests() As List(Of String)
        ' One string per request in CR_SLNO order, hospital:location or
        ' bed:status:employee:remarks:cleaned time; an untouched request reads H2:2:O:::.
        Return TestDatabase.Column("SELECT MH_CODE || ':' || COALESCE(HL_CODE::text, BD_CODE) || ':' || CRC_STATUS || ':' || COALESCE(EM_CODE, '') || ':' || COALESCE(CRC_REMARKS, '') || ':' || COALESCE(to_char(CRD_CLEANEDDATE, 'DD/MM/YYYY HH12:MI AM'), '') FROM HK_CLEANREQUEST ORDER BY CR_SLNO")
    End Function

    <Fact>
    Public Sub MarkLocationThenRoomCleanedCompletesTheirOpenRequests()
        MarkCleaned("1", "", "E1", now, "didn't finish")
        Assert.Contains("ShowSuccess();", site.Html)
        Assert.Contains("locationRequest();", site.Html)
        MarkCleaned("", "B2", "E2", now, "beds made")
        Assert.Contains("displayRoom(", site.Html)
        ' Remarks come back upper-cased, "beds made" as BEDS MADE, and the H2 request stays open.
        Assert.Equal({$"H1:1:C:E1:DIDN'T FINISH:{now}", $"H1:B2:C:E2:BEDS MADE:{now}", "H2:2:O:::"}, Requests())
    End Sub

    <Fact>
    Public Sub MarkCleanedWithoutAnOpenRequestFails()
        ' Location 2 has an open request only for H2, so the update matches no row and the page
        ' reports the failure.
        MarkCleaned("2", "", "E1", now, "none open here")
        Assert.Contains("ShowError('Warning','Failed to save clean status completions ');", site.Html)
        ' Index 2 is the third request inserted, the one for H2.
        Assert.Equal("H2:2:O:::", Requests()(2))
    End Sub

    <Fact>
    Public Sub MarkCleanedChecksAndMessages()
        MarkCleaned("1", "", "", now, "x")
        Assert.Contains("ShowError('Warning','Select employee from list...');", site.Html)
        MarkCleaned("1", "", "E1", "", "x")
        Assert.Contains("ShowError('Warning','Must enter time ...');", site.Html)
        MarkCleaned("1", "", "E1", now, "")
        Assert.Contains("ShowError('Warning','Must enter remark ...');", site.Html)
        ' With the request time an hour ahead of the cleaned time, the save is refused with this
        ' message.
        site.SetField("hdnReqDate", Date.Now.AddHours(1).ToString("dd\/MM\/yyyy hh:mm tt", Globalization.CultureInfo.InvariantCulture))
        MarkCleaned("1", "", "E1", now, "x")
        Assert.Contains("ShowError('Warning','Date cannot be greater than Requested Date ');", site.Html)
        ' A time not written in the popup's pattern does not parse.
        MarkCleaned("1", "", "E1", "2026-12-16 10:00", "x")
        Assert.Contains("ShowError('Warning','Invalid date format ');", site.Html)
        ' The popup is shown again after a refused save.
        Assert.Contains("ShowPopup();", site.Scripts)
        ' None of the refused saves changed any request.
        Assert.All(Requests(), Sub(r) Assert.Contains(":O:", r))
    End Sub

    <Fact>
    Public Sub GetEmpAnswersEveryHousekeepingEmployee()
        ' The page method's JSON holds, under d, each employee code mapped to its name.
        Assert.Equal("{""d"":{""E1"":""ANNA"",""E2"":""BOB""}}", site.CallMethod("GetEmp", "{}"))
    End Sub

    <Fact>
    Public Sub SetOutLetAnswersTheOutletsLabel()
        Assert.Contains("WEST STORE\u003c/label\u003e", site.CallMethod("SetOutLet", "{""sOutLetCode"":""O2""}"))
        Assert.Contains("Click here to select outlet", site.CallMethod("SetOutLet", "{""sOutLetCode"":""O9""}"))
    End Sub
End Class
