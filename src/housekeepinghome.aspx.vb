Imports System.Web
Imports System.Web.Services
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Core.Hk_BaseDto
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Partial Class HK_HouseKeepingHome
    Inherits System.Web.UI.Page

    Protected _hkBLL As HouseKeepingBLL
    Private _dtFBDet As DataTable
    ''' <summary>
    ''' Helper used for session checks, logging and client-script registration. A new page object is
    ''' built on every request, so this instance is fresh per request. Several handlers replace it
    ''' with a new GenFunction and set it to Nothing in their Finally block.
    ''' </summary>
    Private _genFn As New GenFunction

    ''' <summary>
    ''' Runs on every request. On the first load only, it fills the three search dropdowns, sets the
    ''' default search range and stores the default outlet in session. On postbacks it only
    ''' re-applies client-side scripts.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The session check comes before anything else, so the later Session("HoCode") and
        ' Session("OutletCode") accesses run only after it.
        _genFn.CheckSession()

        ' Registered on postbacks too, because each response re-renders the page and the client
        ' pagination has to be set up again.
        _genFn.RunScript(Me, "SetPagination();", False)
        Try
            If (Not IsPostBack) Then
                ' Goes through the page's own RunScript with addScriptTag False, so the script is
                ' registered as is, without a document-ready wrapper.
                RunScript("ResetDatePickers();")
                _genFn.RunScript(Me, "$('#DivRightDate').css('display', 'none');", False)
                Dim genFn As New GenFunction
                Dim _dtemp1 As New DataTable
                Dim bllDuty As New HouseKeepingBLL
                ' One ListItem object is inserted at index 0 of all three dropdowns. Its empty
                ' value is what btnSearchSchedules_ServerClick reads as "no filter", through its
                ' SelectedValue.Trim.Length > 0 checks.
                Dim itemEmp As New ListItem("--select--", "")
                genFn.CheckSession()
                ' Both hidden dates start empty. SaveDutyPlan then reports "Must enter from date"
                ' until client script copies real dates into them.
                hidFrmDate.Value = ""
                hidToDate.Value = ""

                ' Starts the four editor repeaters (employees, locations, rooms, building/floor)
                ' with no items.
                RepeaterClear()
                ' Employee list for the "HK" category. EMPCODE becomes the item value that the
                ' search filter compares against HK_DUTYPLANDETL.EM_CODE.
                _dtemp1 = bllDuty.GetEmployee("HK", "", "")
                cmbEmpSnSearch.DataSource = _dtemp1
                cmbEmpSnSearch.DataValueField = "EMPCODE"
                cmbEmpSnSearch.DataTextField = "EMPNAME"
                cmbEmpSnSearch.DataBind()
                cmbEmpSnSearch.Items.Insert(0, itemEmp)
                ' DataBind has already copied the rows into the dropdown's items, so the table can
                ' be disposed before the variable is reused for the next lookup.
                _dtemp1.Dispose()

                'location
                _dtemp1 = bllDuty.RetriveHKLocation("", " AND L.HLC_STATUS='Y' ")
                ' The location lookup gets a raw SQL fragment that starts with AND, limiting the
                ' dropdown to rows where HLC_STATUS is 'Y'.
                CmbLocationShSearch.DataSource = _dtemp1
                CmbLocationShSearch.DataValueField = "HL_CODE"
                CmbLocationShSearch.DataTextField = "HLC_LOCATION"
                CmbLocationShSearch.DataBind()
                CmbLocationShSearch.Items.Insert(0, itemEmp)
                _dtemp1.Dispose()

                'room
                _dtemp1 = bllDuty.GetBedDet("", "", "")
                ' The room dropdown uses BD_CODE as its value. The search handler matches that
                ' against HK_DUTYPLANDETL.BD_CODE.
                CmbRoomShSearch.DataSource = _dtemp1
                CmbRoomShSearch.DataValueField = "BD_CODE"
                CmbRoomShSearch.DataTextField = "BDC_NO"
                CmbRoomShSearch.DataBind()
                CmbRoomShSearch.Items.Insert(0, itemEmp)
                _dtemp1.Dispose()


                ' Uses the same "dd/MM/yyyy" pattern that btnSearchSchedules_ServerClick parses
                ' with ConvertToDate. Opening the page on the 15th of a month gives a window from
                ' the 15th two months back to the 15th two months ahead.
                txtScheFrom.Text = Format(DateTime.Now.AddMonths(-2), "dd/MM/yyyy")
                txtScheTo.Text = Format(DateTime.Now.AddMonths(2), "dd/MM/yyyy")

                ' With addScriptTag True, the script is wrapped in a document-ready handler, so it
                ' runs after #DivOtlSel exists in the page.
                RunScript("$('#DivOtlSel').addClass('BatchNo');", True)
                RunScript("$('#DivOtlSel').effect('pulsate',3000);", True)


                ' Only the first parameter row is read. A DBNull HKC_DEFAULTOUTLET stores an empty
                ' string. When no row comes back, Session("OutletCode") keeps whatever value it
                ' already had.
                _dtemp1 = bllDuty.GetParamInfo(Session("HoCode"))
                If _dtemp1.Rows.Count > 0 Then
                    If Not IsDBNull(_dtemp1.Rows(0)("HKC_DEFAULTOUTLET")) Then
                        Session("OutletCode") = _dtemp1.Rows(0)("HKC_DEFAULTOUTLET")
                    Else
                        Session("OutletCode") = ""
                    End If
                End If
            End If

            If IsPostBack Then
                _genFn.RunScript(Me, "HideMenu();", False)
            End If
        Catch ex As Exception
            ' This local variable shadows the _genFn field. The exception is logged with the
            ' method name, message and raw URL, and is not rethrown, so the page renders with
            ' whatever was bound before the failure.
            Dim _genFn As New GenFunction
            _genFn.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
#Region "FUNCTION"

    ''' <summary>
    ''' Page method that client script calls directly. Because it is Shared, it has no access to the
    ''' page's controls or fields. It returns "S" when CancelDutyPlan reports success and "F"
    ''' otherwise.
    ''' </summary>
    <WebMethod()> _
    Public Shared Function DeleteSchedule(Slno As String) As String
        Try
            Dim bllduty As New HouseKeepingBLL
            ' CLng throws on a non-numeric or empty Slno, and the Catch turns that into "F".
            Dim _status As Boolean = bllduty.CancelDutyPlan(CLng(Slno))
            If _status = True Then
                Return "S"
            Else
                Return "F"
            End If

        Catch ex As Exception
            ' Every exception, including a failed conversion, becomes "F" and nothing is logged.
            Return "F"
        Finally

        End Try

    End Function
#End Region


    ''' <summary>
    ''' Builds a filter from the hidden employee, building and floor fields. The filter goes only to
    ''' the employee-detail query. The plan list itself is fetched with no condition, so every plan
    ''' is listed, and the filter only decides which employee names are attached to each plan.
    ''' </summary>
    Protected Sub btnSearchTemp_ServerClick(sender As Object, e As EventArgs) Handles btnSearchTemp.ServerClick
        'search temp repeater
        Dim genFn As New GenFunction
        Dim strWhere As String = ""
        Dim strEmployees As String = ""
        Dim bllduty As New HouseKeepingBLL
        Dim _dtRec As New DataTable
        Dim _dtEmpRec As New DataTable

        Try
            RptPlanList.DataSource = Nothing
            RptPlanList.DataBind()
            ' Each single quote is doubled so the value stays inside its SQL string literal. For
            ' example, O'Neil becomes O''Neil.
            If hidEmpCodeMain.Value.Trim <> "" Then
                strWhere = strWhere & " AND HK_DUTYPLANDETL.EM_CODE='" & hidEmpCodeMain.Value.Trim.Replace("'", "''") & "'"
            End If
            ' A string comparison against "" is true for any non-empty value, so this acts as a
            ' non-empty test.
            If hidBuildingCode.Value.Trim > "" Then
                strWhere = strWhere & " AND HK_DUTYPLANDETL.BUILD_CODE='" & hidBuildingCode.Value.Trim.Replace("'", "''") & "'"
            End If
            If hidFloreCode.Value.Trim > "" Then
                strWhere = strWhere & " AND HK_DUTYPLANDETL.FLOOR_CODE='" & hidFloreCode.Value.Trim.Replace("'", "''") & "'"
            End If

            _dtEmpRec = bllduty.GetEmployePlanDetail(strWhere)
            _dtRec = bllduty.GetDutyPlanList("", "")


            ' add employees
            _dtRec.Columns.Add("Employees")
            'run for schedules


            For Each dr1 As DataRow In _dtRec.Rows
                'run for schedule employees
                For Each dr As DataRow In _dtEmpRec.Rows
                    ' Every employee-detail row is scanned for every plan. The DP_SLNO values are
                    ' compared as Objects, which is late-bound. For example, plan 12 with detail
                    ' rows for ANU and RAVI ends up with "ANU,RAVI".
                    If dr1("DP_SLNO") = dr("DP_SLNO") Then
                        strEmployees = strEmployees & dr("EMC_NAME").ToString.Trim & ","
                    End If
                Next
                ' TrimEnd drops the trailing comma. A plan with no matching detail rows gets an
                ' empty string.
                dr1("Employees") = strEmployees.TrimEnd(",")
                ' Reset so the next plan's names don't append to this plan's names.
                strEmployees = ""

                _dtRec.AcceptChanges()
            Next

            RptPlanList.DataSource = _dtRec
            RptPlanList.DataBind()


            ' Reopens the schedule panel on the client after the postback has re-rendered the
            ' page.
            RunScript("$('#NewScheduleDiv').show();")

        Catch ex As Exception
            genFn.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            ' JavaScriptStringEncode escapes the quotes in the exception text so they can't close
            ' the ShowError string literal.
            genFn.RunScript(Me, "ShowError('Error','Failed to search duty plan...... " & HttpUtility.JavaScriptStringEncode(ex.Message) & "');", True)
        Finally
            ' Runs after success or failure, so both tables are disposed either way.
            _dtRec.Dispose()
            _dtEmpRec.Dispose()
            bllduty = Nothing

        End Try
    End Sub
    ''' <summary>
    ''' Repeaters don't keep their data source between postbacks. This handler rebuilds the current
    ''' building/floor list from the hidden inputs inside each repeater item, rejects a pair that is
    ''' already present, appends the selected pair and rebinds. The add and remove handlers below
    ''' follow the same rebuild-and-rebind pattern.
    ''' </summary>
    Protected Sub btnAddFlorBuilding_Click(sender As Object, e As EventArgs) Handles btnAddFlorBuilding.Click

        Dim dt As New DataTable
        Dim dr1 As DataRow
        _genFn = New GenFunction
        dt.Columns.Add("BlCode", GetType(String))
        dt.Columns.Add("FlCode", GetType(String))
        Dim sMsg As String

        Try

            ' Exit Try skips the rest of the Try block, but the Finally still runs, so the
            ' panel-visibility scripts are still registered.
            If hidBuildingCode.Value.Trim.Length <= 0 Then
                _genFn.RunScript(Me, "ShowError('Warning','Building is empty');", True)
                _genFn.RunScript(Me, "$('#cmbBuilding').focus();", True)
                Exit Try
            End If

            If hidFloreCode.Value.Trim.Length <= 0 Then
                _genFn.RunScript(Me, "ShowError('Warning','Floor is empty');", True)
                _genFn.RunScript(Me, "$('#cmbFloorF').focus();", True)
                Exit Try
            End If


            With ReptTemp
                ' Reads back the codes that the previous binding rendered into hidBlRpCode and
                ' hidFlRpCode in each item.
                For i As Integer = 0 To ReptTemp.Items.Count - 1
                    dr1 = dt.NewRow()
                    dr1("BlCode") = CType(ReptTemp.Items(i).FindControl("hidBlRpCode"), HtmlInputHidden).Value.Trim
                    dr1("FlCode") = CType(ReptTemp.Items(i).FindControl("hidFlRpCode"), HtmlInputHidden).Value.Trim
                    dt.Rows.Add(dr1)
                Next
            End With

            ' A duplicate needs both codes to match. With (B1,F2) already listed, choosing B1/F2
            ' again is rejected and B1/F3 is accepted. Exit Sub inside the Try still runs the
            ' Finally.
            For Each dr As DataRow In dt.Rows
                If dr("BlCode").ToString = hidBuildingCode.Value.Trim And dr("FlCode").ToString = hidFloreCode.Value.Trim Then
                    _genFn.RunScript(Me, "ShowError('Warning',' Building with floor already added ');", True)
                    Exit Sub
                End If
            Next

            ' Both lengths were checked above, and the method exits if either is empty, so this
            ' condition holds whenever execution gets here.
            If hidBuildingCode.Value.Trim.Length > 0 And hidFloreCode.Value.Trim.Length > 0 Then
                dr1 = dt.NewRow()
                dr1("BlCode") = hidBuildingCode.Value.Trim
                dr1("FlCode") = hidFloreCode.Value.Trim
                dt.Rows.Add(dr1)
                dt.AcceptChanges()
                ReptTemp.DataSource = dt
                ReptTemp.DataBind()
                ' Calls the client-side dutyplanex function after the repeater has been rebound
                ' with the new pair.
                _genFn.RunScript(Me, "dutyplanex();", True)
            End If

        Catch ex As Exception
            sMsg = ex.ToString
        Finally
            dt.Dispose()
            ' Restores the same panel layout after every outcome, so the duty-plan panel stays
            ' visible after the postback.
            _genFn.RunScript(Me, " $('#LeftSelDivLS').hide();", True)
            _genFn.RunScript(Me, " $('#LeftSelDivBS').hide();", True)
            _genFn.RunScript(Me, " $('#DutyPlaenDiv').show();", True)
            _genFn = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' Delegates to SaveDutyPlan and ignores the Boolean it returns. All user feedback comes from
    ''' scripts that SaveDutyPlan registers.
    ''' </summary>
    Protected Sub btnTempSave_Click(sender As Object, e As EventArgs) Handles btnTempSave.Click

        SaveDutyPlan()



    End Sub
    ''' <summary>
    ''' Rebuilds the employee list (code, shift, weekly off) from the repeater's hidden inputs and
    ''' appends the selected employee. If any of the three selected values is empty, nothing is
    ''' appended and the repeater is not rebound.
    ''' </summary>
    Protected Sub btnTempAdEmp_Click(sender As Object, e As EventArgs) Handles btnTempAdEmp.Click
        Dim dt As New DataTable
        Dim dr1 As DataRow
        _genFn = New GenFunction

        Try
            dt.Columns.Add("ECode", GetType(String))
            dt.Columns.Add("ShCode", GetType(String))
            dt.Columns.Add("WekCode", GetType(String))
            With RepEmployee
                For i As Integer = 0 To RepEmployee.Items.Count - 1
                    dr1 = dt.NewRow()
                    dr1("ECode") = CType(RepEmployee.Items(i).FindControl("hidECodeR"), HtmlInputHidden).Value.Trim
                    dr1("ShCode") = CType(RepEmployee.Items(i).FindControl("hidShCodeR"), HtmlInputHidden).Value.Trim
                    dr1("WekCode") = CType(RepEmployee.Items(i).FindControl("hidWekCodeR"), HtmlInputHidden).Value.Trim
                    dt.Rows.Add(dr1)
                Next
            End With

            'to avoid duplicates check for same Employee code
            For Each dr As DataRow In dt.Rows
                If dr("ECode").ToString = hidEmpCodeMain.Value.Trim Then
                    _genFn.RunScript(Me, "ShowError('Warning','Employee is already added ');", True)
                    Exit Sub
                End If
            Next

            ' A missing shift or weekly-off code quietly skips the add and shows no warning.
            If hidEmpCodeMain.Value.Trim.Length > 0 And hidShCodeMain.Value.Trim.Length > 0 And hidWeakCodeMain.Value.Trim.Length > 0 Then
                dr1 = dt.NewRow()
                dr1("ECode") = hidEmpCodeMain.Value.Trim
                dr1("ShCode") = hidShCodeMain.Value.Trim
                dr1("WekCode") = hidWeakCodeMain.Value.Trim
                dt.Rows.Add(dr1)
                dt.AcceptChanges()
                RepEmployee.DataSource = dt
                RepEmployee.DataBind()

                ' Calls appendEmployees on the client with the add-employee buttons, after the
                ' repeater has been rebound.
                _genFn.RunScript(Me, "appendEmployees($('.imgAddEmployee'));", True)
            End If


        Catch ex As Exception
            _genFn.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        Finally
            dt.Dispose()
            _genFn.RunScript(Me, " $('#LeftSelDivLS').hide();", True)
            _genFn.RunScript(Me, " $('#LeftSelDivBS').hide();", True)
            _genFn.RunScript(Me, " $('#DutyPlaenDiv').show();", True)
            _genFn = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Appends the selected location under the current building and floor, after rebuilding the
    ''' list from the hidden inputs. No duplicate check is made here, so the same location, building
    ''' and floor triple can be listed twice.
    ''' </summary>
    Protected Sub btnTempLocAdd_Click(sender As Object, e As EventArgs) Handles btnTempLocAdd.Click

        Dim dt As New DataTable
        Dim dr1 As DataRow
        _genFn = New GenFunction

        Try
            dt.Columns.Add("LocCode", GetType(String))
            dt.Columns.Add("BlCode", GetType(String))
            dt.Columns.Add("FlCode", GetType(String))
            With RepLocAdd
                For i As Integer = 0 To RepLocAdd.Items.Count - 1
                    dr1 = dt.NewRow()
                    dr1("LocCode") = CType(RepLocAdd.Items(i).FindControl("hidLocCodeR"), HtmlInputHidden).Value.Trim
                    dr1("BlCode") = CType(RepLocAdd.Items(i).FindControl("hidBlCodeLR"), HtmlInputHidden).Value.Trim
                    dr1("FlCode") = CType(RepLocAdd.Items(i).FindControl("hidFlCodeLR"), HtmlInputHidden).Value.Trim
                    dt.Rows.Add(dr1)
                Next
            End With

            ' All three codes must be present. Otherwise the list is not rebound and no message is
            ' shown.
            If hidLocCodeMain.Value.Trim.Length > 0 And hidBuildingCode.Value.Trim.Length > 0 And hidFloreCode.Value.Trim.Length > 0 Then
                dr1 = dt.NewRow()
                dr1("LocCode") = hidLocCodeMain.Value.Trim
                dr1("BlCode") = hidBuildingCode.Value.Trim
                dr1("FlCode") = hidFloreCode.Value.Trim
                dt.Rows.Add(dr1)
                dt.AcceptChanges()
                RepLocAdd.DataSource = dt
                RepLocAdd.DataBind()
            End If

        Catch ex As Exception
            _genFn.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        Finally
            _genFn.RunScript(Me, " $('#LeftSelDivLS').hide();", True)
            _genFn.RunScript(Me, " $('#LeftSelDivBS').hide();", True)
            _genFn.RunScript(Me, " $('#DutyPlaenDiv').show();", True)
            ' Shows the add-location controls again once the postback returns.
            _genFn.RunScript(Me, " $('.imgAddLocation').show();", True)
            dt.Dispose()
            _genFn = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Does not read the existing repeater items. It replaces the whole location list with one row
    ''' per comma-separated code in hdnLocationCode, each under the current building and floor. For
    ''' example, "101,102,105" gives three rows.
    ''' </summary>
    Protected Sub btnTempLocAddAll_Click(sender As Object, e As EventArgs) Handles btnTempLocAddAll.Click
        Dim dt As New DataTable
        Dim dr1 As DataRow
        _genFn = New GenFunction
        Dim word As String()
        Try
            dt.Columns.Add("LocCode", GetType(String))
            dt.Columns.Add("BlCode", GetType(String))
            dt.Columns.Add("FlCode", GetType(String))
            ' The entries are not trimmed, so "101, 102" stores " 102" with its leading space. An
            ' empty hidden value splits into one empty string and produces one row with an empty
            ' LocCode.
            word = hdnLocationCode.Value.Split(New Char() {","c})
            With RepLocAdd

                For i As Integer = 0 To word.Count - 1
                    dr1 = dt.NewRow()
                    dr1("LocCode") = word(i)
                    dr1("BlCode") = hidBuildingCode.Value.Trim
                    dr1("FlCode") = hidFloreCode.Value.Trim
                    dt.Rows.Add(dr1)
                Next
            End With
            dt.AcceptChanges()
            RepLocAdd.DataSource = dt
            RepLocAdd.DataBind()
            ' Cleared so the same bulk selection isn't applied again on a later postback.
            hdnLocationCode.Value = ""

        Catch ex As Exception
            _genFn.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        Finally
            _genFn.RunScript(Me, " $('#LeftSelDivLS').hide();", True)
            _genFn.RunScript(Me, " $('#LeftSelDivBS').hide();", True)
            _genFn.RunScript(Me, " $('#DutyPlaenDiv').show();", True)
            _genFn.RunScript(Me, " $('.imgAddLocation').show();", True)
            dt.Dispose()
            _genFn = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Appends the selected room under the current building and floor, taking its NS_CODE from
    ''' GetHkroomsBasedOnFloor, after rebuilding the list from the repeater's hidden inputs.
    ''' </summary>
    Protected Sub btnTempRoomAdd_Click(sender As Object, e As EventArgs) Handles btnTempRoomAdd.Click
        Dim dt As New DataTable
        Dim dt1 As DataTable
        Dim dr1 As DataRow
        _genFn = New GenFunction
        Dim bllduty As New HouseKeepingBLL

        Try
            dt.Columns.Add("Rcode", GetType(String))
            dt.Columns.Add("BlCode", GetType(String))
            dt.Columns.Add("FlCode", GetType(String))
            dt.Columns.Add("NsCode", GetType(String))
            With RepRmAdd
                For i As Integer = 0 To RepRmAdd.Items.Count - 1
                    dr1 = dt.NewRow()
                    dr1("Rcode") = CType(RepRmAdd.Items(i).FindControl("hidRcodeR"), HtmlInputHidden).Value.Trim
                    dr1("BlCode") = CType(RepRmAdd.Items(i).FindControl("hidBlCodeRR"), HtmlInputHidden).Value.Trim
                    dr1("FlCode") = CType(RepRmAdd.Items(i).FindControl("hidFlCodeRR"), HtmlInputHidden).Value.Trim
                    dr1("NsCode") = CType(RepRmAdd.Items(i).FindControl("hidNsCodeRR"), HtmlInputHidden).Value.Trim
                    dt.Rows.Add(dr1)
                Next
            End With
            If hidRomCodeMain.Value.Trim.Length > 0 And hidBuildingCode.Value.Trim.Length > 0 And hidFloreCode.Value.Trim.Length > 0 Then
                dr1 = dt.NewRow()
                dr1("Rcode") = hidRomCodeMain.Value.Trim
                dr1("BlCode") = hidBuildingCode.Value.Trim
                dr1("FlCode") = hidFloreCode.Value.Trim
                ' The single quotes in the bed code are doubled before the code goes into the
                ' BD_CODE condition.
                dt1 = bllduty.GetHkroomsBasedOnFloor("BED.BD_CODE= '" & hidRomCodeMain.Value.Trim.Replace("'", "''") & "'")
                ' If the lookup returns no rows, Rows(0) throws. The Catch logs the error and the
                ' room is not added.
                dr1("NsCode") = dt1.Rows(0)("NS_CODE").ToString.Trim
                dt.Rows.Add(dr1)
                dt.AcceptChanges()
                RepRmAdd.DataSource = dt
                RepRmAdd.DataBind()
                dt1.Dispose()
            End If

        Catch ex As Exception
            _genFn.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        Finally
            _genFn.RunScript(Me, " $('#LeftSelDivLS').hide();", True)
            _genFn.RunScript(Me, " $('#LeftSelDivBS').hide();", True)
            _genFn.RunScript(Me, " $('#DutyPlaenDiv').show();", True)
            ' Shows the add-room controls again and, two lines down, removes their disabled
            ' attribute, so another room can be added after this postback.
            _genFn.RunScript(Me, "$('.imgAddRoom').show();", True)
            dt.Dispose()
            bllduty = Nothing
            _genFn.RunScript(Me, "$('.imgAddRoom').removeAttr('disabled');", True)
            _genFn = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Replaces the whole room list with one row per comma-separated code in hdnAllRoomCode, each
    ''' under the current building and floor. It runs one NS_CODE lookup per code.
    ''' </summary>
    Protected Sub btnTempRoomAddAll_Click(sender As Object, e As EventArgs) Handles btnTempRoomAddAll.Click
        Dim dt As New DataTable
        Dim dt1 As DataTable
        Dim dr1 As DataRow
        Dim word As String()
        _genFn = New GenFunction
        Dim bllduty As New HouseKeepingBLL

        Try
            dt.Columns.Add("Rcode", GetType(String))
            dt.Columns.Add("BlCode", GetType(String))
            dt.Columns.Add("FlCode", GetType(String))
            dt.Columns.Add("NsCode", GetType(String))
            word = hdnAllRoomCode.Value.Split(New Char() {","c})

            With RepRmAdd
                For i As Integer = 0 To word.Count - 1
                    dr1 = dt.NewRow()
                    ' The stored Rcode is the untrimmed split entry, while the lookup below uses
                    ' the trimmed value.
                    dr1("Rcode") = word(i)
                    dr1("BlCode") = hidBuildingCode.Value.Trim
                    dr1("FlCode") = hidFloreCode.Value.Trim
                    dt1 = bllduty.GetHkroomsBasedOnFloor("BED.BD_CODE= '" & word(i).Trim.Replace("'", "''") & "'")
                    ' Unlike the single-room add, a code with no lookup row is still added, and
                    ' its NsCode is left empty.
                    If dt1.Rows.Count > 0 Then
                        dr1("NsCode") = dt1.Rows(0)("NS_CODE").ToString.Trim
                    End If

                    dt.Rows.Add(dr1)
                Next
            End With
            dt.AcceptChanges()
            RepRmAdd.DataSource = dt
            RepRmAdd.DataBind()
            ' Cleared so the same bulk selection isn't applied again on a later postback.
            hdnAllRoomCode.Value = ""

        Catch ex As Exception
            _genFn.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        Finally
            _genFn.RunScript(Me, " $('#LeftSelDivLS').hide();", True)
            _genFn.RunScript(Me, " $('#LeftSelDivBS').hide();", True)
            _genFn.RunScript(Me, " $('#DutyPlaenDiv').show();", True)
            _genFn.RunScript(Me, "$('.imgAddRoom').show();", True)
            dt.Dispose()
            bllduty = Nothing
            _genFn.RunScript(Me, "$('.imgAddRoom').removeAttr('disabled');", True)
            _genFn = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Loads the saved plan whose serial number is in hidDpslno1 into the four editor repeaters,
    ''' then restores the duty-plan panel.
    ''' </summary>
    Protected Sub btnRepeterAdd_Click(sender As Object, e As EventArgs) Handles btnRepeterAdd.Click

        RepeaterSetting(hidDpslno1.Value.Trim)
        _genFn.RunScript(Me, " $('#LeftSelDivLS').hide();", True)
        _genFn.RunScript(Me, " $('#LeftSelDivBS').hide();", True)
        _genFn.RunScript(Me, " $('#DutyPlaenDiv').show();", True)


    End Sub
    ''' <summary>
    ''' Empties the four editor repeaters, restores the panel layout and hides the right-hand date
    ''' block.
    ''' </summary>
    Protected Sub btnRepeaterClear_Click(sender As Object, e As EventArgs) Handles btnRepeaterClear.Click


        RepeaterClear()
        _genFn.RunScript(Me, " $('#LeftSelDivLS').hide();", True)
        _genFn.RunScript(Me, " $('#LeftSelDivBS').hide();", True)
        _genFn.RunScript(Me, " $('#DutyPlaenDiv').show();", True)
        _genFn.RunScript(Me, " $('#DivRightDate').hide();", True)
    End Sub
    ''' <summary>
    ''' Handles the Copy and EditSchedule buttons in the plan list. Both turn the command argument
    ''' into a Long and pass it to a client function. The panel scripts at the end run for every
    ''' command name.
    ''' </summary>
    Protected Sub RptPlanList_ItemCommand(source As Object, e As RepeaterCommandEventArgs) Handles RptPlanList.ItemCommand
        If e.CommandName = "Copy" Then
            Dim schId As String = ""
            Dim slno As Long
            schId = CType(e.CommandArgument, String)
            ' Only a value that parses as a Long reaches the script, so it gets a plain integer
            ' such as CopyShedule(42). A non-numeric argument skips that call, but the info
            ' message still appears.
            If Long.TryParse(schId, slno) Then
                RunScript("CopyShedule(" & slno.ToString(System.Globalization.CultureInfo.InvariantCulture) & ");")
            End If
            RunScript("ResetDatePickers();")
            RunScript("ShowError('Info','Open in copy mode ');", True)
        End If

        If e.CommandName = "EditSchedule" Then
            Dim schId As String = ""
            Dim slno As Long
            schId = CType(e.CommandArgument, String)
            If Long.TryParse(schId, slno) Then
                RunScript("PopupDetails(" & slno.ToString(System.Globalization.CultureInfo.InvariantCulture) & ");")
            End If
            RunScript("ShowError('Info','Open in edit mode ');", True)

            ' Client-side copy of the visible date boxes into the hidden date fields. SaveDutyPlan
            ' reads only hidFrmDate and hidToDate, so this gives it the dates of the plan being
            ' edited.
            RunScript(" $('#hidFrmDate').val($('.txtFromDate').val());")
            RunScript(" $('#hidToDate').val($('.txtToDate').val());")
        End If

        _genFn.RunScript(Me, " $('#LeftSelDivLS').hide();", True)
        _genFn.RunScript(Me, " $('#LeftSelDivBS').hide();", True)
        _genFn.RunScript(Me, " $('#DutyPlaenDiv').show();", True)

    End Sub
    ''' <summary>
    ''' Builds two SQL fragments. strPlan holds the date range and schedule types, and strWhere
    ''' holds the employee, location and room filters. Both go to GetDutyPlanList. Employee names
    ''' are then attached to each plan, and the rows are shown newest first by DPD_FDATE, then by
    ''' DPD_TDATE.
    ''' </summary>
    Protected Sub btnSearchSchedules_ServerClick(sender As Object, e As EventArgs) Handles btnSearchSchedules.ServerClick

        Dim genFn As New GenFunction
        Dim strWhere As String = ""
        Dim strPlan As String = ""
        Dim dtFrom As DateTime
        Dim dtTo As DateTime
        Dim bllduty As New HouseKeepingBLL
        Dim _dtRec As New DataTable
        Dim _dtEmpRec As New DataTable
        Dim strEmployees As String = ""

        Try
            ' The list is emptied first, so any validation exit below leaves an empty list on
            ' screen rather than stale results.
            RptPlanList.DataSource = New DataTable
            RptPlanList.DataBind()

            ' The date filter applies only when both boxes are filled. If both are empty, no date
            ' condition is added. The one-sided cases are rejected further down.
            If txtScheFrom.Text.Trim.Length > 0 And txtScheTo.Text.Trim.Length > 0 Then
                If genFn.ConvertToDate(txtScheFrom.Text.Trim, dtFrom, "dd/MM/yyyy") = False Then
                    genFn.RunScript(Me, "$('#divPrintSche').hide();", False)
                    genFn.RunScript(Me, "ShowError('Warning','Error in from date');", True)
                    txtScheFrom.Focus()
                    Exit Sub
                End If
                If genFn.ConvertToDate(txtScheTo.Text.Trim, dtTo, "dd/MM/yyyy") = False Then
                    genFn.RunScript(Me, "$('#divPrintSche').hide();", False)
                    genFn.RunScript(Me, "ShowError('Warning','Error in to date');", True)
                    txtScheTo.Focus()
                    Exit Sub
                End If
                ' The dates are re-formatted with the invariant culture so that "/" comes out as a
                ' literal slash whatever the server culture. TRUNC removes the time part of
                ' DPD_SDATE, so a detail starting at 17:30 on the To day still matches.
                strPlan = strPlan + " AND( TRUNC(hk_dutyplandetl.dpd_sdate) BETWEEN TO_DATE ('" & dtFrom.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "',  'dd/MM/yyyy')  And TO_DATE ('" & dtTo.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "',  'dd/MM/yyyy'))  "

            End If

            ' Only the from date was given, so the block above did not run. The search stops here
            ' and asks for the to date.
            If txtScheFrom.Text.Trim.Length > 0 And txtScheTo.Text.Trim.Length <= 0 Then
                txtScheTo.Focus()
                genFn.RunScript(Me, "$('#divPrintSche').hide();", False)
                genFn.RunScript(Me, "ShowError('Warning','Must enter to date......');", True)
                Exit Sub
            End If
            If txtScheFrom.Text.Trim.Length <= 0 And txtScheTo.Text.Trim.Length > 0 Then
                txtScheFrom.Focus()
                genFn.RunScript(Me, "$('#divPrintSche').hide();", False)
                genFn.RunScript(Me, "ShowError('Warning','Must enter from date......');", True)
                Exit Sub
            End If

            ' When all three types are ticked, no type condition is added. When none is ticked,
            ' strType stays empty and no condition is added either, so both cases return every
            ' type.
            If chkMonthly.Checked = True And chkWeekely.Checked = True And chkDaily.Checked = True Then
            Else
                Dim strType As String = ""
                If chkMonthly.Checked = True Then
                    strType = strType + " OR HK_DUTYPLANMAST.SH_TYPE='M'"
                End If
                If chkWeekely.Checked = True Then
                    strType = strType + " OR HK_DUTYPLANMAST.SH_TYPE='W'"
                End If
                If chkDaily.Checked = True Then
                    strType = strType + " OR HK_DUTYPLANMAST.SH_TYPE='D'"
                End If
                ' Substring(4) removes the leading " OR ". With Monthly and Daily ticked, this
                ' gives " AND (HK_DUTYPLANMAST.SH_TYPE='M' OR HK_DUTYPLANMAST.SH_TYPE='D')".
                If strType <> "" Then strPlan = strPlan + " AND (" + strType.Substring(4) + ")"
            End If
            If cmbEmpSnSearch.SelectedValue.Trim.Length > 0 Then
                strWhere = strWhere & "   AND HK_DUTYPLANDETL.EM_CODE='" & cmbEmpSnSearch.SelectedValue.Trim.Replace("'", "''") & "' "
            End If
            If CmbLocationShSearch.SelectedValue.Trim.Length > 0 Then
                ' The location condition is put in parentheses so that a room condition can be
                ' OR-ed inside the same group.
                strWhere = strWhere & "  AND (HK_DUTYPLANDETL.HL_CODE='" & CmbLocationShSearch.SelectedValue.Trim.Replace("'", "''") & "') "
            End If
            If CmbRoomShSearch.SelectedValue.Trim.Length > 0 Then
                If CmbLocationShSearch.SelectedValue.Trim.Length > 0 Then
                    ' TrimEnd strips the trailing spaces and the closing parenthesis. It stops at
                    ' the quote that ends the location value. The result is "AND
                    ' (HK_DUTYPLANDETL.HL_CODE='L1' OR HK_DUTYPLANDETL.BD_CODE='R7')", so a plan
                    ' matches on either the location or the room.
                    strWhere = strWhere.TrimEnd(" "c, ")"c) & "   OR HK_DUTYPLANDETL.BD_CODE='" & CmbRoomShSearch.SelectedValue.Trim.Replace("'", "''") & "') "
                Else
                    strWhere = strWhere & "   AND HK_DUTYPLANDETL.BD_CODE='" & CmbRoomShSearch.SelectedValue.Trim.Replace("'", "''") & "' "

                End If

            End If

            ' Employee details are fetched without any filter, and each plan picks out its own
            ' rows in the loop below.
            _dtEmpRec = bllduty.GetEmployePlanDetail("")

            _dtRec = bllduty.GetDutyPlanList(strPlan, strWhere)

            ' Guards against the BLL returning Nothing. That case falls through to the "No data
            ' found" branch further down.
            If Not IsNothing(_dtRec) Then
                ' add employees
                _dtRec.Columns.Add("Employees")
                'run for schedules
                For Each dr As DataRow In _dtRec.Rows
                    'run for schedule employees
                    For Each dr1 As DataRow In _dtEmpRec.Rows
                        If dr("DP_SLNO") = dr1("DP_SLNO") Then
                            strEmployees = strEmployees & dr1("EMC_NAME").ToString.Trim & ","
                        End If
                    Next
                    dr("Employees") = strEmployees.TrimEnd(",")
                    strEmployees = ""
                    _dtRec.AcceptChanges()
                Next
            End If


            If Not IsNothing(_dtRec) Then
                Dim dv As DataView = New DataView(_dtRec)
                ' The DataView sorts the rows and ToTable copies them in that order. Binding the
                ' copy keeps the newest plans at the top.
                dv.Sort = " DPD_FDATE DESC, DPD_TDATE DESC"
                Dim Dt1 As DataTable = dv.ToTable()
                If Dt1.Rows.Count > 0 Then
                    RptPlanList.DataSource = Dt1
                    RptPlanList.DataBind()
                    _dtRec.Dispose()
                    _dtEmpRec.Dispose()

                Else
                    RptPlanList.DataSource = Dt1
                    RptPlanList.DataBind()
                    genFn.RunScript(Me, "$('#divPrintSche').hide();", False)
                    genFn.RunScript(Me, "ShowError('Warning','no data found');", True)
                End If

            Else
                RptPlanList.DataSource = Nothing
                RptPlanList.DataBind()
                genFn.RunScript(Me, "$('#divPrintSche').hide();", False)
                genFn.RunScript(Me, "ShowError('Warning','No data found');", True)
            End If

            ' Reopens the schedule panel on the client after the postback has re-rendered the
            ' page.
            RunScript("$('#NewScheduleDiv').show();")

        Catch ex As Exception
            genFn.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            genFn.RunScript(Me, "$('#divPrintSche').hide();", False)
            genFn.RunScript(Me, "ShowError('Error','Failed to search duty plan...... " & HttpUtility.JavaScriptStringEncode(ex.Message) & "');", True)
        Finally
            ' Uses the _genFn field rather than the local genFn, so it depends on the field still
            ' holding its per-request instance.
            _genFn.RunScript(Me, " $('#LeftSelDivLS').hide();", True)
            _genFn.RunScript(Me, " $('#LeftSelDivBS').hide();", True)
            _genFn.RunScript(Me, " $('#DutyPlaenDiv').show();", True)
            bllduty = Nothing
        End Try

    End Sub
    'for save button click functionality
    Protected Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim genFn As New GenFunction
        Dim cleaningRequest As New CleaningRequestDto
        Dim dtCleaned As DateTime
        Dim _reqDate As DateTime
        Dim bllHouse As New HouseKeepingBLL
        Dim bSave As Boolean = False
        Dim sCleanedDate As String

        With cleaningRequest
            ' Needs both the visible employee text and the hidden code. Text typed without picking
            ' from the list leaves hidEmployee empty and is rejected.
            If txtEmpId.Value.Trim.Length > 0 And hidEmployee.Value.Trim.Length > 0 Then
                .sEmpId = hidEmployee.Value.Trim
            Else
                ' On every validation failure, the date pickers are set up again and the popup is
                ' shown again, because the postback has re-rendered the page.
                RunScript("ShowError('Warning','Select employee from list...');")
                txtEmpId.Focus()
                RunScript("datepickerSet();")
                RunScript("ShowPopup();")
                Exit Sub
            End If

            'Requirement method 
            If txtCleanedTime.Value.Length > 0 Then
                Dim bReqStatus As Boolean = False
                ' The cleaned time must match "dd/MM/yyyy hh:mm tt", for example "05/03/2024 02:30
                ' PM". This call uses the _genFn field, not the local genFn.
                bReqStatus = _genFn.ConvertToDate(txtCleanedTime.Value, dtCleaned, "dd/MM/yyyy hh:mm tt")
                If bReqStatus = True Then
                    .dtCleanedDate = dtCleaned
                    sCleanedDate = hdnReqDate.Value
                    ' The request time is compared only when hdnReqDate is non-empty and parses.
                    ' For example, a request at 10:00 AM with a cleaned time of 09:30 AM the same
                    ' day is rejected.
                    If sCleanedDate <> "" Then
                        If _genFn.ConvertToDate(sCleanedDate, _reqDate, "dd/MM/yyyy hh:mm tt") Then
                            If (dtCleaned < _reqDate) Then
                                RunScript("ShowError('Warning','Date cannot be greater than Requested Date ');")
                                Exit Sub
                            End If
                        End If
                    End If
                Else
                    RunScript("ShowError('Warning','Invalid date format ');")
                    txtCleanedTime.Focus()
                    RunScript("datepickerSet();")
                    RunScript("ShowPopup();")
                    Exit Sub
                End If
            Else
                RunScript("ShowError('Warning','Must enter time ...');")
                txtCleanedTime.Focus()
                RunScript("datepickerSet();")
                RunScript("ShowPopup();")
                Exit Sub
            End If

            If txtCleanedBy.Value.Length > 0 Then
                ' The remark is stored in upper case.
                .sRemarks = txtCleanedBy.Value.Trim.ToUpper
            Else
                RunScript("ShowError('Warning','Must enter remark ...');")
                txtCleanedBy.Focus()
                RunScript("datepickerSet();")
                RunScript("ShowPopup();")
                Exit Sub
            End If



            ' When both a location and a room code are set, the room block below runs second and
            ' clears sCleanedLocation, so only the room is saved.
            If hidLocCodeMain.Value.Trim.Length > 0 Then
                ' multi select
                .sCleanedLocation = hidLocCodeMain.Value.Trim
                .sbedcode = ""
            End If

            If hidRomCodeMain.Value.Trim.Length > 0 Then
                'room

                .sbedcode = hidRomCodeMain.Value.Trim
                .sCleanedLocation = ""
            End If
            ' With neither a location nor a room code set, the method exits without a message and
            ' without hiding the overlay. The inner If blocks have no statements.
            If hidLocCodeMain.Value.Trim.Length > 0 Or hidRomCodeMain.Value.Trim.Length > 0 Then
                If hidLocCodeMain.Value.Trim.Length > 0 Then
                    'location
                End If
                If hidRomCodeMain.Value.Trim.Length > 0 Then
                    'room
                End If
            Else
                Exit Sub
            End If

            .cStatus = hidcLStatus.Value.Trim
        End With

        ' Session("HoCode") must be set here, because ToString on a missing value would throw
        ' outside any Try block.
        cleaningRequest.MH_CODE = Session("HoCode").ToString()
        bSave = bllHouse.updateCompleteClRequest(cleaningRequest)


        If bSave Then
            RunScript("ShowSuccess();")
            RunScript("$('#MarkCleanedDiv').hide();")
            ' The refresh branch is chosen from hidLocCodeMain. A location shows the location
            ' request list, and anything else redraws the room view for the hidden NS code and
            ' mode, with both values JavaScript-encoded.
            If hidLocCodeMain.Value.Trim.Length > 0 Then
                'location
                RunScript("locationRequest();$('#LeftSelDivBS').hide();$('#LeftSelDivLS').show();", True)
            Else
                'room
                RunScript("displayRoom('" + HttpUtility.JavaScriptStringEncode(hidNsCode.Value.Trim) + "','" + HttpUtility.JavaScriptStringEncode(hidMode.Value.Trim) + "');$('#LeftSelDivBS').show();$('#LeftSelDivLS').hide();", True)
            End If
            ' The inputs and selected codes are cleared only after a successful save, so a failed
            ' save keeps them for another attempt.
            txtCleanedBy.Value = ""
            txtCleanedTime.Value = ""
            hidRomCodeMain.Value = ""
            hidLocCodeMain.Value = ""
        Else
            RunScript("ShowError('Warning','Failed to save clean status completions ');")
            RunScript("datepickerSet();")
            RunScript("ShowPopup();")
            txtCleanedBy.Focus()
        End If
        ' Reached after both the success and the failure paths, but not after the early Exit Sub
        ' exits above.
        RunScript("$('#divOverlaymsg').hide();")
    End Sub




    ''' <summary>
    ''' Rebuilds the room list from the repeater's hidden inputs, leaving out every item whose room,
    ''' building and floor all equal the current selection. With (R1,B1,F1) and (R2,B1,F1) listed
    ''' and R1/B1/F1 selected, only R2 remains.
    ''' </summary>
    Protected Sub btnRoomRemove_Click(sender As Object, e As EventArgs) Handles btnRoomRemove.Click
        Dim dt As New DataTable
        Dim dr1 As DataRow
        Dim i As Integer
        Dim j As Integer
        Try
            dt.Columns.Add("Rcode", GetType(String))
            dt.Columns.Add("BlCode", GetType(String))
            dt.Columns.Add("FlCode", GetType(String))
            dt.Columns.Add("NsCode", GetType(String))
            With RepRmAdd
                For i = 0 To RepRmAdd.Items.Count - 1
                    dr1 = dt.NewRow()
                    Dim Rcode, Bcode, Fcode, Nscode As String
                    Rcode = CType(RepRmAdd.Items(i).FindControl("hidRcodeR"), HtmlInputHidden).Value.Trim
                    Bcode = CType(RepRmAdd.Items(i).FindControl("hidBlCodeRR"), HtmlInputHidden).Value.Trim
                    Fcode = CType(RepRmAdd.Items(i).FindControl("hidFlCodeRR"), HtmlInputHidden).Value.Trim
                    Nscode = CType(RepRmAdd.Items(i).FindControl("hidNsCodeRR"), HtmlInputHidden).Value.Trim
                    ' All three codes must match. The same room under a different building or
                    ' floor is kept.
                    If Rcode.Trim = hidRomCodeMain.Value.Trim And Bcode.Trim = hidBuildingCode.Value.Trim And Fcode.Trim = hidFloreCode.Value.Trim Then
                        j = 0
                    Else
                        dr1("Rcode") = CType(RepRmAdd.Items(i).FindControl("hidRcodeR"), HtmlInputHidden).Value.Trim
                        dr1("BlCode") = CType(RepRmAdd.Items(i).FindControl("hidBlCodeRR"), HtmlInputHidden).Value.Trim
                        dr1("FlCode") = CType(RepRmAdd.Items(i).FindControl("hidFlCodeRR"), HtmlInputHidden).Value.Trim
                        dr1("NsCode") = CType(RepRmAdd.Items(i).FindControl("hidNsCodeRR"), HtmlInputHidden).Value.Trim
                        dt.Rows.Add(dr1)
                        dt.AcceptChanges()
                    End If

                Next
            End With
            ' The remaining rows are rebound so the removed item disappears from the rendered
            ' list.
            RepRmAdd.DataSource = dt
            RepRmAdd.DataBind()

        Catch ex As Exception

        Finally
            _genFn.RunScript(Me, " $('#LeftSelDivLS').hide();", True)
            _genFn.RunScript(Me, " $('#LeftSelDivBS').hide();", True)
            _genFn.RunScript(Me, " $('#DutyPlaenDiv').show();", True)
            dt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the location list and leaves out each item whose location, building and floor match
    ''' the current selection. Duplicate matching entries are all removed together.
    ''' </summary>
    Protected Sub btnLocationRemove_Click(sender As Object, e As EventArgs) Handles btnLocationRemove.Click
        Dim dt As New DataTable
        Dim dr1 As DataRow
        Dim i As Integer
        Dim j As Integer
        Try
            dt.Columns.Add("LocCode", GetType(String))
            dt.Columns.Add("BlCode", GetType(String))
            dt.Columns.Add("FlCode", GetType(String))
            With RepLocAdd
                For i = 0 To RepLocAdd.Items.Count - 1
                    dr1 = dt.NewRow()
                    Dim LocCode, Bcode, Fcode As String
                    LocCode = CType(RepLocAdd.Items(i).FindControl("hidLocCodeR"), HtmlInputHidden).Value.Trim
                    Bcode = CType(RepLocAdd.Items(i).FindControl("hidBlCodeLR"), HtmlInputHidden).Value.Trim
                    Fcode = CType(RepLocAdd.Items(i).FindControl("hidFlCodeLR"), HtmlInputHidden).Value.Trim
                    If LocCode.Trim = hidLocCodeMain.Value.Trim And Bcode.Trim = hidBuildingCode.Value.Trim And Fcode.Trim = hidFloreCode.Value.Trim Then
                        j = 0
                    Else
                        dr1("LocCode") = CType(RepLocAdd.Items(i).FindControl("hidLocCodeR"), HtmlInputHidden).Value.Trim
                        dr1("BlCode") = CType(RepLocAdd.Items(i).FindControl("hidBlCodeLR"), HtmlInputHidden).Value.Trim
                        dr1("FlCode") = CType(RepLocAdd.Items(i).FindControl("hidFlCodeLR"), HtmlInputHidden).Value.Trim
                        dt.Rows.Add(dr1)
                        dt.AcceptChanges()
                    End If

                Next
            End With
            RepLocAdd.DataSource = dt
            RepLocAdd.DataBind()

        Catch ex As Exception

        Finally
            _genFn.RunScript(Me, " $('#LeftSelDivLS').hide();", True)
            _genFn.RunScript(Me, " $('#LeftSelDivBS').hide();", True)
            _genFn.RunScript(Me, " $('#DutyPlaenDiv').show();", True)
            dt.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds the employee list and leaves out each item whose code, shift and weekly off all
    ''' match the current selection. E01 listed with shift S2 stays if S1 is selected.
    ''' </summary>
    Protected Sub btnEmpRemove_Click(sender As Object, e As EventArgs) Handles btnEmpRemove.Click

        Dim dt As New DataTable
        Dim dr1 As DataRow
        Dim i As Integer
        Dim j As Integer

        Try
            dt.Columns.Add("ECode", GetType(String))
            dt.Columns.Add("ShCode", GetType(String))
            dt.Columns.Add("WekCode", GetType(String))
            With RepEmployee
                For i = 0 To RepEmployee.Items.Count - 1
                    dr1 = dt.NewRow()
                    Dim ECode, ShCode, WekCode As String
                    ECode = CType(RepEmployee.Items(i).FindControl("hidECodeR"), HtmlInputHidden).Value.Trim
                    ShCode = CType(RepEmployee.Items(i).FindControl("hidShCodeR"), HtmlInputHidden).Value.Trim
                    WekCode = CType(RepEmployee.Items(i).FindControl("hidWekCodeR"), HtmlInputHidden).Value.Trim
                    If ECode = hidEmpCodeMain.Value.Trim And ShCode = hidShCodeMain.Value.Trim And WekCode = hidWeakCodeMain.Value.Trim Then
                        j = 0
                    Else
                        dr1("ECode") = CType(RepEmployee.Items(i).FindControl("hidECodeR"), HtmlInputHidden).Value.Trim
                        dr1("ShCode") = CType(RepEmployee.Items(i).FindControl("hidShCodeR"), HtmlInputHidden).Value.Trim
                        dr1("WekCode") = CType(RepEmployee.Items(i).FindControl("hidWekCodeR"), HtmlInputHidden).Value.Trim
                        dt.Rows.Add(dr1)
                        dt.AcceptChanges()
                    End If
                Next
            End With
            RepEmployee.DataSource = dt
            RepEmployee.DataBind()

        Catch ex As Exception

        Finally
            _genFn.RunScript(Me, " $('#LeftSelDivLS').hide();", True)
            _genFn.RunScript(Me, " $('#LeftSelDivBS').hide();", True)
            _genFn.RunScript(Me, " $('#DutyPlaenDiv').show();", True)
            dt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Registers a script through ScriptManager, so it runs on partial postbacks as well as full
    ''' ones. When addScriptTag is True, the script is wrapped in a jQuery document-ready handler.
    ''' The final True argument makes ScriptManager add the script tags itself.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional addScriptTag As Boolean = False)
        If (addScriptTag) Then
            Script = "$(document).ready(function() {   " + Script + "});"
        End If
        ' The key combines the time to the second with a value from Rnd. Each call in a request
        ' therefore gets its own key, and later scripts registered with the same type are not
        ' dropped as duplicates.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & CStr(Rnd(1500)), Script, True)
    End Sub


    ''' <summary>
    ''' Page method that returns the "HK" employees as a map from EMPCODE to EMPNAME for client-side
    ''' use.
    ''' </summary>
    <WebMethod()> _
    Public Shared Function GetEmp() As Dictionary(Of String, String)
        Dim dt As New DataTable
        Dim bllHouse As New HouseKeepingBLL
        Dim _returnValue As New Dictionary(Of String, String)

        Try
            dt = bllHouse.GetEmployee("HK", "", "")
            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    ' Dictionary.Add throws on a repeated EMPCODE. The Catch then logs the error
                    ' and the caller receives Nothing instead of a partial map.
                    _returnValue.Add(dr("EMPCODE"), dr("EMPNAME"))
                Next
            End If
            Return _returnValue
        Catch ex As Exception
            Dim _genFn As New GenFunction

            _genFn.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            Return Nothing
        End Try
    End Function


#Region "DutyPlan Method"


#Region "duty plan"
    ''' <summary>
    ''' function for save duty plan
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SaveDutyPlan() As Boolean


        Dim dtFrom As DateTime
        Dim dtTo As DateTime
        Dim dtNow As Date
        Dim _dateNo As Long

        Dim _count As Integer
        Dim _count1 As Integer
        Dim _count2 As Integer
        Dim _count3 As Integer

        '    Tempeary Datatable for Add Different Part Emp,shift,loc building,loc _floor,
        Dim dt_Emp As New DataTable
        Dim dt_Room As New DataTable
        Dim dt_Loc1 As New DataTable

        '   Original Dutyplan Detail Header Section
        Dim dr_Emp As DataRow
        Dim dr_Loc As DataRow
        Dim dr_Room As DataRow
        Dim clsDtp As New HK_DutyPlanDto
        Dim _bllduty As New HouseKeepingBLL
        Dim lstDPdtl As New List(Of Cylaza.Mediware.CAS.Core.HK_DutyPlanDetailDto)
        Dim _bRet As Boolean = False
        Dim genFn As New GenFunction

        Try
            If hidFrmDate.Value <> "" Then
                ' The button is re-enabled before throwing so the user can retry. The Catch logs
                ' the exception and shows its message.
                If (genFn.ConvertToDate(hidFrmDate.Value.Trim, dtFrom, "dd/MM/yyyy") = False) Then
                    RunScript("$('#btnSaveDutyPlan').prop( 'disabled', false );")
                    Throw New Exception("Error in From Date")
                End If
            Else
                RunScript("$('#btnSaveDutyPlan').prop( 'disabled', false );")
                genFn.RunScript(Me, "$('.txtFromDate').focus();", False)
                genFn.RunScript(Me, "ShowError('Warning','Must enter from date ');", True)
                Return False
            End If

            If hidToDate.Value <> "" Then
                If (genFn.ConvertToDate(hidToDate.Value, dtTo, "dd/MM/yyyy") = False) Then
                    RunScript("$('#btnSaveDutyPlan').prop( 'disabled', false );")
                    Throw New Exception("Error in To date")
                End If
            Else
                RunScript("$('#btnSaveDutyPlan').prop( 'disabled', false );")
                genFn.RunScript(Me, "$('#txtFromDate').focus();", False)
                genFn.RunScript(Me, "ShowError('Warning','Must enter to date ');", True)
                Return False
            End If

            ' Remarks are checked before the date order is compared, so a missing remark is
            ' reported first.
            If hidRemarks.Value.Trim.Length <= 0 Then
                genFn.RunScript(Me, "$('.txtRemarks').focus()", False)
                RunScript("$('#btnSaveDutyPlan').prop( 'disabled', false );")
                genFn.RunScript(Me, "ShowError('Warning','Must add remarks......');", True)
                Return False
            End If

            If (dtFrom > dtTo) Then
                genFn.RunScript(Me, "$('.txtToDate').focus()", False)
                RunScript("$('#btnSaveDutyPlan').prop( 'disabled', false );")
                genFn.RunScript(Me, "ShowError('Warning','From date should be less than to date......');", True)
                Return False
            End If

            ' Counts days inclusively. From the 1st to the 3rd gives DateDiff 2, plus 1, which is
            ' 3 schedule days. Because a from date after the to date was rejected above, the count
            ' here is at least 1.
            _dateNo = DateDiff(DateInterval.Day, dtFrom, dtTo) + 1

            dt_Emp.Columns.Add("ECode", GetType(String))
            dt_Emp.Columns.Add("ShCode", GetType(String))
            dt_Emp.Columns.Add("WekCode", GetType(String))

            With RepEmployee
                For _count = 0 To RepEmployee.Items.Count - 1
                    dr_Emp = dt_Emp.NewRow()
                    dr_Emp("ECode") = CType(RepEmployee.Items(_count).FindControl("hidECodeR"), HtmlInputHidden).Value.Trim
                    dr_Emp("ShCode") = CType(RepEmployee.Items(_count).FindControl("hidShCodeR"), HtmlInputHidden).Value.Trim
                    dr_Emp("WekCode") = CType(RepEmployee.Items(_count).FindControl("hidWekCodeR"), HtmlInputHidden).Value.Trim
                    dt_Emp.Rows.Add(dr_Emp)
                    dt_Emp.AcceptChanges()
                Next
            End With

            dt_Loc1.Columns.Add("LocCode", GetType(String))
            dt_Loc1.Columns.Add("BlCode", GetType(String))
            dt_Loc1.Columns.Add("FlCode", GetType(String))
            With RepLocAdd
                For _count2 = 0 To RepLocAdd.Items.Count - 1
                    dr_Loc = dt_Loc1.NewRow()
                    If CType(RepLocAdd.Items(_count2).FindControl("hidLocCodeR"), HtmlInputHidden).Value.Trim = 0 Then
                        Continue For
                    End If
                    dr_Loc("LocCode") = CType(RepLocAdd.Items(_count2).FindControl("hidLocCodeR"), HtmlInputHidden).Value.Trim
                    dr_Loc("BlCode") = CType(RepLocAdd.Items(_count2).FindControl("hidBlCodeLR"), HtmlInputHidden).Value.Trim
                    dr_Loc("FlCode") = CType(RepLocAdd.Items(_count2).FindControl("hidFlCodeLR"), HtmlInputHidden).Value.Trim
                    dt_Loc1.Rows.Add(dr_Loc)
                    dt_Loc1.AcceptChanges()
                Next
            End With

            dt_Room.Columns.Add("Rcode", GetType(String))
            dt_Room.Columns.Add("BlCode", GetType(String))
            dt_Room.Columns.Add("FlCode", GetType(String))
            dt_Room.Columns.Add("NsCode", GetType(String))
            With RepRmAdd
                For _count3 = 0 To RepRmAdd.Items.Count - 1
                    dr_Room = dt_Room.NewRow()
                    ' A room item with an empty code is skipped rather than saved.
                    If CType(RepRmAdd.Items(_count3).FindControl("hidRcodeR"), HtmlInputHidden).Value.Trim = "" Then
                        Continue For
                    End If
                    dr_Room("Rcode") = CType(RepRmAdd.Items(_count3).FindControl("hidRcodeR"), HtmlInputHidden).Value.Trim
                    dr_Room("BlCode") = CType(RepRmAdd.Items(_count3).FindControl("hidBlCodeRR"), HtmlInputHidden).Value.Trim
                    dr_Room("FlCode") = CType(RepRmAdd.Items(_count3).FindControl("hidFlCodeRR"), HtmlInputHidden).Value.Trim
                    dr_Room("NsCode") = CType(RepRmAdd.Items(_count3).FindControl("hidNsCodeRR"), HtmlInputHidden).Value.Trim
                    dt_Room.Rows.Add(dr_Room)
                    dt_Room.AcceptChanges()
                Next
            End With

            ' Without employees, nothing is saved and only the "Must add atleast one employee"
            ' warning is shown.
            If dt_Emp.Rows.Count > 0 Then


                If _dateNo = 0 Then
                    _dateNo = 1
                End If

                ' The loops nest as days, then employees, then locations or rooms. For example, 3
                ' days, 2 employees, 2 locations and 1 room give 3 × (2×2 + 2×1) = 18 detail rows.
                For _count1 = 0 To _dateNo - 1
                    dtNow = dtFrom.AddDays(_count1)
                    If dt_Loc1.Rows.Count > 0 Then

                        For j = 0 To dt_Emp.Rows.Count - 1

                            For i = 0 To dt_Loc1.Rows.Count - 1
                                Dim scheduleplan As New HK_DutyPlanDetailDto
                                With scheduleplan
                                    .ScheduleDate = dtNow
                                    .ShiftCode = dt_Emp.Rows(j)("ShCode").ToString.Trim
                                    .EmployeeCode = dt_Emp.Rows(j)("ECode").ToString.Trim
                                    .sWeakelyOff = dt_Emp.Rows(j)("WekCode").ToString.Trim
                                    ' The location code is converted with CLng, so it must hold a
                                    ' whole number.
                                    .HospLocationCode = CLng(dt_Loc1.Rows(i)("LocCode").ToString.Trim)
                                    .sBldCode = dt_Loc1.Rows(i)("BlCode").ToString.Trim
                                    .sFlCode = dt_Loc1.Rows(i)("FlCode").ToString.Trim
                                End With
                                lstDPdtl.Add(scheduleplan)
                            Next
                        Next

                    End If

                    If dt_Room.Rows.Count > 0 Then

                        For j = 0 To dt_Emp.Rows.Count - 1
                            For i = 0 To dt_Room.Rows.Count - 1
                                Dim scheduleplan1 As New HK_DutyPlanDetailDto
                                With scheduleplan1
                                    .ScheduleDate = dtNow
                                    .ShiftCode = dt_Emp.Rows(j)("ShCode").ToString.Trim
                                    .EmployeeCode = dt_Emp.Rows(j)("ECode").ToString.Trim
                                    .sWeakelyOff = dt_Emp.Rows(j)("WekCode").ToString.Trim
                                    .BedCode = dt_Room.Rows(i)("Rcode").ToString.Trim
                                    .NSCode = dt_Room.Rows(i)("NsCode").ToString.Trim
                                    .sBldCode = dt_Room.Rows(i)("BlCode").ToString.Trim
                                    .sFlCode = dt_Room.Rows(i)("FlCode").ToString.Trim
                                End With
                                lstDPdtl.Add(scheduleplan1)
                            Next
                        Next
                    End If
                Next

                ' Each radio button is tested separately. If none is checked, SheduleType keeps
                ' its default value.
                If radMonthly.Checked Then clsDtp.SheduleType = "M"c
                If radWeakely.Checked Then clsDtp.SheduleType = "W"c
                If radDaily.Checked Then clsDtp.SheduleType = "D"c
                clsDtp.DPDetailsList = lstDPdtl
                clsDtp.FromDate = dtFrom
                clsDtp.ToDate = dtTo
                clsDtp.userCode = Session("UserCode")
                clsDtp.Remarks = hidRemarks.Value.Trim.ToUpper
                ' Formats today's date and parses it back, which drops the time of day. The result
                ' goes into EditDate, reusing dtNow now that the loop has finished with it.
                If (genFn.ConvertToDate(DateTime.Now.ToString("dd/MM/yyyy"), dtNow, "dd/MM/yyyy") = False) Then
                    Throw New Exception("Error in Now Date date")
                End If
                clsDtp.EditDate = dtNow


                If dt_Emp.Rows.Count > 0 Then
                    Dim dtemp1 As New DataTable
                    Dim dt2 As New DataTable
                    Dim strWhr As String = ""


                    ' One clash query per employee. It finds rows with the same shift and employee
                    ' whose TRUNC(DPD_SDATE) lies inside the new range. For example, E01 on shift
                    ' S1 already planned within the range counts as a clash.
                    For i = 0 To dt_Emp.Rows.Count - 1

                        strWhr = " AND HK_DUTYPLANDETL.SH_CODE='" & dt_Emp.Rows(i)("ShCode").ToString.Trim.Replace("'", "''") & "' AND HK_DUTYPLANDETL.EM_CODE='" & (dt_Emp.Rows(i)("ECode").ToString.Trim.Replace("'", "''")) & "' AND  TRUNC(DPD_SDATE) BETWEEN TO_DATE ('" & dtFrom.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "',  'dd/MM/yyyy')  And TO_DATE ('" & dtTo.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "',  'dd/MM/yyyy')  "
                        If hidMode.Value = "E" Then
                            ' In edit mode, rows of the plan being edited are excluded, so its own
                            ' earlier details are not reported as clashes.
                            strWhr = strWhr & " and HK_DUTYPLANDETL.DP_SLNO <>'" & hidDpslno1.Value.Trim.Replace("'", "''") & "'"
                        End If
                        ' Merge gathers each query's rows into one table. The first merge also
                        ' copies in the column schema.
                        dtemp1.Merge(_bllduty.RetriveEmployeExistsDate(strWhr))

                    Next
                    ' ToTable(True) keeps distinct rows across all columns, so identical clash
                    ' rows from different queries are listed only once in the message.
                    dt2 = dtemp1.DefaultView.ToTable(True)
                    If dt2.Rows.Count > 0 Then


                        RunScript("$('#btnSaveDutyPlan').prop( 'disabled', false);", True)
                        genFn.RunScript(Me, "$('.txtFromDate').focus();", False)
                        Dim strMsg As String = "ShowError('Error','"
                        strMsg = strMsg & " Date between " & dtFrom.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) & " - " & dtTo.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) & " "
                        For i = 0 To dt2.Rows.Count - 1
                            strMsg = strMsg & HttpUtility.JavaScriptStringEncode(dt2.Rows(i)("SHC_NAME").ToString) & "- shift is already alloted to " & HttpUtility.JavaScriptStringEncode(dt2.Rows(i)("EMC_NAME").ToString) & " and "
                        Next
                        ' Each entry ends with " and ". Removing the last four characters drops
                        ' the final "and " and leaves a trailing space.
                        strMsg = strMsg.Substring(0, strMsg.Length - 4)
                        strMsg = strMsg & "');"

                        genFn.RunScript(Me, strMsg, True)

                        dt2.Dispose()
                        dtemp1.Dispose()
                        Return False
                    End If

                End If


                ' At least one location or room row is needed. Otherwise no save is attempted and
                ' a warning is shown.
                If dt_Loc1.Rows.Count > 0 Or dt_Room.Rows.Count > 0 Then
                    If hidMode.Value = "E" Then
                        ' In edit mode the serial number comes from hidDpslno1. CLng throws on
                        ' non-numeric text, and the Catch reports the error.
                        clsDtp.SerialNo = CLng(hidDpslno1.Value.Trim)
                        _bRet = _bllduty.SaveDutyPlan(clsDtp, "E")
                    Else
                        _bRet = _bllduty.SaveDutyPlan(clsDtp, "N")
                    End If

                    If _bRet = True Then


                        RunScript("$('#btnSaveDutyPlan').prop( 'disabled', false );", True)

                        RunScript("$('.cssFloor').hide();")
                        RunScript("$('.txtFromDate').val('');")
                        RunScript("$('.txtToDate').val('');")
                        RunScript("$('.txtRemarks').val('');")


                        ' After a save, client clicks reopen the duty-plan menu and a new
                        ' schedule. The plan list is reloaded unfiltered and the editors are
                        ' emptied.
                        RunScript("$('#mnuDutyPlan').click();")
                        RunScript("$('#btnNewSchedule').click();")
                        PlanListRepeaterLoad()
                        RepeaterClear()

                        _bllduty = Nothing

                        If hidMode.Value = "E" Then
                            RunScript("$('#btnSaveDutyPlan').prop( 'disabled', false);", True)
                            RunScript("ShowError('Info','Data updated successfully ');", True)
                            ' hidMode is reset so that the next save from this form is treated as
                            ' a new plan.
                            hidMode.Value = ""
                        Else
                            RunScript("ShowError('Info','Data saved successfully ');", True)
                            hidMode.Value = ""
                        End If
                    Else
                        RunScript("$('#btnSaveDutyPlan').prop( 'disabled', false );")
                        genFn.RunScript(Me, "ShowError('Warning','Failed to save duty plan ');", True)
                    End If

                Else
                    RunScript("$('#btnSaveDutyPlan').prop( 'disabled', false );")
                    genFn.RunScript(Me, "ShowError('Warning','Must enter atleast one location or room category ');", True)
                End If
            Else
                genFn.RunScript(Me, "ShowError('Warning','Must add atleast one employee ');", True)
                genFn.RunScript(Me, "$('.cmbEmployee').focus()", False)
            End If
            ' Reached on the paths that neither returned early nor threw. Exit Try then leaves for
            ' the Finally.
            RunScript("$('#btnSaveDutyPlan').prop( 'disabled', false );")
            Exit Try
        Catch ex As Exception
            genFn.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            RunScript("$('#btnSaveDutyPlan').prop( 'disabled', false );")
            genFn.RunScript(Me, "ShowError('Error','Error occured  to save duty plan...... " & HttpUtility.JavaScriptStringEncode(ex.Message) & "');", True)
            _bllduty = Nothing
        Finally
            ' Uses the _genFn field and restores the panel layout on every exit path, including
            ' the early Return False paths.
            _genFn.RunScript(Me, " $('#LeftSelDivLS').hide();", True)
            _genFn.RunScript(Me, " $('#LeftSelDivBS').hide();", True)
            _genFn.RunScript(Me, " $('#DutyPlaenDiv').show();", True)
            dt_Emp.Dispose()
            dt_Room.Dispose()
            dt_Loc1.Dispose()
        End Try

        Return _bRet
    End Function

    ''' <summary>
    ''' function for empty checking from date and to date difference
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ValidateHeader() As Boolean
        Dim genFn As New GenFunction
        Dim dtFrom As DateTime
        Dim dtToo As DateTime
        Dim _locMode As Boolean
        If hidFrmDate.Value.Trim.Length <= 0 Then
            genFn.RunScript(Me, "ShowError('Warning','Must enter from date ......');", True)
            genFn.RunScript(Me, "$('.txtFromDate').focus()", False)
            _locMode = True
            Return _locMode
        End If

        If hidRemarks.Value.Trim.Length <= 0 Then
            genFn.RunScript(Me, "ShowError('Warning','Must enter remarks......');", True)
            genFn.RunScript(Me, "$('.txtRemarks').focus()", False)
            _locMode = True
            Return _locMode
        End If

        ' hidToDate is not checked for emptiness before DateTime.Parse. An empty value throws
        ' FormatException, and this method does not catch it.
        Dim dtFm As DateTime = DateTime.Parse(hidFrmDate.Value.Trim)
        Dim dtTo As DateTime = DateTime.Parse(hidToDate.Value.Trim)

        If hidFrmDate.Value <> "" Then
            If (genFn.ConvertToDate(CStr(dtFm), dtFrom, "dd/MM/yyyy") = False) Then
                Throw New Exception("Invalid Transaction Date")
            End If
        End If
        If hidToDate.Value <> "" Then
            If (genFn.ConvertToDate(CStr(dtTo), dtToo, "dd/MM/yyyy") = False) Then
                Throw New Exception("Invalid Transaction Date")
            End If
        End If

        ' Both parsed dates are compared. A from date after the to date shows a warning and
        ' returns True.
        If (dtFrom > dtToo) Then
            genFn.RunScript(Me, "ShowError('Warning','From date should be less than to date......');", True)
            genFn.RunScript(Me, "$('.txtToDate').focus()", False)
            _locMode = True
        Else
            _locMode = False
        End If


        Return _locMode
    End Function


    ''' <summary>
    ''' Loads a saved plan and turns its per-day detail rows back into the four editor lists.
    ''' Distinct projections collapse the repeats created when the plan was saved.
    ''' </summary>
    Protected Sub RepeaterSetting(_dpslno As String)

        Dim genFn As New GenFunction
        Dim bllduty As New HouseKeepingBLL


        Dim dr As DataRow
        Dim dr1 As DataRow
        Dim dr2 As DataRow
        Dim dr3 As DataRow

        Dim dtdetlList As New List(Of Cylaza.Mediware.CAS.Core.HK_DutyPlanDetailDto)

        Dim dtEmp As DataTable
        Dim dtRm As DataTable


        Dim dtLoc1 As New DataTable
        Dim dtRm1 As New DataTable
        Dim dtEmp1 As New DataTable
        Dim dtBuild1 As New DataTable

        Dim dutyPlan As HK_DutyPlanDto

        Dim dtBuild As DataTable
        Dim dtLoc As DataTable


        Try

            ' The serial number is passed as trimmed text. A missing plan or failed load ends up
            ' in the Catch, which logs it.
            dutyPlan = bllduty.GetDutyPlan(_dpslno.Trim)

            For Each dutydtl As HK_DutyPlanDetailDto In dutyPlan.DPDetailsList
                dtdetlList.Add(dutydtl)
            Next


            dtEmp1.Columns.Add("ECode", GetType(String))
            dtEmp1.Columns.Add("ShCode", GetType(String))
            dtEmp1.Columns.Add("WekCode", GetType(String))

            dtLoc1.Columns.Add("LocCode", GetType(String))
            dtLoc1.Columns.Add("BlCode", GetType(String))
            dtLoc1.Columns.Add("FlCode", GetType(String))

            dtRm1.Columns.Add("Rcode", GetType(String))
            dtRm1.Columns.Add("BlCode", GetType(String))
            dtRm1.Columns.Add("FlCode", GetType(String))
            dtRm1.Columns.Add("NsCode", GetType(String))

            dtBuild1.Columns.Add("BlCode", GetType(String))
            dtBuild1.Columns.Add("FlCode", GetType(String))

            ' Each detail adds an employee row and a building/floor row. A location row is added
            ' when the location code has text. A room row is added only when both BedCode and
            ' NSCode are non-empty.
            For Each dtll As HK_DutyPlanDetailDto In dtdetlList
                'for employee
                With dtll
                    dr = dtEmp1.NewRow
                    dr("ECode") = .EmployeeCode
                    dr("ShCode") = .ShiftCode
                    dr("WekCode") = .sWeakelyOff
                    dtEmp1.Rows.Add(dr)

                    'for location
                    If .HospLocationCode.ToString.Trim.Length > 0 Then
                        dr1 = dtLoc1.NewRow
                        dr1("LocCode") = .HospLocationCode
                        dr1("BlCode") = .sBldCode
                        dr1("FlCode") = .sFlCode
                        dtLoc1.Rows.Add(dr1)
                    End If

                    'for room

                    If .BedCode.Trim.Length > 0 And .NSCode.Trim.Length > 0 Then
                        dr2 = dtRm1.NewRow
                        dr2("Rcode") = .BedCode

                        dr2("BlCode") = .sBldCode
                        dr2("FlCode") = .sFlCode
                        dr2("NsCode") = .NSCode
                        dtRm1.Rows.Add(dr2)
                    End If

                    dr3 = dtBuild1.NewRow
                    dr3("BlCode") = .sBldCode
                    dr3("FlCode") = .sFlCode
                    dtBuild1.Rows.Add(dr3)
                End With
            Next

            ' Distinct rows undo the day expansion. A plan saved with 3 days, 2 employees and 1
            ' location holds 6 details and yields 2 employee rows. An employee with two different
            ' shifts still gives two rows.
            dtBuild = dtBuild1.DefaultView.ToTable(True)
            dtEmp = dtEmp1.DefaultView.ToTable(True)
            dtLoc = dtLoc1.DefaultView.ToTable(True)
            dtRm = dtRm1.DefaultView.ToTable(True)

            ' An empty table is bound when there are no rows, so items left over from an earlier
            ' selection are cleared.
            If dtEmp.Rows.Count > 0 Then
                RepEmployee.DataSource = dtEmp
                RepEmployee.DataBind()
            Else
                RepEmployee.DataSource = New DataTable
                RepEmployee.DataBind()
            End If

            If dtLoc.Rows.Count > 0 Then
                RepLocAdd.DataSource = dtLoc
                RepLocAdd.DataBind()
            Else
                RepLocAdd.DataSource = New DataTable
                RepLocAdd.DataBind()
            End If

            If dtRm.Rows.Count > 0 Then
                RepRmAdd.DataSource = dtRm
                RepRmAdd.DataBind()
            Else
                RepRmAdd.DataSource = New DataTable
                RepRmAdd.DataBind()
            End If
            If dtBuild.Rows.Count > 0 Then

                ReptTemp.DataSource = dtBuild
                ReptTemp.DataBind()

            Else

                ReptTemp.DataSource = New DataTable
                ReptTemp.DataBind()

            End If
            dtBuild.Dispose()
            dtEmp.Dispose()
            dtLoc.Dispose()
            dtRm.Dispose()

        Catch ex As Exception
            genFn.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            genFn.RunScript(Me, "ShowError('Error','Error occured  to save duty plan...... " & HttpUtility.JavaScriptStringEncode(ex.Message) & "');", True)
        Finally
            _genFn.RunScript(Me, " $('#LeftSelDivLS').hide();", True)
            _genFn.RunScript(Me, " $('#LeftSelDivBS').hide();", True)
            _genFn.RunScript(Me, " $('#DutyPlaenDiv').show();", True)
            ' The working tables are disposed here, so this happens even when loading fails.
            dtBuild1.Dispose()
            dtEmp1.Dispose()
            dtLoc1.Dispose()
            dtRm1.Dispose()
            dtdetlList = Nothing
            bllduty = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Binding empty tables drops every item, so later rebuilds from hidden inputs start from
    ''' nothing.
    ''' </summary>
    Protected Sub RepeaterClear()
        RepEmployee.DataSource = New DataTable
        RepEmployee.DataBind()

        RepLocAdd.DataSource = New DataTable
        RepLocAdd.DataBind()

        RepRmAdd.DataSource = New DataTable
        RepRmAdd.DataBind()

        ReptTemp.DataSource = New DataTable
        ReptTemp.DataBind()
    End Sub
    ''' <summary>
    ''' Reloads the full plan list with employee names attached, using the same matching as the
    ''' search handlers. It has no error handling, so a failure propagates to the caller; in
    ''' SaveDutyPlan that is the Catch.
    ''' </summary>
    Protected Sub PlanListRepeaterLoad() 'click button Search Pop
        Dim strEmployees As String = ""
        Dim bllduty As New HouseKeepingBLL
        Dim _dtRec As New DataTable
        Dim _dtEmpRec As New DataTable

        RptPlanList.DataSource = Nothing
        RptPlanList.DataBind()

        _dtEmpRec = bllduty.GetEmployePlanDetail("")

        ' Empty filters return every plan, so any filters the user applied earlier are dropped
        ' after a save.
        _dtRec = bllduty.GetDutyPlanList("", "")
        ' add employees
        _dtRec.Columns.Add("Employees")

        For Each dr As DataRow In _dtRec.Rows
            'run for schedule employees
            For Each dr1 As DataRow In _dtEmpRec.Rows
                If dr("DP_SLNO") = dr1("DP_SLNO") Then
                    strEmployees = strEmployees & dr1("EMC_NAME").ToString.Trim & ","
                End If
            Next
            dr("Employees") = strEmployees.TrimEnd(",")
            strEmployees = ""
            _dtRec.AcceptChanges()
        Next

        RptPlanList.DataSource = _dtRec
        RptPlanList.DataBind()

    End Sub
#End Region


#End Region
    ''' <summary>
    ''' Page method that looks up an outlet's description, saves the code and name in session, and
    ''' returns label markup for the outlet panel.
    ''' </summary>
    <WebMethod()> _
    Public Shared Function SetOutLet(sOutLetCode As String) As String
        Dim bllHouse As New HouseKeepingBLL
        Dim dtOutLets As DataTable
        Dim drOutlet() As DataRow
        Dim idOutLetname As New System.Text.StringBuilder
        ' The outlet list is filtered by "HK" and the head-office code kept in session.
        dtOutLets = bllHouse.GetHKoutlets("HK", HttpContext.Current.Session("HoCode"))

        Dim sOutLet As String = ""
        ' DataTable.Select takes a filter expression, so single quotes in the code are doubled to
        ' keep them inside the OU_CODE literal.
        drOutlet = dtOutLets.Select("OU_CODE='" & sOutLetCode.Replace("'", "''") & "'")

        If drOutlet.Length > 0 Then
            sOutLet = drOutlet(0)("OUC_DESC").ToString
            idOutLetname.AppendLine("<label class='DropDownPanel' style=''>" + sOutLet + "</label>")
        Else
            ' An unknown code gets the "Click here to select outlet" prompt instead of a name.
            idOutLetname.AppendLine("<label class='DropDownPanel' style=''>Click here to select outlet</label>")
        End If

        ' The code is stored in session even when no outlet matched, and the stored name is then
        ' an empty string.
        HttpContext.Current.Session("IndentOutletCode") = sOutLetCode
        HttpContext.Current.Session("IndentOutletName") = sOutLet
        Return idOutLetname.ToString
    End Function
End Class
