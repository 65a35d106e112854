Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    ''' <summary>
    ''' Page class for ~/HK/HouseKeepingHome.aspx. It builds the controls for the master page's two
    ''' content placeholders. MasterHead receives only rendered script text, with session values,
    ''' dates and control ids spliced in. DoctorContentPlaceHolder receives a search form, a plan
    ''' list repeater, an entry form, and many hidden buttons and fields that script drives. The
    ''' control fields the build methods assign are not declared here, so they come from the
    ''' inherited HK_HouseKeepingHome. IRequiresSessionState makes Session readable while the head
    ''' script is rendered.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class hk_housekeepinghome_aspx
        Inherits Global.HK_HouseKeepingHome
        Implements Global.System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Shared by every instance in the application domain. It guards the one-time filling of
        ''' the two fields below. It is read in the constructor and set only after both fields are
        ''' assigned.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the page's single string resource block. FrameworkInitialize hands it to
        ''' SetStringResourcePointer, and every WriteUTF8ResourceString and
        ''' CreateResourceBasedLiteralControl offset in this class indexes into it.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped list of files the page depends on. It is built once in the constructor and
        ''' attached to each new instance by AddWrappedFileDependencies in FrameworkInitialize.
        ''' </summary>
        Private Shared __fileDependencies As Object

        ''' <summary>
        ''' A new page instance is constructed for every request. The shared setup inside the If
        ''' runs only for the first instance, while the rest of the constructor runs each time.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Sub New()
            ' This path is the page's own entry in the dependency list below, at index 0. If the
            ' page is moved, both values must change together.
            Me.AppRelativeVirtualPath = "~/HK/HouseKeepingHome.aspx"
            ' The shared fields are filled once per application domain, by the first instance
            ' constructed. Later requests reuse the same resource block and dependency list.
            If Not __initialized Then
                ' Reads the resource block once. All later instances reuse this object rather than
                ' reading it again.
                __stringResource = Me.ReadStringResource()
                ' dependencies(7) declares eight elements, indexes 0 to 7, all filled below.
                ' Adding a file means raising the bound as well.
                Dim dependencies(7) As String
                ' Each path is app-relative with "~". Together the entries cover the page, the
                ' master, and two user controls, each paired with its code file.
                dependencies(0) = "~/HK/HouseKeepingHome.aspx"
                ' The master page and its code file are listed because the content templates below
                ' are applied through that master, so a change there must rebuild this page.
                dependencies(1) = "~/HK/HouseKeepingHome.master"
                dependencies(2) = "~/HK/HouseKeepingHome.master.vb"
                ' Alerts and ToolBar are listed with their code files, so editing either the
                ' markup or the code of a control triggers a rebuild of this page.
                dependencies(3) = "~/UIComponents/Alerts.ascx"
                dependencies(4) = "~/UIComponents/Alerts.ascx.vb"
                dependencies(5) = "~/UIComponents/ToolBar.ascx"
                dependencies(6) = "~/UIComponents/ToolBar.ascx.vb"
                dependencies(7) = "~/HK/HouseKeepingHome.aspx.vb"
                ' The wrapped list makes ASP.NET recompile the page when any listed file changes,
                ' including the master page and both user controls with their code files.
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                ' The flag is set last. If ReadStringResource or GetWrappedFileDependencies throws
                ' first, the flag stays False and the next instance tries the whole setup again.
                __initialized = True
            End If
            ' ScriptTimeout is in seconds, so 30000000 lets a request run about 347 days (30000000
            ' / 86400). It sits outside the initialization check, so it is applied on every
            ' request.
            Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' This override applies to the whole page class, including any handlers in
        ''' HK_HouseKeepingHome whose names follow the Page_Event pattern.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                ' Returning False means handlers such as Page_Load are not wired up by method
                ' name. The code-behind has to attach them with Handles or AddHandler.
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Builds the MasterHead content. It adds no child controls, so everything that appears in
        ''' that placeholder comes from __RenderContent1.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControlContent1(ByVal __ctrl As Control)
            ' Replaces the normal child rendering of this content control with __RenderContent1,
            ' which writes straight to the output.
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__RenderContent1))
        End Sub

        ''' <summary>
        ''' parameterContainer is not used here. Every server value comes from Session,
        ''' DateTime.Today, or the ClientID of controls built by __BuildControlContent2. That
        ''' content template therefore has to be instantiated before rendering starts, as it is once
        ''' the master page applies both templates.
        ''' </summary>
        Private Sub __RenderContent1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            ' Static script text is written from the page's string resource by offset and length,
            ' with server values spliced in between. The chunks are contiguous: this one covers 0
            ' to 1160, the next starts at 1160, and 1160 plus 8284 gives 9444 for the one after.
            ' Changing an offset or length without moving the resource shifts every later chunk
            ' out of line.
            Me.WriteUTF8ResourceString(__w, 0, 1160, True)
            ' OutletCode is written straight into a quoted script string and tested by length.
            ' When the session key is absent nothing is written, so the script sees an empty
            ' string, the length test fails and SetOutLets is not called.
            __w.Write(Session("OutletCode"))
            ' This literal closes the quoted string that the first chunk opened and starts a
            ' SetOutLets call with a new quoted argument. The next line fills that argument with
            ' the same session value.
            __w.Write("'.length != 0) {" & vbCrLf & "                SetOutLets('")
            ' The resource chunk that starts at offset 1160 must begin by closing this quoted
            ' argument. It is the same text that follows the first OutletCode write, as the inline
            ' literal above shows.
            __w.Write(Session("OutletCode"))
            ' 1160 plus 8284 ends at 9444. In this way each chunk ends just where a ClientID or
            ' other server value has to go.
            Me.WriteUTF8ResourceString(__w, 1160, 8284, True)
            ' ClientID is read at render time, so the script gets the id the button renders with
            ' inside its naming containers. The buttons live in the other content template, and
            ' their ids change if they move or the placeholder is renamed.
            __w.Write(btnTempLocAddAll.ClientID)
            Me.WriteUTF8ResourceString(__w, 9444, 3722, True)
            ' 9444 plus 3722 is 13166, the offset used on the next line. No bytes of the block are
            ' skipped between chunks.
            __w.Write(btnTempRoomAddAll.ClientID)
            Me.WriteUTF8ResourceString(__w, 13166, 8639, True)
            ' lblLoc holds only whitespace on the server, so the head script uses this id to find
            ' the label and set its text.
            __w.Write(lblLoc.ClientID)
            ' 21805 plus 2260 is 24065, the start of the chunk that follows the two date writes.
            ' The inline literal and dates between them are not part of the resource block.
            Me.WriteUTF8ResourceString(__w, 21805, 2260, True)
            ' MMM takes the abbreviated month name of the request culture set in
            ' InitializeCulture, so this text changes with culture. DateTime.Today is the server's
            ' local date, which can differ from the browser's own date near midnight.
            __w.Write(DateTime.Today.ToString("dd MMM yyyy"))
            ' Closes the script string that received the dd MMM yyyy date and starts a jQuery
            ' value assignment to the plain element txtSelectedDate. This element is not a server
            ' control in this class, so its id is written literally.
            __w.Write("');" & vbCrLf & "            $('#txtSelectedDate').val('")
            ' The hyphens here are literal characters, unlike "/" in a format string, so this
            ' value keeps its day-month-year hyphen shape under every culture.
            __w.Write(DateTime.Today.ToString("dd-MM-yyyy"))
            Me.WriteUTF8ResourceString(__w, 24065, 13080, True)
            ' btnAddFlorBuilding is a hidden server Button in Update1. Script that clicks it by
            ' this id causes an async postback of that panel.
            __w.Write(btnAddFlorBuilding.ClientID)
            Me.WriteUTF8ResourceString(__w, 37145, 1382, True)
            ' The ids written from here through btnSave belong to the hidden buttons in Update1.
            ' Each is written once, except where noted below.
            __w.Write(btnTempAdEmp.ClientID)
            Me.WriteUTF8ResourceString(__w, 38527, 709, True)
            __w.Write(btnTempLocAdd.ClientID)
            Me.WriteUTF8ResourceString(__w, 39236, 731, True)
            __w.Write(btnTempRoomAdd.ClientID)
            Me.WriteUTF8ResourceString(__w, 39967, 527, True)
            __w.Write(btnTempSave.ClientID)
            ' 40494 plus 1931 is 42425, the offset on the next chunk call, so the chain stays
            ' contiguous around each ClientID write.
            Me.WriteUTF8ResourceString(__w, 40494, 1931, True)
            __w.Write(btnSave.ClientID)
            Me.WriteUTF8ResourceString(__w, 42425, 1110, True)
            ' btnRepeaterClear's ClientID is written five times in this method, each inside a
            ' separate selector. They all come from the one control, so renaming it updates every
            ' selector together.
            __w.Write(btnRepeaterClear.ClientID)
            ' The handler is bound through $('body').on with a selector, so it also fires for
            ' mnuDutyPlan elements added after the page loads. It clicks the hidden clear button
            ' first, then goes on to the next step.
            __w.Write("').trigger(""click"").val();" & vbCrLf & "                $('#imgClose').click();" & vbCrLf & "            });" & vbCrLf & vbCrLf & "            //menu clck of new duty plan ///" & vbCrLf & "            $('body').on('click', '#mnuDutyPlan', '', function (e) {" & vbCrLf & "                $('#")
            ' 42425 plus 1110 is 43535, the offset on the next line. The inline literal above is
            ' therefore extra text outside the resource block, not text read from it.
            __w.Write(btnRepeaterClear.ClientID)
            Me.WriteUTF8ResourceString(__w, 43535, 1734, True)
            __w.Write(btnRepeaterClear.ClientID)
            ' The same pattern again: it clicks btnRepeaterClear, then opens a second selector
            ' that the next write closes with btnSearchSchedules's id.
            __w.Write("').trigger(""click"").val();" & vbCrLf & "                $('#")
            ' btnSearchSchedules is an input of type button inside up1, so it does nothing on its
            ' own unless script acts on the click.
            __w.Write(btnSearchSchedules.ClientID)
            Me.WriteUTF8ResourceString(__w, 45269, 1386, True)
            __w.Write(btnRepeaterClear.ClientID)
            Me.WriteUTF8ResourceString(__w, 46655, 554, True)
            ' txtEmpId's ClientID is written four times, into four separate stretches of script
            ' between resource chunks.
            __w.Write(txtEmpId.ClientID)
            Me.WriteUTF8ResourceString(__w, 47209, 2036, True)
            __w.Write(txtEmpId.ClientID)
            Me.WriteUTF8ResourceString(__w, 49245, 604, True)
            __w.Write(txtEmpId.ClientID)
            Me.WriteUTF8ResourceString(__w, 49849, 919, True)
            __w.Write(txtEmpId.ClientID)
            Me.WriteUTF8ResourceString(__w, 50768, 2725, True)
            ' txtCleanedTime is the first field of the entry form, with tabindex 1. Script reaches
            ' it only through this id.
            __w.Write(txtCleanedTime.ClientID)
            Me.WriteUTF8ResourceString(__w, 53493, 869, True)
            ' The three remove buttons that follow are hidden Buttons in Update1. Each id is
            ' written once, between chunks that are each under a thousand bytes.
            __w.Write(btnEmpRemove.ClientID)
            Me.WriteUTF8ResourceString(__w, 54362, 852, True)
            __w.Write(btnLocationRemove.ClientID)
            Me.WriteUTF8ResourceString(__w, 55214, 907, True)
            __w.Write(btnRoomRemove.ClientID)
            Me.WriteUTF8ResourceString(__w, 56121, 1367, True)
            __w.Write(btnRepeaterClear.ClientID)
            ' After clicking btnRepeaterClear, the script clicks btnSearchTemp. That button is
            ' hidden inside updateBtnSeachDutyPlan, so the two clicks come from separate panels.
            __w.Write("').trigger(""click"").val();" & vbCrLf & "                $('#")
            __w.Write(btnSearchTemp.ClientID)
            ' 57488 plus 50418 is 107906, the start of the next chunk. This is the largest single
            ' chunk in the script.
            Me.WriteUTF8ResourceString(__w, 57488, 50418, True)
            ' btnRepeterAdd's id is written twice, with a 3989-byte chunk between the two writes.
            __w.Write(btnRepeterAdd.ClientID)
            Me.WriteUTF8ResourceString(__w, 107906, 3989, True)
            __w.Write(btnRepeterAdd.ClientID)
            ' 111895 plus 13427 ends at 125322. That is exactly where the RptPlanList header
            ' literal begins, so the head script and the body markup occupy one continuous run of
            ' the block.
            Me.WriteUTF8ResourceString(__w, 111895, 13427, True)
        End Sub

        ''' <summary>
        ''' Template method for divLoadMessage's ProgressTemplate. It runs each time the template is
        ''' instantiated into a container.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            ' The same wait message is used by UpdateProgress1's template, so the two indicators
            ' look identical when both show.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div class=""divNormalMessage"">" & vbCrLf & "                Processing.. Please Wait...</div>" & vbCrLf & "        "))
        End Sub

        ''' <summary>
        ''' Each build function follows one pattern. It creates the control, stores it in the page
        ''' field so page code can use it, sets TemplateControl to this page, then sets the
        ''' template, ID and attributes, and returns the control for the caller to add.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivLoadMessage() As UpdateProgress
            Dim progress As UpdateProgress = New UpdateProgress()
            ' The page field is assigned before the ID and template are set. Page code sees the
            ' same instance that is added to the tree.
            divLoadMessage = progress
            progress.TemplateControl = Me
            ' The template is wrapped in a CompiledTemplateBuilder, so __BuildControl__control2
            ' runs only when the progress control instantiates its template.
            progress.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control2))
            ' No AssociatedUpdatePanelID is set, so this template appears during every async
            ' postback on the page, together with UpdateProgress1 for those from Update1.
            progress.ID = "divLoadMessage"
            ' This UpdateProgress is added first in DoctorContentPlaceHolder, which is why
            ' __RenderContent2 renders it as Controls(0).
            Return progress
        End Function

        ''' <summary>
        ''' Hidden server Button in Update2. The head script finds it by ClientID and triggers its
        ''' click to clear the repeaters.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnRepeaterClear() As Button
            Dim btn As Button = New Button()
            btnRepeaterClear = btn
            btn.TemplateControl = Me
            ' Applies the page's stylesheet theme skin, if one is set. Properties set after this
            ' line take precedence over the skin.
            btn.ApplyStyleSheetSkin(Me)
            btn.ID = "btnRepeaterClear"
            ' The value is only a caption and is never seen while the button is hidden. Script
            ' locates the button by ClientID, not by value.
            DirectCast(btn, IAttributeAccessor).SetAttribute("value", "trre")
            ' HTML attribute names are case-insensitive, so "Style" acts as the style attribute
            ' and hides the button in the browser.
            DirectCast(btn, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return btn
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control3(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim ctlBtnRepeaterClear As Button = Me.__BuildControlbtnRepeaterClear()
            parser.AddParsedSubObject(ctlBtnRepeaterClear)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdate2() As UpdatePanel
            Dim panelCtrl As UpdatePanel = New UpdatePanel()
            ' Update2 holds only btnRepeaterClear, so the menu handlers in the head script can
            ' clear the repeaters with a partial postback that refreshes nothing else.
            Update2 = panelCtrl
            panelCtrl.TemplateControl = Me
            panelCtrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control3))
            panelCtrl.ID = "Update2"
            Return panelCtrl
        End Function

        ''' <summary>
        ''' Hidden plain input button placed alone in updateBtnSeachDutyPlan. The head script clicks
        ''' it right after btnRepeaterClear.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnSearchTemp() As HtmlInputButton
            Dim inputButton As HtmlInputButton = New HtmlInputButton()
            btnSearchTemp = inputButton
            inputButton.TemplateControl = Me
            ' Rendered as type button, this input does not submit the form by itself; a click does
            ' only what script attached to it does.
            DirectCast(inputButton, IAttributeAccessor).SetAttribute("type", "button")
            inputButton.ID = "btnSearchTemp"
            ' Value sets the caption to the same text as the ID. The caption is never seen,
            ' because the input is hidden.
            inputButton.Value = "btnSearchTemp"
            DirectCast(inputButton, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return inputButton
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control4(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim ctlBtnSearchTemp As HtmlInputButton = Me.__BuildControlbtnSearchTemp()
            parser.AddParsedSubObject(ctlBtnSearchTemp)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        End Sub

        ''' <summary>
        ''' Holds only btnSearchTemp. A partial update of this panel re-renders that single button
        ''' and nothing else.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlupdateBtnSeachDutyPlan() As UpdatePanel
            Dim panelCtrl As UpdatePanel = New UpdatePanel()
            updateBtnSeachDutyPlan = panelCtrl
            panelCtrl.TemplateControl = Me
            ' ContentTemplate built by __BuildControl__control4, which wraps btnSearchTemp in
            ' whitespace literals.
            panelCtrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control4))
            panelCtrl.ID = "updateBtnSeachDutyPlan"
            Return panelCtrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control5(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div class=""divNormalMessage"">" & vbCrLf & "                Processing.. Please Wait...</div>" & vbCrLf & "        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdateProgress1() As UpdateProgress
            ' Added fourth in DoctorContentPlaceHolder, so __RenderContent2 renders it as
            ' Controls(3), right before Update1.
            Dim progress As UpdateProgress = New UpdateProgress()
            UpdateProgress1 = progress
            progress.TemplateControl = Me
            progress.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control5))
            progress.ID = "UpdateProgress1"
            ' This indicator appears only during async postbacks from Update1, where the hidden
            ' action buttons live.
            progress.AssociatedUpdatePanelID = "Update1"
            Return progress
        End Function

        ''' <summary>
        ''' First of thirteen hidden Buttons that __BuildControl__control6 adds to Update1. Each
        ''' one's ClientID is spliced into the head script.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnAddFlorBuilding() As Button
            Dim btn As Button = New Button()
            btnAddFlorBuilding = btn
            btn.TemplateControl = Me
            btn.ApplyStyleSheetSkin(Me)
            btn.ID = "btnAddFlorBuilding"
            DirectCast(btn, IAttributeAccessor).SetAttribute("value", "Add Buton click in the duty plan")
            ' Hidden with display:none rather than Visible=False, because a server control with
            ' Visible=False renders nothing and script would have nothing to click.
            DirectCast(btn, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return btn
        End Function

        ''' <summary>
        ''' Like the other hidden buttons in Update1, this button is reached only by the ClientID
        ''' that __RenderContent1 writes into the head script.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnTempSave() As Button
            Dim btn As Button = New Button()
            btnTempSave = btn
            btn.TemplateControl = Me
            btn.ApplyStyleSheetSkin(Me)
            btn.ID = "btnTempSave"
            ' The value attribute sets the caption, which is hidden, so it has no effect on what
            ' the user sees.
            DirectCast(btn, IAttributeAccessor).SetAttribute("value", "btnTempSave")
            DirectCast(btn, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return btn
        End Function

        ''' <summary>
        ''' Hidden Button in Update1. The head script reaches it through the ClientID written
        ''' between the chunks at 37145 and 38527.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnTempAdEmp() As Button
            Dim btn As Button = New Button()
            btnTempAdEmp = btn
            btn.TemplateControl = Me
            btn.ApplyStyleSheetSkin(Me)
            btn.ID = "btnTempAdEmp"
            DirectCast(btn, IAttributeAccessor).SetAttribute("value", "btnTempAdEmp")
            DirectCast(btn, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return btn
        End Function

        ''' <summary>
        ''' Hidden Button in Update1. Its ClientID follows btnTempAdEmp's in the head script.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnTempLocAdd() As Button
            Dim btn As Button = New Button()
            btnTempLocAdd = btn
            btn.TemplateControl = Me
            btn.ApplyStyleSheetSkin(Me)
            btn.ID = "btnTempLocAdd"
            DirectCast(btn, IAttributeAccessor).SetAttribute("value", "btnTempLocAdd")
            DirectCast(btn, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return btn
        End Function

        ''' <summary>
        ''' Hidden Button in Update1. Its ClientID is the first one written into the head script,
        ''' right after the OutletCode block.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnTempLocAddAll() As Button
            Dim btn As Button = New Button()
            btnTempLocAddAll = btn
            btn.TemplateControl = Me
            btn.ApplyStyleSheetSkin(Me)
            btn.ID = "btnTempLocAddAll"
            DirectCast(btn, IAttributeAccessor).SetAttribute("value", "btnTempLocAddAll")
            DirectCast(btn, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return btn
        End Function

        ''' <summary>
        ''' Hidden Button in Update1. Its ClientID follows btnTempLocAdd's in the head script.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnTempRoomAdd() As Button
            Dim btn As Button = New Button()
            btnTempRoomAdd = btn
            btn.TemplateControl = Me
            btn.ApplyStyleSheetSkin(Me)
            btn.ID = "btnTempRoomAdd"
            DirectCast(btn, IAttributeAccessor).SetAttribute("value", "btnTempRoomAdd")
            DirectCast(btn, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return btn
        End Function

        ''' <summary>
        ''' Hidden Button in Update1. Its ClientID is written second in the head script, after
        ''' btnTempLocAddAll's.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnTempRoomAddAll() As Button
            Dim btn As Button = New Button()
            btnTempRoomAddAll = btn
            btn.TemplateControl = Me
            btn.ApplyStyleSheetSkin(Me)
            btn.ID = "btnTempRoomAddAll"
            DirectCast(btn, IAttributeAccessor).SetAttribute("value", "btnTempRoomAddAll")
            DirectCast(btn, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return btn
        End Function

        ''' <summary>
        ''' Hidden Button in Update1. Its ClientID is written twice, near the end of the head
        ''' script.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnRepeterAdd() As Button
            Dim btn As Button = New Button()
            btnRepeterAdd = btn
            btn.TemplateControl = Me
            btn.ApplyStyleSheetSkin(Me)
            btn.ID = "btnRepeterAdd"
            DirectCast(btn, IAttributeAccessor).SetAttribute("value", "btnRepeterAdd")
            DirectCast(btn, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return btn
        End Function

        ''' <summary>
        ''' The remove buttons for employees, locations and rooms follow one another in both the
        ''' head script and Update1's child order.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnEmpRemove() As Button
            Dim btn As Button = New Button()
            btnEmpRemove = btn
            btn.TemplateControl = Me
            btn.ApplyStyleSheetSkin(Me)
            btn.ID = "btnEmpRemove"
            DirectCast(btn, IAttributeAccessor).SetAttribute("value", "btnEmpRemove")
            DirectCast(btn, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return btn
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnLocationRemove() As Button
            Dim btn As Button = New Button()
            btnLocationRemove = btn
            btn.TemplateControl = Me
            btn.ApplyStyleSheetSkin(Me)
            btn.ID = "btnLocationRemove"
            DirectCast(btn, IAttributeAccessor).SetAttribute("value", "btnLocationRemove")
            DirectCast(btn, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return btn
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnRoomRemove() As Button
            Dim btn As Button = New Button()
            btnRoomRemove = btn
            btn.TemplateControl = Me
            btn.ApplyStyleSheetSkin(Me)
            btn.ID = "btnRoomRemove"
            DirectCast(btn, IAttributeAccessor).SetAttribute("value", "btnRoomRemove")
            DirectCast(btn, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return btn
        End Function

        ''' <summary>
        ''' Last hidden Button in Update1. Its ClientID is written after btnTempSave's in the head
        ''' script.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnSave() As Button
            Dim btn As Button = New Button()
            btnSave = btn
            btn.TemplateControl = Me
            btn.ApplyStyleSheetSkin(Me)
            btn.ID = "btnSave"
            DirectCast(btn, IAttributeAccessor).SetAttribute("value", "btnRoomRemove")
            DirectCast(btn, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return btn
        End Function

        ''' <summary>
        ''' Unlike the page-level hidden fields, this one has no class and sits inside Update1, so
        ''' each async postback of that panel sends its value back to the browser.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnLocationCode() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hdnLocationCode = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnLocationCode"
            Return hidden
        End Function

        ''' <summary>
        ''' Same placement as hdnLocationCode: inside Update1 and without a class attribute.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnAllRoomCode() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hdnAllRoomCode = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnAllRoomCode"
            Return hidden
        End Function

        ''' <summary>
        ''' Runs once per ReptTemp row when the item template is instantiated, so each row gets its
        ''' own hidden field instance.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            ' Controls built inside an item template get no page field. Code-behind reaches each
            ' row's copy through FindControl on the RepeaterItem with this ID. The ID repeats in
            ' every row, but the RepeaterItem naming container keeps the rendered ids distinct.
            hidden.ID = "hidBlRpCode"
            ' The handler runs only when DataBind reaches this control. On a postback without
            ' rebinding, the Repeater rebuilds its rows from view state and the field keeps its
            ' posted value.
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control8
            Return hidden
        End Function

        ''' <summary>
        ''' Data-binding handler for the BlCode field in ReptTemp rows. It finds the row through
        ''' BindingContainer and writes the column value into the hidden field.
        ''' </summary>
        Public Sub __DataBinding__control8(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            ' BindingContainer is the RepeaterItem because the item template is instantiated
            ' inside it. This cast fails if the control is moved into a different kind of
            ' templated container.
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' DataItem is indexed by column name through late binding, so each data item must
            ' support a string indexer, as a DataRowView does. A missing column throws during
            ' DataBind; a DBNull value becomes an empty string.
            target.Value = Convert.ToString(item.DataItem("BlCode"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Second hidden field in each ReptTemp row. It has the same structure as hidBlRpCode but
        ''' reads the FlCode column.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidFlRpCode"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control9
            Return hidden
        End Function

        ''' <summary>
        ''' Each ReptTemp row with BlCode "B1" and FlCode "F2" renders two hidden inputs whose
        ''' values are "B1" and "F2".
        ''' </summary>
        Public Sub __DataBinding__control9(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(item.DataItem("FlCode"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Item template of ReptTemp. Each row holds only two hidden inputs and whitespace, so the
        ''' repeater renders no visible markup.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control7(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim ctlBlRpCode As HtmlInputHidden = Me.__BuildControl__control8()
            parser.AddParsedSubObject(ctlBlRpCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim ctlFlRpCode As HtmlInputHidden = Me.__BuildControl__control9()
            parser.AddParsedSubObject(ctlFlRpCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        End Sub

        ''' <summary>
        ''' ReptTemp has only an ItemTemplate. With an empty data source it renders nothing at all.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlReptTemp() As Repeater
            Dim rpt As Repeater = New Repeater()
            ReptTemp = rpt
            rpt.TemplateControl = Me
            rpt.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control7))
            rpt.ID = "ReptTemp"
            Return rpt
        End Function

        ''' <summary>
        ''' RepEmployee row field for the ECode column. Page code finds it in each row by the ID
        ''' hidECodeR.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidECodeR"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control11
            Return hidden
        End Function

        Public Sub __DataBinding__control11(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(item.DataItem("ECode"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' RepEmployee row field for ShCode. Its ID hidShCodeR must match the FindControl lookup
        ''' used in page code.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidShCodeR"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control12
            Return hidden
        End Function

        Public Sub __DataBinding__control12(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(item.DataItem("ShCode"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' RepEmployee row field for WekCode, built in the same way as the two fields before it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidWekCodeR"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control13
            Return hidden
        End Function

        Public Sub __DataBinding__control13(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(item.DataItem("WekCode"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Item template of RepEmployee, with three hidden fields per row in the order ECode,
        ''' ShCode, WekCode.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim ctlECode As HtmlInputHidden = Me.__BuildControl__control11()
            parser.AddParsedSubObject(ctlECode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim ctlShCode As HtmlInputHidden = Me.__BuildControl__control12()
            parser.AddParsedSubObject(ctlShCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim ctlWekCode As HtmlInputHidden = Me.__BuildControl__control13()
            parser.AddParsedSubObject(ctlWekCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        End Sub

        ''' <summary>
        ''' RepEmployee, like the other three repeaters in Update1, has only an ItemTemplate and
        ''' produces no visible output.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlRepEmployee() As Repeater
            Dim rpt As Repeater = New Repeater()
            RepEmployee = rpt
            rpt.TemplateControl = Me
            rpt.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control10))
            rpt.ID = "RepEmployee"
            Return rpt
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidLocCodeR"
            ' Only this repeater's hidden field carries a class, so script can gather the location
            ' codes of all rows with one class selector.
            DirectCast(hidden, IAttributeAccessor).SetAttribute("class", "hidLocCode")
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control15
            Return hidden
        End Function

        Public Sub __DataBinding__control15(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(item.DataItem("LocCode"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' The BlCode column here goes into hidBlCodeLR, not hidBlRpCode as in ReptTemp. The same
        ''' column name therefore needs a different FindControl ID in each repeater.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidBlCodeLR"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control16
            Return hidden
        End Function

        Public Sub __DataBinding__control16(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(item.DataItem("BlCode"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' FlCode of a RepLocAdd row, stored under the ID hidFlCodeLR.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidFlCodeLR"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control17
            Return hidden
        End Function

        Public Sub __DataBinding__control17(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(item.DataItem("FlCode"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Item template of RepLocAdd. The first field carries the hidLocCode class, and the other
        ''' two carry none.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control14(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim ctlLocCode As HtmlInputHidden = Me.__BuildControl__control15()
            parser.AddParsedSubObject(ctlLocCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim ctlBlCode As HtmlInputHidden = Me.__BuildControl__control16()
            parser.AddParsedSubObject(ctlBlCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim ctlFlCode As HtmlInputHidden = Me.__BuildControl__control17()
            parser.AddParsedSubObject(ctlFlCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        End Sub

        ''' <summary>
        ''' RepLocAdd rows each hold a location code with its BlCode and FlCode.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlRepLocAdd() As Repeater
            Dim rpt As Repeater = New Repeater()
            RepLocAdd = rpt
            rpt.TemplateControl = Me
            rpt.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control14))
            rpt.ID = "RepLocAdd"
            Return rpt
        End Function

        ''' <summary>
        ''' RepRmAdd row field for the Rcode column, with exactly that capitalisation. DataRowView
        ''' column lookup by name ignores case, but other data item types may not.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidRcodeR"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control19
            Return hidden
        End Function

        Public Sub __DataBinding__control19(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(item.DataItem("Rcode"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' RepRmAdd's own copy of BlCode, stored under the ID hidBlCodeRR.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidBlCodeRR"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control20
            Return hidden
        End Function

        Public Sub __DataBinding__control20(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(item.DataItem("BlCode"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' RepRmAdd's copy of FlCode, stored under the ID hidFlCodeRR.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidFlCodeRR"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control21
            Return hidden
        End Function

        Public Sub __DataBinding__control21(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(item.DataItem("FlCode"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' RepRmAdd is the only repeater that binds NsCode, which goes into hidNsCodeRR.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidNsCodeRR"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control22
            Return hidden
        End Function

        Public Sub __DataBinding__control22(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(item.DataItem("NsCode"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Item template of RepRmAdd, with four hidden fields per row in the order Rcode, BlCode,
        ''' FlCode, NsCode.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control18(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim ctlRcode As HtmlInputHidden = Me.__BuildControl__control19()
            parser.AddParsedSubObject(ctlRcode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim ctlBlCode As HtmlInputHidden = Me.__BuildControl__control20()
            parser.AddParsedSubObject(ctlBlCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim ctlFlCode As HtmlInputHidden = Me.__BuildControl__control21()
            parser.AddParsedSubObject(ctlFlCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim ctlNsCode As HtmlInputHidden = Me.__BuildControl__control22()
            parser.AddParsedSubObject(ctlNsCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlRepRmAdd() As Repeater
            Dim rpt As Repeater = New Repeater()
            RepRmAdd = rpt
            rpt.TemplateControl = Me
            rpt.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control18))
            rpt.ID = "RepRmAdd"
            Return rpt
        End Function

        ''' <summary>
        ''' Content of Update1. No render delegate is set, so its children render in the order added
        ''' here: thirteen hidden buttons, two hidden fields, then the four repeaters.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control6(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim ctlBtnAddFlorBuilding As Button = Me.__BuildControlbtnAddFlorBuilding()
            parser.AddParsedSubObject(ctlBtnAddFlorBuilding)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim ctlBtnTempSave As Button = Me.__BuildControlbtnTempSave()
            parser.AddParsedSubObject(ctlBtnTempSave)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim ctlBtnTempAdEmp As Button = Me.__BuildControlbtnTempAdEmp()
            parser.AddParsedSubObject(ctlBtnTempAdEmp)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim ctlBtnTempLocAdd As Button = Me.__BuildControlbtnTempLocAdd()
            parser.AddParsedSubObject(ctlBtnTempLocAdd)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim ctlBtnTempLocAddAll As Button = Me.__BuildControlbtnTempLocAddAll()
            parser.AddParsedSubObject(ctlBtnTempLocAddAll)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim ctlBtnTempRoomAdd As Button = Me.__BuildControlbtnTempRoomAdd()
            parser.AddParsedSubObject(ctlBtnTempRoomAdd)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim ctlBtnTempRoomAddAll As Button = Me.__BuildControlbtnTempRoomAddAll()
            parser.AddParsedSubObject(ctlBtnTempRoomAddAll)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim ctlBtnRepeterAdd As Button = Me.__BuildControlbtnRepeterAdd()
            parser.AddParsedSubObject(ctlBtnRepeterAdd)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim ctlBtnEmpRemove As Button = Me.__BuildControlbtnEmpRemove()
            parser.AddParsedSubObject(ctlBtnEmpRemove)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim ctlBtnLocationRemove As Button = Me.__BuildControlbtnLocationRemove()
            parser.AddParsedSubObject(ctlBtnLocationRemove)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim ctlBtnRoomRemove As Button = Me.__BuildControlbtnRoomRemove()
            parser.AddParsedSubObject(ctlBtnRoomRemove)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim ctlBtnSave As Button = Me.__BuildControlbtnSave()
            parser.AddParsedSubObject(ctlBtnSave)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim ctlHdnLocationCode As HtmlInputHidden = Me.__BuildControlhdnLocationCode()
            parser.AddParsedSubObject(ctlHdnLocationCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim ctlHdnAllRoomCode As HtmlInputHidden = Me.__BuildControlhdnAllRoomCode()
            parser.AddParsedSubObject(ctlHdnAllRoomCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            ' The repeaters come after the buttons and hidden fields, so they render last inside
            ' Update1.
            Dim ctlReptTemp As Repeater = Me.__BuildControlReptTemp()
            parser.AddParsedSubObject(ctlReptTemp)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim ctlRepEmployee As Repeater = Me.__BuildControlRepEmployee()
            parser.AddParsedSubObject(ctlRepEmployee)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim ctlRepLocAdd As Repeater = Me.__BuildControlRepLocAdd()
            parser.AddParsedSubObject(ctlRepLocAdd)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim ctlRepRmAdd As Repeater = Me.__BuildControlRepRmAdd()
            parser.AddParsedSubObject(ctlRepRmAdd)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdate1() As UpdatePanel
            Dim panelCtrl As UpdatePanel = New UpdatePanel()
            Update1 = panelCtrl
            panelCtrl.TemplateControl = Me
            ' Everything in this panel is hidden and driven from script through ClientID. Because
            ' the buttons sit inside Update1, a click becomes a partial postback that re-renders
            ' only this panel's content, its hidden fields and repeaters included.
            panelCtrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control6))
            panelCtrl.ID = "Update1"
            Return panelCtrl
        End Function

        ''' <summary>
        ''' First of the page-level hidden fields. __RenderContent2 renders it as Controls(5) and
        ''' the following ones at consecutive indexes.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidBuildingCode() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidBuildingCode = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            ' Page-level hidden fields carry a class equal to their ID, so script can find them
            ' without the rendered id. They sit outside every UpdatePanel, so values set on them
            ' by server code during an async postback are not sent back to the browser.
            DirectCast(hidden, IAttributeAccessor).SetAttribute("class", "hidBuildingCode")
            hidden.ID = "hidBuildingCode"
            Return hidden
        End Function

        ''' <summary>
        ''' Rendered as Controls(6). The class equals the ID, as with the other page-level hidden
        ''' fields.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidFloreCode() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidFloreCode = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            DirectCast(hidden, IAttributeAccessor).SetAttribute("class", "hidFloreCode")
            hidden.ID = "hidFloreCode"
            Return hidden
        End Function

        ''' <summary>
        ''' Rendered as Controls(7). Script can select it with the hidEmpCodeMain class.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidEmpCodeMain() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidEmpCodeMain = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            DirectCast(hidden, IAttributeAccessor).SetAttribute("class", "hidEmpCodeMain")
            hidden.ID = "hidEmpCodeMain"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidShCodeMain() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidShCodeMain = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            DirectCast(hidden, IAttributeAccessor).SetAttribute("class", "hidShCodeMain")
            hidden.ID = "hidShCodeMain"
            Return hidden
        End Function

        ''' <summary>
        ''' Rendered as Controls(9). The ID and class hidWeakCodeMain are spelled differently from
        ''' the WekCode column used in RepEmployee.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidWeakCodeMain() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidWeakCodeMain = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            DirectCast(hidden, IAttributeAccessor).SetAttribute("class", "hidWeakCodeMain")
            hidden.ID = "hidWeakCodeMain"
            Return hidden
        End Function

        ''' <summary>
        ''' Rendered as Controls(10). Its class, hidLocCodeMain, differs from hidLocCode, the class
        ''' on the RepLocAdd row fields, so the two selectors do not overlap.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidLocCodeMain() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidLocCodeMain = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            DirectCast(hidden, IAttributeAccessor).SetAttribute("class", "hidLocCodeMain")
            hidden.ID = "hidLocCodeMain"
            Return hidden
        End Function

        ''' <summary>
        ''' Rendered as Controls(11), with class hidRomCodeMain.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidRomCodeMain() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidRomCodeMain = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            DirectCast(hidden, IAttributeAccessor).SetAttribute("class", "hidRomCodeMain")
            hidden.ID = "hidRomCodeMain"
            Return hidden
        End Function

        ''' <summary>
        ''' Rendered as Controls(12). This field and hidToDate are separate from the visible
        ''' txtScheFrom and txtScheTo boxes.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidFrmDate() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidFrmDate = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            DirectCast(hidden, IAttributeAccessor).SetAttribute("class", "hidFrmDate")
            hidden.ID = "hidFrmDate"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidToDate() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidToDate = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            DirectCast(hidden, IAttributeAccessor).SetAttribute("class", "hidToDate")
            hidden.ID = "hidToDate"
            Return hidden
        End Function

        ''' <summary>
        ''' Rendered as Controls(14), with class hidRemarks.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidRemarks() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidRemarks = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            DirectCast(hidden, IAttributeAccessor).SetAttribute("class", "hidRemarks")
            hidden.ID = "hidRemarks"
            Return hidden
        End Function

        ''' <summary>
        ''' Rendered as Controls(15). Its class, hidDpslno1, differs from hiddpslno, the class on
        ''' each plan row's hidden field.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidDpslno1() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidDpslno1 = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            DirectCast(hidden, IAttributeAccessor).SetAttribute("class", "hidDpslno1")
            hidden.ID = "hidDpslno1"
            Return hidden
        End Function

        ''' <summary>
        ''' Rendered as Controls(16), with class hidMode.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidMode() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidMode = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            DirectCast(hidden, IAttributeAccessor).SetAttribute("class", "hidMode")
            hidden.ID = "hidMode"
            Return hidden
        End Function

        ''' <summary>
        ''' Rendered as Controls(17). It is the page-level counterpart of the NsCode field in
        ''' RepRmAdd rows.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidNsCode() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidNsCode = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            DirectCast(hidden, IAttributeAccessor).SetAttribute("class", "hidNsCode")
            hidden.ID = "hidNsCode"
            Return hidden
        End Function

        ''' <summary>
        ''' Rendered as Controls(18). It is the only page-level hidden field without a class, so
        ''' script has to use its rendered id.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidtest() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidtest = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidtest"
            Return hidden
        End Function

        ''' <summary>
        ''' A server TextBox, so its text comes back through post data and view state. The
        ''' dd/mm/yyyy placeholder is only a hint shown in the browser.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltxtScheFrom() As TextBox
            Dim txt As TextBox = New TextBox()
            txtScheFrom = txt
            txt.TemplateControl = Me
            txt.ApplyStyleSheetSkin(Me)
            txt.ID = "txtScheFrom"
            ' Expando attributes such as placeholder are written to the rendered input exactly as
            ' given.
            DirectCast(txt, IAttributeAccessor).SetAttribute("placeholder", "dd/mm/yyyy")
            Return txt
        End Function

        ''' <summary>
        ''' Rendered as Controls(20), in the "To" cell of the search table.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltxtScheTo() As TextBox
            Dim txt As TextBox = New TextBox()
            txtScheTo = txt
            txt.TemplateControl = Me
            txt.ApplyStyleSheetSkin(Me)
            txt.ID = "txtScheTo"
            DirectCast(txt, IAttributeAccessor).SetAttribute("placeholder", "dd/mm/yyyy")
            Return txt
        End Function

        ''' <summary>
        ''' Employee filter of the search row, rendered as Controls(21) in the Employee cell.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlcmbEmpSnSearch() As DropDownList
            Dim ddl As DropDownList = New DropDownList()
            cmbEmpSnSearch = ddl
            ddl.TemplateControl = Me
            ddl.ApplyStyleSheetSkin(Me)
            DirectCast(ddl, IAttributeAccessor).SetAttribute("name", "cmbEmpSnSearch")
            DirectCast(ddl, IAttributeAccessor).SetAttribute("Style", " width:85%;")
            ddl.ID = "cmbEmpSnSearch"
            ' Being set after ApplyStyleSheetSkin, this blank class replaces any CssClass the
            ' stylesheet skin gave the list. The same holds for the other two lists.
            ddl.CssClass = " "
            Return ddl
        End Function

        ''' <summary>
        ''' Location filter, rendered as Controls(22) in the Location cell.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCmbLocationShSearch() As DropDownList
            Dim ddl As DropDownList = New DropDownList()
            CmbLocationShSearch = ddl
            ddl.TemplateControl = Me
            ddl.ApplyStyleSheetSkin(Me)
            DirectCast(ddl, IAttributeAccessor).SetAttribute("name", "CmbLocationShSearch")
            DirectCast(ddl, IAttributeAccessor).SetAttribute("Style", "width:90%; " & vbCrLf & "            max-width: 114px;")
            ddl.ID = "CmbLocationShSearch"
            ddl.CssClass = " "
            Return ddl
        End Function

        ''' <summary>
        ''' Room filter, rendered as Controls(23) in the Rooms/BED cell.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCmbRoomShSearch() As DropDownList
            Dim ddl As DropDownList = New DropDownList()
            CmbRoomShSearch = ddl
            ddl.TemplateControl = Me
            ddl.ApplyStyleSheetSkin(Me)
            DirectCast(ddl, IAttributeAccessor).SetAttribute("name", "CmbRoomShSearch")
            DirectCast(ddl, IAttributeAccessor).SetAttribute("Style", "max-width: 114px;width:85%;" & vbCrLf & "             ")
            ddl.ID = "CmbRoomShSearch"
            ddl.CssClass = " "
            Return ddl
        End Function

        ''' <summary>
        ''' Rendered as Controls(24). Its label in __RenderContent2 relies on the input's rendered
        ''' id, which comes from this ID and the placeholder name.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlchkWeekely() As CheckBox
            Dim chk As CheckBox = New CheckBox()
            chkWeekely = chk
            chk.TemplateControl = Me
            chk.ApplyStyleSheetSkin(Me)
            chk.ID = "chkWeekely"
            DirectCast(chk, IAttributeAccessor).SetAttribute("Style", "margin-left: 0px;vertical-align: bottom;")
            DirectCast(chk, IAttributeAccessor).SetAttribute("name", "chkWeekely")
            Return chk
        End Function

        ''' <summary>
        ''' Rendered as Controls(25), followed by the literal Monthly label.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlchkMonthly() As CheckBox
            Dim chk As CheckBox = New CheckBox()
            chkMonthly = chk
            chk.TemplateControl = Me
            chk.ApplyStyleSheetSkin(Me)
            chk.ID = "chkMonthly"
            DirectCast(chk, IAttributeAccessor).SetAttribute("Style", "margin-left: 0px;vertical-align:bottom; top: 0px;")
            DirectCast(chk, IAttributeAccessor).SetAttribute("name", "chkMonthly")
            Return chk
        End Function

        ''' <summary>
        ''' Rendered as Controls(26). The resource chunk at 130280 follows it directly.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlchkDaily() As CheckBox
            Dim chk As CheckBox = New CheckBox()
            chkDaily = chk
            chk.TemplateControl = Me
            chk.ApplyStyleSheetSkin(Me)
            chk.ID = "chkDaily"
            DirectCast(chk, IAttributeAccessor).SetAttribute("Style", "margin-left: 0px;vertical-align: bottom; top: 0px;")
            DirectCast(chk, IAttributeAccessor).SetAttribute("name", "chkDaily")
            Return chk
        End Function

        ''' <summary>
        ''' Search button at the top of up1. Its type is button, so pressing it submits nothing
        ''' unless script handles the click.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnSearchSchedules() As HtmlInputButton
            Dim inputButton As HtmlInputButton = New HtmlInputButton()
            btnSearchSchedules = inputButton
            inputButton.TemplateControl = Me
            DirectCast(inputButton, IAttributeAccessor).SetAttribute("type", "button")
            DirectCast(inputButton, IAttributeAccessor).SetAttribute("accesskey", "r")
            inputButton.ID = "btnSearchSchedules"
            DirectCast(inputButton, IAttributeAccessor).SetAttribute("style", "margin-left: 3%;width:100px;height:30px;" & vbCrLf & "                        top: -33px; left: 85%;")
            ' The caption names the Alt+R shortcut that the accesskey attribute above defines. If
            ' the key changes, the caption must change with it.
            inputButton.Value = "Search[Alt+R]"
            DirectCast(inputButton, IAttributeAccessor).SetAttribute("class", "NewButton")
            Return inputButton
        End Function

        ''' <summary>
        ''' Header template of RptPlanList. It holds one static literal, which has to open the table
        ''' that the footer closes.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control24(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            ' The header is a single static literal from the resource block, so it cannot show
            ' data-bound values.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(125322, 1945, True))
        End Sub

        ''' <summary>
        ''' First control in each plan row. It holds that row's DP_SLNO for script.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            hidden.ID = "hiddpslno"
            DirectCast(hidden, IAttributeAccessor).SetAttribute("class", "hiddpslno")
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control26
            Return hidden
        End Function

        Public Sub __DataBinding__control26(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Each plan row carries DP_SLNO in a hidden input with class hiddpslno, so script can
            ' read it without knowing the per-row rendered id.
            target.Value = Convert.ToString(item.DataItem("DP_SLNO"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As DataBoundLiteralControl
            ' The 11 static strings and 10 data-bound slots interleave as static 0, bound 0,
            ' static 1, bound 1, and so on up to static 10. Each bound value lands between the
            ' static strings of the same and next index. Adding a cell means raising both counts
            ' and renumbering every later slot.
            Dim literalCtrl As DataBoundLiteralControl = New DataBoundLiteralControl(11, 10)
            ' TemplateControl is set so the literal resolves against this page, as the other
            ' template controls do.
            literalCtrl.TemplateControl = Me
            literalCtrl.SetStaticString(0, vbCrLf & "                                    <td  onclick=""loadDutyPlanSchedule('")
            literalCtrl.SetStaticString(1, "');"">" & vbCrLf & "                                        ")
            literalCtrl.SetStaticString(2, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td  onclick=""loadDutyPlanSchedule('")
            literalCtrl.SetStaticString(3, "');"">" & vbCrLf & "                                        ")
            literalCtrl.SetStaticString(4, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td  onclick=""loadDutyPlanSchedule('")
            literalCtrl.SetStaticString(5, "');"">" & vbCrLf & "                                        ")
            ' The employees and remarks cells are clipped at 100 px with an ellipsis by CSS only;
            ' the full text is still in the HTML.
            literalCtrl.SetStaticString(6, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""white-space:nowrap;text-overflow:ellipsis;overflow:hidden;max-width:100px;""  onclick=""loadDutyPlanSchedule('")
            literalCtrl.SetStaticString(7, "');"">" & vbCrLf & "                                        ")
            literalCtrl.SetStaticString(8, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""white-space:nowrap;text-overflow:ellipsis;overflow:hidden;max-width:100px;""     onclick=""loadDutyPlanSchedule('")
            literalCtrl.SetStaticString(9, "');"">" & vbCrLf & "                                        ")
            literalCtrl.SetStaticString(10, vbCrLf & "                                    </td>" & vbCrLf & "                                       <td style=""text-align:right;"">" & vbCrLf & "                                        ")
            ' Without this handler the ten bound slots stay empty, and each cell renders with an
            ' empty loadDutyPlanSchedule argument.
            AddHandler literalCtrl.DataBinding, AddressOf Me.__DataBind__control27
            Return literalCtrl
        End Function

        ''' <summary>
        ''' Fills the ten slots for one plan row. For the third row with DP_SLNO 57, each onclick
        ''' reads loadDutyPlanSchedule('57') and the number cell shows 3.
        ''' </summary>
        Public Sub __DataBind__control27(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' The even slots sit inside the single-quoted argument of loadDutyPlanSchedule, one
            ' per cell. Clicking any of the first five cells passes the same DP_SLNO.
            target.SetDataBoundString(0, Convert.ToString(item.DataItem("DP_SLNO"), CultureInfo.CurrentCulture))
            ' ItemIndex is zero-based, so the first row shows 1 and the tenth shows 10. The number
            ' follows the order of the data source, not DP_SLNO, and restarts at 1 on every bind.
            target.SetDataBoundString(1, Convert.ToString(item.ItemIndex + 1, CultureInfo.CurrentCulture))
            target.SetDataBoundString(2, Convert.ToString(item.DataItem("DP_SLNO"), CultureInfo.CurrentCulture))
            ' Odd slots are visible cell text and go through HtmlEncode, so markup characters in
            ' dates, employee names or remarks display as text. Convert.ToString with
            ' CurrentCulture formats a DateTime column in the request culture's pattern. A DBNull
            ' becomes an empty cell.
            target.SetDataBoundString(3, HttpUtility.HtmlEncode(Convert.ToString(item.DataItem("DPD_FDATE"), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(4, Convert.ToString(item.DataItem("DP_SLNO"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(5, HttpUtility.HtmlEncode(Convert.ToString(item.DataItem("DPD_TDATE"), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(6, Convert.ToString(item.DataItem("DP_SLNO"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(7, HttpUtility.HtmlEncode(Convert.ToString(item.DataItem("Employees"), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(8, Convert.ToString(item.DataItem("DP_SLNO"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(9, HttpUtility.HtmlEncode(Convert.ToString(item.DataItem("DPC_REMARKS"), CultureInfo.CurrentCulture)))
        End Sub

        ''' <summary>
        ''' Edit button for a plan row. It lies inside RptPlanList in up1, so its click is an async
        ''' postback that refreshes up1.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As ImageButton
            Dim imgButton As ImageButton = New ImageButton()
            imgButton.TemplateControl = Me
            imgButton.ApplyStyleSheetSkin(Me)
            imgButton.ID = "EditShedule"
            imgButton.ToolTip = "Edit Schedule"
            ' The "~" path resolves from the application root, so this image keeps working
            ' wherever the page sits.
            imgButton.ImageUrl = "~/img/Edit.png"
            ' CommandName is compared as a string by whatever handles ItemCommand, so
            ' "EditSchedule" must match that handler exactly.
            imgButton.CommandName = "EditSchedule"
            DirectCast(imgButton, IAttributeAccessor).SetAttribute("Style", "top:2px;padding:1px;")
            DirectCast(imgButton, IAttributeAccessor).SetAttribute("class", "NewButton btnEdit")
            AddHandler imgButton.DataBinding, AddressOf Me.__DataBinding__control28
            Return imgButton
        End Function

        Public Sub __DataBinding__control28(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As ImageButton = CType(sender, ImageButton)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' CommandName EditSchedule with DP_SLNO as CommandArgument bubbles up as an
            ' ItemCommand of RptPlanList. The handler identifies the plan by the argument, not by
            ' ItemIndex, so row order does not matter.
            target.CommandArgument = Convert.ToString(item.DataItem("DP_SLNO"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Copy button for a plan row. Like the edit button, it posts back through up1.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As ImageButton
            Dim imgButton As ImageButton = New ImageButton()
            imgButton.TemplateControl = Me
            imgButton.ApplyStyleSheetSkin(Me)
            imgButton.ID = "btnCopySchedule"
            DirectCast(imgButton, IAttributeAccessor).SetAttribute("Style", "top:2px;padding:1px;")
            imgButton.ToolTip = "Copy Schedule"
            imgButton.CommandName = "Copy"
            imgButton.ImageUrl = "~/img/copy.png"
            DirectCast(imgButton, IAttributeAccessor).SetAttribute("class", "NewButton btnCopy")
            AddHandler imgButton.DataBinding, AddressOf Me.__DataBinding__control29
            Return imgButton
        End Function

        Public Sub __DataBinding__control29(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As ImageButton = CType(sender, ImageButton)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' The Copy command reaches the same ItemCommand event as Edit and is told apart only
            ' by its CommandName. Both carry DP_SLNO as the argument.
            target.CommandArgument = Convert.ToString(item.DataItem("DP_SLNO"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Delete button for a plan row, with the ID ImageButton1 in every row. RepeaterItem naming
        ''' keeps the rendered ids distinct.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control30() As ImageButton
            Dim imgButton As ImageButton = New ImageButton()
            imgButton.TemplateControl = Me
            imgButton.ApplyStyleSheetSkin(Me)
            imgButton.ID = "ImageButton1"
            DirectCast(imgButton, IAttributeAccessor).SetAttribute("Style", "top:2px;padding:1px;")
            imgButton.ToolTip = "Delete Schedule"
            ' This path is relative to the page's folder, not rooted with "~" like the edit and
            ' copy images. It resolves correctly only while the page stays at its current depth
            ' below the root.
            DirectCast(imgButton, IAttributeAccessor).SetAttribute("src", "../Img/Clear.png")
            DirectCast(imgButton, IAttributeAccessor).SetAttribute("class", "NewButton DelSche")
            AddHandler imgButton.DataBinding, AddressOf Me.__DataBinding__control30
            Return imgButton
        End Function

        ''' <summary>
        ''' Being an ImageButton, a click still submits the form unless the DelSche script cancels
        ''' it. Only the data-slno attribute identifies the row.
        ''' </summary>
        Public Sub __DataBinding__control30(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As ImageButton = CType(sender, ImageButton)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' The delete button has no CommandName or CommandArgument. DP_SLNO is exposed only as
            ' the data-slno attribute, for script that selects on the DelSche class.
            DirectCast(target, IAttributeAccessor).SetAttribute("data-slno", Convert.ToString(item.DataItem("DP_SLNO"), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Item template of RptPlanList. A row is the hidden DP_SLNO field, then five text cells
        ''' from the bound literal, then three image-button cells.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control25(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                <tr title=""Click To View Duty plan Detail"">" & vbCrLf & "                                    "))
            Dim ctlDpSlno As HtmlInputHidden = Me.__BuildControl__control26()
            parser.AddParsedSubObject(ctlDpSlno)
            ' Static string 10 of this literal opens the edit cell, and the literal added after
            ' the edit button closes that cell and opens the copy cell.
            Dim ctlRowCells As DataBoundLiteralControl = Me.__BuildControl__control27()
            parser.AddParsedSubObject(ctlRowCells)
            Dim ctlEditSchedule As ImageButton = Me.__BuildControl__control28()
            parser.AddParsedSubObject(ctlEditSchedule)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                       <td style=""text-align:right;"">" & vbCrLf & "                                        "))
            Dim ctlCopySchedule As ImageButton = Me.__BuildControl__control29()
            parser.AddParsedSubObject(ctlCopySchedule)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                       <td style=""text-align:right;"">" & vbCrLf & "                                        "))
            Dim ctlDeleteSchedule As ImageButton = Me.__BuildControl__control30()
            parser.AddParsedSubObject(ctlDeleteSchedule)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                            "))
        End Sub

        ''' <summary>
        ''' Footer template with only the closing table tag. It renders once after the last row.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control31(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </table>" & vbCrLf & "                            "))
        End Sub

        ''' <summary>
        ''' Plan list inside up1. Its header, rows and footer together form one table.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlRptPlanList() As Repeater
            Dim rpt As Repeater = New Repeater()
            RptPlanList = rpt
            rpt.TemplateControl = Me
            ' Header, item and footer templates run in that order, so the rows fall between the
            ' opening markup in the header and the closing tag in the footer.
            rpt.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control24))
            rpt.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control25))
            ' The footer writes only the closing table tag, so the opening must come from the
            ' header template. A Repeater still creates its header and footer for an empty data
            ' source, so no plans give an empty table rather than unbalanced markup.
            rpt.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control31))
            rpt.ID = "RptPlanList"
            Return rpt
        End Function

        ''' <summary>
        ''' Content of up1: the search button, an opening DutyPlanDisplay div, the plan list, then a
        ''' resource literal after the list.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control23(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "              " & vbCrLf & "                    "))
            Dim ctlBtnSearchSchedules As HtmlInputButton = Me.__BuildControlbtnSearchSchedules()
            parser.AddParsedSubObject(ctlBtnSearchSchedules)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div id=""DivDutyPlanDisplay"" style=""top: -25px; width: 100%;margin-left:2px;"">" & vbCrLf & "                        "))
            Dim ctlRptPlanList As Repeater = Me.__BuildControlRptPlanList()
            parser.AddParsedSubObject(ctlRptPlanList)
            ' 127267 plus 783 is 128050, the offset of panel1's literal, so this literal and
            ' panel1's sit next to each other in the block.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(127267, 783, True))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlup1() As UpdatePanel
            Dim panelCtrl As UpdatePanel = New UpdatePanel()
            up1 = panelCtrl
            ' up1 holds the search button and the plan list, so a postback from inside it
            ' re-renders only the list region.
            panelCtrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control23))
            panelCtrl.ID = "up1"
            Return panelCtrl
        End Function

        ''' <summary>
        ''' Panel that renders as a div around up1. It adds its children directly instead of through
        ''' a template, and it is rendered as Controls(27).
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlpan1() As Panel
            Dim panelCtrl As Panel = New Panel()
            pan1 = panelCtrl
            panelCtrl.TemplateControl = Me
            panelCtrl.ApplyStyleSheetSkin(Me)
            panelCtrl.ID = "pan1"
            ' Panel content is added in order as whitespace, up1, whitespace, so up1's markup
            ' renders inside this Panel's div.
            Dim parser As IParserAccessor = panelCtrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            " & vbCrLf & "            "))
            Dim ctlUp1 As UpdatePanel = Me.__BuildControlup1()
            parser.AddParsedSubObject(ctlUp1)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            Return panelCtrl
        End Function

        ''' <summary>
        ''' First field of the entry form, rendered as Controls(28). It is an HtmlInputText, so its
        ''' value comes back only through post data.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltxtCleanedTime() As HtmlInputText
            Dim inputText As HtmlInputText = New HtmlInputText()
            txtCleanedTime = inputText
            inputText.TemplateControl = Me
            DirectCast(inputText, IAttributeAccessor).SetAttribute("type", "text")
            inputText.ID = "txtCleanedTime"
            ' Tab indexes 1 to 4 run across txtCleanedTime, txtCleanedBy, txtEmpId and
            ' btnsavepopup. A new field in this form needs a number within that sequence to keep
            ' the keyboard order.
            DirectCast(inputText, IAttributeAccessor).SetAttribute("tabindex", "1")
            ' numOnly filters keystrokes in the browser; the posted value can still hold any text.
            DirectCast(inputText, IAttributeAccessor).SetAttribute("onkeypress", "return numOnly(event);")
            DirectCast(inputText, IAttributeAccessor).SetAttribute("class", "Mandatory")
            DirectCast(inputText, IAttributeAccessor).SetAttribute("title", "Completed Time")
            DirectCast(inputText, IAttributeAccessor).SetAttribute("placeholder", "Updating Time")
            inputText.Name = "txtCleanedTime"
            DirectCast(inputText, IAttributeAccessor).SetAttribute("style", "width: 100%")
            Return inputText
        End Function

        ''' <summary>
        ''' Rendered as Controls(29), in the same cell as txtCleanedTime. No class is set, so script
        ''' has to find it by rendered id.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnReqDate() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hdnReqDate = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnReqDate"
            Return hidden
        End Function

        ''' <summary>
        ''' Second entry field, rendered as Controls(30) in the Remarks row despite its ID.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltxtCleanedBy() As HtmlInputText
            Dim inputText As HtmlInputText = New HtmlInputText()
            txtCleanedBy = inputText
            inputText.TemplateControl = Me
            DirectCast(inputText, IAttributeAccessor).SetAttribute("type", "text")
            inputText.ID = "txtCleanedBy"
            DirectCast(inputText, IAttributeAccessor).SetAttribute("tabindex", "2")
            DirectCast(inputText, IAttributeAccessor).SetAttribute("class", "Mandatory")
            DirectCast(inputText, IAttributeAccessor).SetAttribute("title", "Remarks")
            DirectCast(inputText, IAttributeAccessor).SetAttribute("placeholder", "Remarks")
            inputText.Name = "txtCleanedBy"
            ' maxlength is enforced by the browser only; the server control does not shorten a
            ' longer posted value.
            inputText.MaxLength = 50
            DirectCast(inputText, IAttributeAccessor).SetAttribute("style", "width: 100%")
            Return inputText
        End Function

        ''' <summary>
        ''' Third entry field, rendered as Controls(31) in the Employee Name row, with hidEmployee
        ''' next to it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltxtEmpId() As HtmlInputText
            Dim inputText As HtmlInputText = New HtmlInputText()
            txtEmpId = inputText
            inputText.TemplateControl = Me
            DirectCast(inputText, IAttributeAccessor).SetAttribute("type", "text")
            DirectCast(inputText, IAttributeAccessor).SetAttribute("class", "Mandatory")
            DirectCast(inputText, IAttributeAccessor).SetAttribute("tabindex", "3")
            inputText.ID = "txtEmpId"
            DirectCast(inputText, IAttributeAccessor).SetAttribute("title", "Employee Name")
            ' Allows 100 characters, twice the limit on txtCleanedBy. Like that field, the limit
            ' applies only in the browser.
            inputText.MaxLength = 100
            DirectCast(inputText, IAttributeAccessor).SetAttribute("placeholder", "Employee Name")
            inputText.Name = "txtCleanedBy"
            DirectCast(inputText, IAttributeAccessor).SetAttribute("style", "width: 100%;")
            Return inputText
        End Function

        ''' <summary>
        ''' Rendered as Controls(32), next to txtEmpId. No class is set on it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidEmployee() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidEmployee = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidEmployee"
            Return hidden
        End Function

        ''' <summary>
        ''' Rendered as Controls(33) in the Location row of the entry form, followed by hidLoc and
        ''' hidcLStatus.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControllblLoc() As HtmlGenericControl
            ' The server puts only whitespace inside this label. Its ClientID is written into the
            ' head script, which fills in the text.
            Dim labelCtrl As HtmlGenericControl = New HtmlGenericControl("label")
            lblLoc = labelCtrl
            labelCtrl.TemplateControl = Me
            labelCtrl.ID = "lblLoc"
            DirectCast(labelCtrl, IAttributeAccessor).SetAttribute("class", "lblLoc")
            DirectCast(labelCtrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            Dim parser As IParserAccessor = labelCtrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Return labelCtrl
        End Function

        ''' <summary>
        ''' Rendered as Controls(34). Its class, hidLoc, lets script pair it with the lblLoc label.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidLoc() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidLoc = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            DirectCast(hidden, IAttributeAccessor).SetAttribute("class", "hidLoc")
            hidden.ID = "hidLoc"
            Return hidden
        End Function

        ''' <summary>
        ''' Rendered as Controls(35), right before the resource chunk at 131741.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidcLStatus() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidcLStatus = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            DirectCast(hidden, IAttributeAccessor).SetAttribute("class", "hidcLStatus")
            hidden.ID = "hidcLStatus"
            Return hidden
        End Function

        ''' <summary>
        ''' Save button of the entry form, rendered as Controls(36). Its type is button, so it posts
        ''' nothing unless script handles the click.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnsavepopup() As HtmlInputButton
            Dim inputButton As HtmlInputButton = New HtmlInputButton()
            btnsavepopup = inputButton
            inputButton.TemplateControl = Me
            DirectCast(inputButton, IAttributeAccessor).SetAttribute("type", "button")
            inputButton.ID = "btnsavepopup"
            DirectCast(inputButton, IAttributeAccessor).SetAttribute("tabindex", "4")
            DirectCast(inputButton, IAttributeAccessor).SetAttribute("class", "NewButton")
            DirectCast(inputButton, IAttributeAccessor).SetAttribute("style", "width: 70px;height:28px;")
            inputButton.Value = "Save"
            DirectCast(inputButton, IAttributeAccessor).SetAttribute("usesubmitbehavior", "false")
            Return inputButton
        End Function

        ''' <summary>
        ''' Panel holding one 378-byte resource literal. It is rendered as Controls(37), just before
        ''' the Clear div.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlpanel1() As Panel
            Dim panelCtrl As Panel = New Panel()
            panel1 = panelCtrl
            panelCtrl.TemplateControl = Me
            panelCtrl.ApplyStyleSheetSkin(Me)
            panelCtrl.ID = "panel1"
            Dim parser As IParserAccessor = panelCtrl
            ' 128050 plus 378 is 128428, the offset of the first chunk in __RenderContent2, so the
            ' body markup continues in sequence.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(128050, 378, True))
            Return panelCtrl
        End Function

        ''' <summary>
        ''' First of three hidden radios, rendered as Controls(38) to (40) at the end of the
        ''' content.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlradMonthly() As RadioButton
            Dim radio As RadioButton = New RadioButton()
            radMonthly = radio
            radio.TemplateControl = Me
            radio.ApplyStyleSheetSkin(Me)
            radio.ID = "radMonthly"
            ' Sharing GroupName "she" makes the three radios mutually exclusive in the browser.
            ' They are hidden, so only script or server code changes which one is checked.
            radio.GroupName = "she"
            DirectCast(radio, IAttributeAccessor).SetAttribute("Style", "display: none;")
            radio.Text = "MOnthly"
            Return radio
        End Function

        ''' <summary>
        ''' Second radio in group "she", rendered as Controls(39).
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlradWeakely() As RadioButton
            Dim radio As RadioButton = New RadioButton()
            radWeakely = radio
            radio.TemplateControl = Me
            radio.ApplyStyleSheetSkin(Me)
            radio.ID = "radWeakely"
            radio.GroupName = "she"
            DirectCast(radio, IAttributeAccessor).SetAttribute("Style", "display: none;")
            radio.Text = "Weakely"
            Return radio
        End Function

        ''' <summary>
        ''' Third radio in group "she", rendered as Controls(40), the last child of this content.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlradDaily() As RadioButton
            Dim radio As RadioButton = New RadioButton()
            radDaily = radio
            radio.TemplateControl = Me
            radio.ApplyStyleSheetSkin(Me)
            radio.ID = "radDaily"
            radio.GroupName = "she"
            DirectCast(radio, IAttributeAccessor).SetAttribute("Style", "display: none;")
            radio.Text = "Daily"
            Return radio
        End Function

        ''' <summary>
        ''' Builds DoctorContentPlaceHolder. It adds 41 controls and no literals, so the nth build
        ''' call here becomes Controls(n) in __RenderContent2.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControlContent2(ByVal __ctrl As Control)
            ' divLoadMessage is built before the parser accessor is taken. This does not affect
            ' order, because a control joins the tree only when AddParsedSubObject is called.
            Dim ctlDivLoadMessage As UpdateProgress = Me.__BuildControldivLoadMessage()
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(ctlDivLoadMessage)
            Dim ctlUpdate2 As UpdatePanel = Me.__BuildControlUpdate2()
            parser.AddParsedSubObject(ctlUpdate2)
            Dim ctlUpdateBtnSeachDutyPlan As UpdatePanel = Me.__BuildControlupdateBtnSeachDutyPlan()
            parser.AddParsedSubObject(ctlUpdateBtnSeachDutyPlan)
            Dim ctlUpdateProgress1 As UpdateProgress = Me.__BuildControlUpdateProgress1()
            parser.AddParsedSubObject(ctlUpdateProgress1)
            Dim ctlUpdate1 As UpdatePanel = Me.__BuildControlUpdate1()
            parser.AddParsedSubObject(ctlUpdate1)
            ' From here on, each control is added on its own with no whitespace literal between,
            ' unlike in the panel templates. That is what keeps these indexes contiguous.
            Dim ctlHidBuildingCode As HtmlInputHidden = Me.__BuildControlhidBuildingCode()
            parser.AddParsedSubObject(ctlHidBuildingCode)
            Dim ctlHidFloreCode As HtmlInputHidden = Me.__BuildControlhidFloreCode()
            parser.AddParsedSubObject(ctlHidFloreCode)
            Dim ctlHidEmpCodeMain As HtmlInputHidden = Me.__BuildControlhidEmpCodeMain()
            parser.AddParsedSubObject(ctlHidEmpCodeMain)
            Dim ctlHidShCodeMain As HtmlInputHidden = Me.__BuildControlhidShCodeMain()
            parser.AddParsedSubObject(ctlHidShCodeMain)
            Dim ctlHidWeakCodeMain As HtmlInputHidden = Me.__BuildControlhidWeakCodeMain()
            parser.AddParsedSubObject(ctlHidWeakCodeMain)
            Dim ctlHidLocCodeMain As HtmlInputHidden = Me.__BuildControlhidLocCodeMain()
            parser.AddParsedSubObject(ctlHidLocCodeMain)
            Dim ctlHidRomCodeMain As HtmlInputHidden = Me.__BuildControlhidRomCodeMain()
            parser.AddParsedSubObject(ctlHidRomCodeMain)
            Dim ctlHidFrmDate As HtmlInputHidden = Me.__BuildControlhidFrmDate()
            parser.AddParsedSubObject(ctlHidFrmDate)
            Dim ctlHidToDate As HtmlInputHidden = Me.__BuildControlhidToDate()
            parser.AddParsedSubObject(ctlHidToDate)
            Dim ctlHidRemarks As HtmlInputHidden = Me.__BuildControlhidRemarks()
            parser.AddParsedSubObject(ctlHidRemarks)
            Dim ctlHidDpslno1 As HtmlInputHidden = Me.__BuildControlhidDpslno1()
            parser.AddParsedSubObject(ctlHidDpslno1)
            Dim ctlHidMode As HtmlInputHidden = Me.__BuildControlhidMode()
            parser.AddParsedSubObject(ctlHidMode)
            Dim ctlHidNsCode As HtmlInputHidden = Me.__BuildControlhidNsCode()
            parser.AddParsedSubObject(ctlHidNsCode)
            Dim ctlHidtest As HtmlInputHidden = Me.__BuildControlhidtest()
            parser.AddParsedSubObject(ctlHidtest)
            Dim ctlTxtScheFrom As TextBox = Me.__BuildControltxtScheFrom()
            parser.AddParsedSubObject(ctlTxtScheFrom)
            Dim ctlTxtScheTo As TextBox = Me.__BuildControltxtScheTo()
            parser.AddParsedSubObject(ctlTxtScheTo)
            Dim ctlCmbEmpSnSearch As DropDownList = Me.__BuildControlcmbEmpSnSearch()
            parser.AddParsedSubObject(ctlCmbEmpSnSearch)
            Dim ctlCmbLocationShSearch As DropDownList = Me.__BuildControlCmbLocationShSearch()
            parser.AddParsedSubObject(ctlCmbLocationShSearch)
            Dim ctlCmbRoomShSearch As DropDownList = Me.__BuildControlCmbRoomShSearch()
            parser.AddParsedSubObject(ctlCmbRoomShSearch)
            Dim ctlChkWeekely As CheckBox = Me.__BuildControlchkWeekely()
            parser.AddParsedSubObject(ctlChkWeekely)
            Dim ctlChkMonthly As CheckBox = Me.__BuildControlchkMonthly()
            parser.AddParsedSubObject(ctlChkMonthly)
            Dim ctlChkDaily As CheckBox = Me.__BuildControlchkDaily()
            parser.AddParsedSubObject(ctlChkDaily)
            Dim ctlPan1 As Panel = Me.__BuildControlpan1()
            parser.AddParsedSubObject(ctlPan1)
            Dim ctlTxtCleanedTime As HtmlInputText = Me.__BuildControltxtCleanedTime()
            parser.AddParsedSubObject(ctlTxtCleanedTime)
            Dim ctlHdnReqDate As HtmlInputHidden = Me.__BuildControlhdnReqDate()
            parser.AddParsedSubObject(ctlHdnReqDate)
            Dim ctlTxtCleanedBy As HtmlInputText = Me.__BuildControltxtCleanedBy()
            parser.AddParsedSubObject(ctlTxtCleanedBy)
            Dim ctlTxtEmpId As HtmlInputText = Me.__BuildControltxtEmpId()
            parser.AddParsedSubObject(ctlTxtEmpId)
            Dim ctlHidEmployee As HtmlInputHidden = Me.__BuildControlhidEmployee()
            parser.AddParsedSubObject(ctlHidEmployee)
            Dim ctlLblLoc As HtmlGenericControl = Me.__BuildControllblLoc()
            parser.AddParsedSubObject(ctlLblLoc)
            Dim ctlHidLoc As HtmlInputHidden = Me.__BuildControlhidLoc()
            parser.AddParsedSubObject(ctlHidLoc)
            Dim ctlHidcLStatus As HtmlInputHidden = Me.__BuildControlhidcLStatus()
            parser.AddParsedSubObject(ctlHidcLStatus)
            Dim ctlBtnSavePopup As HtmlInputButton = Me.__BuildControlbtnsavepopup()
            parser.AddParsedSubObject(ctlBtnSavePopup)
            Dim ctlPanel1 As Panel = Me.__BuildControlpanel1()
            parser.AddParsedSubObject(ctlPanel1)
            Dim ctlRadMonthly As RadioButton = Me.__BuildControlradMonthly()
            parser.AddParsedSubObject(ctlRadMonthly)
            Dim ctlRadWeakely As RadioButton = Me.__BuildControlradWeakely()
            parser.AddParsedSubObject(ctlRadWeakely)
            Dim ctlRadDaily As RadioButton = Me.__BuildControlradDaily()
            parser.AddParsedSubObject(ctlRadDaily)
            ' Children of this content are not rendered on their own once this delegate is set.
            ' __RenderContent2 renders them by index between literal markup, so any child added
            ' above needs a matching Controls(n) call there or it never reaches the page.
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__RenderContent2))
        End Sub

        ''' <summary>
        ''' Renders DoctorContentPlaceHolder by weaving resource chunks and inline markup around
        ''' each child, taken by index. A child that is never indexed here is never written out.
        ''' </summary>
        Private Sub __RenderContent2(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            __w.Write(vbCrLf & "    ")
            ' Each Controls(n) index follows the order in which __BuildControlContent2 adds
            ' children. Index 0 is divLoadMessage, 4 is Update1, 19 is txtScheFrom and 40 is
            ' radDaily, 41 children in all. Adding, removing or reordering a child there shifts
            ' every later index here, and controls then render into the wrong cells of the search
            ' and entry tables.
            parameterContainer.Controls(0).RenderControl(__w)
            ' 128428 plus 495 is 128923, the offset of the next chunk. Inline writes between them
            ' do not consume block offsets.
            Me.WriteUTF8ResourceString(__w, 128428, 495, True)
            parameterContainer.Controls(1).RenderControl(__w)
            __w.Write(vbCrLf & "    ")
            parameterContainer.Controls(2).RenderControl(__w)
            __w.Write(vbCrLf & "    ")
            parameterContainer.Controls(3).RenderControl(__w)
            __w.Write(vbCrLf & "    ")
            parameterContainer.Controls(4).RenderControl(__w)
            ' 128923 plus 911 is 129834, used after hidtest is rendered as Controls(18).
            Me.WriteUTF8ResourceString(__w, 128923, 911, True)
            ' In a .NET custom format "/" stands for the culture's date separator, not a literal
            ' slash. Under a culture whose separator is "." this writes dots and no longer matches
            ' the dd/mm/yyyy placeholders on txtScheFrom and txtScheTo.
            __w.Write(DateTime.Today.ToString("dd/MM/yyyy"))
            ' txtDocScreen is plain markup with no name, so it is never posted and page code
            ' cannot read it.
            __w.Write("' />" & vbCrLf & "        <input type=""hidden"" id=""txtDocScreen"" />" & vbCrLf & "        ")
            parameterContainer.Controls(5).RenderControl(__w)
            __w.Write(vbCrLf & "        ")
            parameterContainer.Controls(6).RenderControl(__w)
            __w.Write(vbCrLf & "        ")
            parameterContainer.Controls(7).RenderControl(__w)
            __w.Write(vbCrLf & "        ")
            parameterContainer.Controls(8).RenderControl(__w)
            __w.Write(vbCrLf & "        ")
            parameterContainer.Controls(9).RenderControl(__w)
            __w.Write(vbCrLf & "        ")
            parameterContainer.Controls(10).RenderControl(__w)
            __w.Write(vbCrLf & "        ")
            parameterContainer.Controls(11).RenderControl(__w)
            __w.Write(vbCrLf & "        ")
            parameterContainer.Controls(12).RenderControl(__w)
            __w.Write(vbCrLf & "        ")
            parameterContainer.Controls(13).RenderControl(__w)
            __w.Write(vbCrLf & "        ")
            parameterContainer.Controls(14).RenderControl(__w)
            __w.Write(vbCrLf & "        ")
            parameterContainer.Controls(15).RenderControl(__w)
            __w.Write(vbCrLf & "        ")
            parameterContainer.Controls(16).RenderControl(__w)
            __w.Write(vbCrLf & "        ")
            parameterContainer.Controls(17).RenderControl(__w)
            __w.Write(vbCrLf & "             ")
            parameterContainer.Controls(18).RenderControl(__w)
            ' 129834 plus 446 is 130280, used after chkDaily. These chunks hold the parts of the
            ' search table that are not inline.
            Me.WriteUTF8ResourceString(__w, 129834, 446, True)
            parameterContainer.Controls(19).RenderControl(__w)
            ' Inline markup for the From cell close and the To column. The search table's column
            ' widths live partly in these literals and partly in the resource chunks.
            __w.Write(vbCrLf & "    " & vbCrLf & "                </td>" & vbCrLf & "  " & vbCrLf & "                  <td style=""width:6%;"">" & vbCrLf & "   " & vbCrLf & "      " & vbCrLf & "            To    <br />" & vbCrLf & "        ")
            parameterContainer.Controls(20).RenderControl(__w)
            __w.Write(vbCrLf & "                </td>" & vbCrLf & "                  <td style=""width:10%;"">" & vbCrLf & "  " & vbCrLf & "            Employee    <br />" & vbCrLf & "        ")
            parameterContainer.Controls(21).RenderControl(__w)
            __w.Write(vbCrLf & "                </td>" & vbCrLf & "                  <td style=""width:10%;"">" & vbCrLf & "  " & vbCrLf & "            Location    <br />" & vbCrLf & "        ")
            parameterContainer.Controls(22).RenderControl(__w)
            __w.Write(vbCrLf & "                </td>" & vbCrLf & "                  <td style=""width:10%;"">" & vbCrLf & "  " & vbCrLf & "            Rooms/BED    <br />" & vbCrLf & "        ")
            parameterContainer.Controls(23).RenderControl(__w)
            __w.Write(vbCrLf & "                </td>" & vbCrLf & "             " & vbCrLf & "                  <td style=""width:6%;"">" & vbCrLf & "                     " & vbCrLf & "     ")
            parameterContainer.Controls(24).RenderControl(__w)
            ' The for value is a literal, not chkWeekely.ClientID. It links the label to the
            ' checkbox only while the rendered id stays DoctorContentPlaceHolder_chkWeekely, so
            ' renaming the checkbox or the content placeholder breaks clicking the label text.
            __w.Write(vbCrLf & "        <label for=""DoctorContentPlaceHolder_chkWeekely"" style=""cursor:pointer;"">" & vbCrLf & "            Weekly</label>" & vbCrLf & "                </td>" & vbCrLf & "                  <td style=""width:6%;"">" & vbCrLf & "   ")
            parameterContainer.Controls(25).RenderControl(__w)
            ' Same literal-id rule as the Weekly label: this only reaches chkMonthly while its
            ' rendered id is DoctorContentPlaceHolder_chkMonthly.
            __w.Write(vbCrLf & "        <label for=""DoctorContentPlaceHolder_chkMonthly"" style=""cursor:pointer;"">" & vbCrLf & "            Monthly</label>" & vbCrLf & "                </td>" & vbCrLf & "                  <td style=""width:6%;"">" & vbCrLf & " " & vbCrLf & "        ")
            parameterContainer.Controls(26).RenderControl(__w)
            ' 130280 plus 448 is 130728, the next offset. pan1 is rendered between the two chunks.
            Me.WriteUTF8ResourceString(__w, 130280, 448, True)
            parameterContainer.Controls(27).RenderControl(__w)
            ' 130728 plus 1013 is 131741, the chunk after hidcLStatus. It spans the entry form's
            ' markup up to the Save button.
            Me.WriteUTF8ResourceString(__w, 130728, 1013, True)
            parameterContainer.Controls(28).RenderControl(__w)
            __w.Write(vbCrLf & "                         ")
            parameterContainer.Controls(29).RenderControl(__w)
            __w.Write(vbCrLf & "                </td>" & vbCrLf & "            </tr>" & vbCrLf & "            <tr>" & vbCrLf & "                <td style=""width: 28%; white-space: nowrap"">" & vbCrLf & "                    Remarks" & vbCrLf & "                </td>" & vbCrLf & "                <td>" & vbCrLf & "                    ")
            parameterContainer.Controls(30).RenderControl(__w)
            __w.Write(vbCrLf & "                </td>" & vbCrLf & "            </tr>" & vbCrLf & "            <tr>" & vbCrLf & "                <td>" & vbCrLf & "                    Employee Name" & vbCrLf & "                </td>" & vbCrLf & "                <td>" & vbCrLf & "                    ")
            parameterContainer.Controls(31).RenderControl(__w)
            __w.Write(vbCrLf & "                    ")
            parameterContainer.Controls(32).RenderControl(__w)
            ' locPlaceRoom is plain markup with class locPlace. Script can change its text, but
            ' page code cannot reach it.
            __w.Write(vbCrLf & "                </td>" & vbCrLf & "            </tr>" & vbCrLf & "            <tr>" & vbCrLf & "                <td>" & vbCrLf & "                    <label id=""locPlaceRoom"" class='locPlace'>" & vbCrLf & "                        Location</label>" & vbCrLf & "                </td>" & vbCrLf & "                <td>" & vbCrLf & "                    ")
            parameterContainer.Controls(33).RenderControl(__w)
            __w.Write(vbCrLf & "                    ")
            parameterContainer.Controls(34).RenderControl(__w)
            __w.Write(vbCrLf & "                    ")
            parameterContainer.Controls(35).RenderControl(__w)
            ' 131741 plus 459 is 132200. After btnsavepopup, the final chunk of 1148 bytes ends at
            ' 133348.
            Me.WriteUTF8ResourceString(__w, 131741, 459, True)
            parameterContainer.Controls(36).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 132200, 1148, True)
            parameterContainer.Controls(37).RenderControl(__w)
            __w.Write(vbCrLf & "    <div class=""Clear"">" & vbCrLf & "    </div>" & vbCrLf & "    ")
            parameterContainer.Controls(38).RenderControl(__w)
            __w.Write(vbCrLf & "    ")
            parameterContainer.Controls(39).RenderControl(__w)
            __w.Write(vbCrLf & "     ")
            parameterContainer.Controls(40).RenderControl(__w)
            ' DivLegendBar is written last and empty, for script to fill once the page has loaded.
            __w.Write(vbCrLf & "    <div id=""DivLegendBar"">" & vbCrLf & "    </div>" & vbCrLf)
        End Sub

        ''' <summary>
        ''' Builds the page-level tree: it sets the master page, initialises the culture, registers
        ''' both content templates, and adds two line-break literals.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As hk_housekeepinghome_aspx)
            ' MasterPageFile is set during FrameworkInitialize, which runs before PreInit ends,
            ' when changing the master page is still allowed.
            __ctrl.MasterPageFile = "~/HK/HouseKeepingHome.master"
            ' The culture is set before the content templates are registered, so the date
            ' formatting done while rendering uses the request culture.
            Me.InitializeCulture()
            ' The keys MasterHead and DoctorContentPlaceHolder must equal ContentPlaceHolder IDs
            ' in HouseKeepingHome.master. A key with no matching placeholder raises an error when
            ' the master page applies the content.
            Me.AddContentTemplate("MasterHead", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlContent1)))
            Me.AddContentTemplate("DoctorContentPlaceHolder", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlContent2)))
            Dim parser As IParserAccessor = __ctrl
            ' Only line-break literals are added to the page itself. All visible markup comes
            ' through the two content templates.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        End Sub

        ''' <summary>
        ''' Order matters here. The base setup runs first, then the resource pointer, then the
        ''' control tree that reads from it, then the dependencies, and last input validation.
        ''' </summary>
        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' The resource pointer has to be set before any WriteUTF8ResourceString or
            ' CreateResourceBasedLiteralControl call runs. Every offset in this class indexes into
            ' that one shared block.
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            ' Uses the shared list the constructor filled. The constructor has always run on this
            ' instance before FrameworkInitialize.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' This only marks the request for validation. The check runs when Form, QueryString or
            ' Cookies are first read, and input that looks like markup then throws
            ' HttpRequestValidationException.
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' This constant identifies the page type when posted view state is checked. Changing
            ' it makes view state from pages already sent to browsers fail on their next postback.
            Return -1148574781
        End Function

        ''' <summary>
        ''' Passes straight to the base Page. The base runs the whole lifecycle, including
        ''' FrameworkInitialize and the two render delegates.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
