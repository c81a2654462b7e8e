Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    ''' <summary>
    ''' Builds the page's control tree, grid columns and per-row bindings on top of
    ''' MRD_RequestedChartIssue. Each builder assigns the inherited field of the same name
    ''' (grdChartList, txtSheduleDate and the others) as its control is created.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class mrd_requestedchartissue_aspx
        Inherits Global.MRD_RequestedChartIssue
        Implements System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Shared, so one value serves every page instance in the application domain. It stays
        ''' False until the first constructor has loaded the string resource and the dependency
        ''' list. After that, every later constructor skips the loading block.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the string block returned by ReadStringResource. FrameworkInitialize hands it to
        ''' SetStringResourcePointer on every request. As a result, every offset and length used by
        ''' the render method and the resource-based literals points into this one block.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Holds the wrapped dependency list built from the eight paths in the constructor.
        ''' AddWrappedFileDependencies attaches it to each instance in FrameworkInitialize, so every
        ''' request shares one list.
        ''' </summary>
        Private Shared __fileDependencies As Object

        ''' <summary>
        ''' Each request creates a new page instance. The constructor sets the page's app-relative
        ''' path, loads the shared resource data only for the first instance, and then sets the
        ''' script timeout for this instance.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            ' The base constructor of MRD_RequestedChartIssue runs first. Its own setup is
            ' finished before the path, resource and timeout values below are assigned.
            MyBase.New()
            ' The "~/" prefix makes the path relative to the application root. It equals
            ' dependencies(0), the page's own markup file. The framework resolves other "~/" paths
            ' handed to it against this path, such as the master page file set in
            ' __BuildControlTree.
            Me.AppRelativeVirtualPath = "~/MRD/RequestedChartIssue.aspx"
            ' The shared resource and dependency list are filled once per application domain, and
            ' every later instance reuses them. The flag is set only after both fields are
            ' assigned.
            If Not __initialized Then
                ' ReadStringResource returns the page's embedded string block. Offsets in this
                ' class run from 0 through 84994, and every one of them indexes into this block. A
                ' different block would misalign all of them.
                __stringResource = Me.ReadStringResource()
                ' VB array bounds are inclusive, so dependencies(7) holds eight paths at indexes 0
                ' to 7. Listing another file means raising the bound as well.
                Dim dependencies(7) As String
                ' The page's own markup file comes first. The master page and the two user-control
                ' pairs follow, each as markup plus code-behind, and the page's code-behind comes
                ' last.
                dependencies(0) = "~/MRD/RequestedChartIssue.aspx"
                dependencies(1) = "~/MRD/MRDMaster.master"
                ' The master's code-behind is listed next to its markup, so an edit to either file
                ' rebuilds this page type.
                dependencies(2) = "~/MRD/MRDMaster.master.vb"
                ' No method in this class builds Alerts or ToolBar. They are listed so that an
                ' edit to either user control or its code-behind still rebuilds this page.
                dependencies(3) = "~/UIComponents/Alerts.ascx"
                dependencies(4) = "~/UIComponents/Alerts.ascx.vb"
                dependencies(5) = "~/UIComponents/ToolBar.ascx"
                dependencies(6) = "~/UIComponents/ToolBar.ascx.vb"
                ' Listing the page's own code-behind means a change to MRD_RequestedChartIssue
                ' rebuilds this derived type. Fields such as grdChartList are declared there.
                dependencies(7) = "~/MRD/RequestedChartIssue.aspx.vb"
                ' ASP.NET watches these paths. A change to any one of them invalidates this page
                ' type, and it is rebuilt on the next request.
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                ' A constructor that reads the flag before this line repeats the loading. That
                ' only redoes the same reads and assignments.
                __initialized = True
            End If
            ' ScriptTimeout is measured in seconds, so 30,000,000 is about 347 days (30,000,000 /
            ' 86,400 ≈ 347.2). A new page instance handles each request, so this is set per
            ' request. ASP.NET applies it only when debug compilation is off.
            Me.Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' With SupportAutoEvents False, handlers such as Page_Load are not attached by name. The
        ''' base class must attach them with Handles or AddHandler.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                ' Page_Load-style methods in the base class run only if they are wired explicitly.
                ' Renaming such a method in the base class does not detach it, and adding a new
                ' one by name alone does not attach it.
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Called when the Masterhead content template is instantiated, with the content container
        ''' as __ctrl. Nothing is added to the container's Controls collection. Its whole output
        ''' comes from __RenderContent1 at render time.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlContent1(ByVal __ctrl As Control)
            ' The Masterhead content has no child controls of its own; __RenderContent1 draws it
            ' each time the placeholder renders. Its session and client-ID values are therefore
            ' read at render time, after the page's event handlers have run.
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__RenderContent1))
        End Sub

        ''' <summary>
        ''' Renders the Masterhead content by alternating fixed slices of the string resource with
        ''' values computed at render time. Each slice starts where the previous one ended:
        ''' 0+4189=4189, 4189+839=5028, 5028+1926=6954, and so on up to 42037+28676=70713, where the
        ''' next resource user begins. The writes cannot be reordered, added or removed without
        ''' shifting every later slice.
        ''' </summary>
        Private Sub __RenderContent1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            ' The final True argument marks the slice as ASCII-only, so its bytes are written
            ' straight to the output without UTF-8 decoding. Every other slice call in this class
            ' passes True as well.
            Me.WriteUTF8ResourceString(__w, 0, 4189, True)
            ' The user name comes from session state at render time, so this page needs session
            ' state enabled. A missing "UserName" key returns Nothing, and writing Nothing emits
            ' no text. The same value is written again at three later points.
            __w.Write(HttpContext.Current.Session("UserName"))
            ' The slice from 4189 to 5028 sits between the first user-name write and the two date
            ' writes.
            Me.WriteUTF8ResourceString(__w, 4189, 839, True)
            ' Both dates use InvariantCulture, so the separator is always "/" whatever the thread
            ' culture, unlike the row dates, which use Format. "dd/MM/yyyy" always yields 10
            ' characters (2+1+2+1+4), which matches MaxLength 10 and the "dd/mm/yyyy" placeholder
            ' on both date boxes.
            __w.Write(DateTime.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture))
            ' The literal ends the previous script statement and targets the To Date box by its
            ' literal client ID. That box then receives the same today's date that was just
            ' written.
            __w.Write("');" & vbCrLf & "            $('#DoctorContentPlaceHolder_txtSheduleToDate').val('")
            ' DateTime.Now is read again here with the same format and culture. The To Date value
            ' therefore has the same ten-character dd/MM/yyyy shape as the From Date value.
            __w.Write(DateTime.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture))
            ' The slice from 5028 to 6954 ends exactly where the first grid client ID is inserted.
            Me.WriteUTF8ResourceString(__w, 5028, 1926, True)
            ' The grid's client ID is written at render time instead of a literal, so the script
            ' follows the grid wherever it sits in the naming hierarchy. It is written five times.
            ' This relies on grdChartList having been set while the DoctorContentPlaceHolder
            ' content was built; if the field were still Nothing, reading ClientID would throw
            ' NullReferenceException.
            __w.Write(grdChartList.ClientID)
            ' 6954 + 2202 = 9156. That is where the next slice starts, after the second client ID.
            Me.WriteUTF8ResourceString(__w, 6954, 2202, True)
            __w.Write(grdChartList.ClientID)
            ' 9156 + 886 = 10042, the start of the longest early slice.
            Me.WriteUTF8ResourceString(__w, 9156, 886, True)
            __w.Write(grdChartList.ClientID)
            ' This slice runs from 10042 to 25610 (10042 + 15568), the largest single piece before
            ' the final one.
            Me.WriteUTF8ResourceString(__w, 10042, 15568, True)
            __w.Write(grdChartList.ClientID)
            ' 25610 + 1649 = 27259. The user name is written a second time at that point.
            Me.WriteUTF8ResourceString(__w, 25610, 1649, True)
            __w.Write(HttpContext.Current.Session("UserName"))
            ' 27259 + 485 = 27744, followed by the fourth grid client ID.
            Me.WriteUTF8ResourceString(__w, 27259, 485, True)
            __w.Write(grdChartList.ClientID)
            ' 27744 + 3668 = 31412, followed by the fifth and last grid client ID.
            Me.WriteUTF8ResourceString(__w, 27744, 3668, True)
            __w.Write(grdChartList.ClientID)
            ' 31412 + 9360 = 40772. The user name follows for the third time.
            Me.WriteUTF8ResourceString(__w, 31412, 9360, True)
            __w.Write(HttpContext.Current.Session("UserName"))
            ' 40772 + 1265 = 42037. The fourth user-name write comes right after.
            Me.WriteUTF8ResourceString(__w, 40772, 1265, True)
            __w.Write(HttpContext.Current.Session("UserName"))
            ' The last head slice runs from 42037 to 70713. The check-in cell literal in
            ' __BuildControl__control31 starts exactly at 70713, so the head and grid slices fit
            ' together with no gap.
            Me.WriteUTF8ResourceString(__w, 42037, 28676, True)
        End Sub

        ''' <summary>
        ''' The body of the UpdateProgress template. UpdateProgress calls it when it instantiates
        ''' its ProgressTemplate, so a fresh LiteralControl is created each time.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' The template holds static markup only, with no server controls or bound values. Its
            ' top offset of 40px matches the divLoadStatus1 block added in __BuildControlContent2.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div class=""divLoadStatus"" style=""top: 40px"">" & vbCrLf & "                Working...Please Wait..." & vbCrLf & "            </div>" & vbCrLf & "        "))
        End Sub

        ''' <summary>
        ''' Builds the page's single UpdateProgress and assigns the inherited updateProgress1 field
        ''' to it. __BuildControlContent2 places it first in the DoctorContentPlaceHolder content.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlupdateProgress1() As UpdateProgress
            ' No AssociatedUpdatePanelID is set, so the "Working...Please Wait..." template shows
            ' during any asynchronous postback on the page, not only for updatepanel1.
            Dim ctrl As New UpdateProgress()
            ' The field is set before any property. The base class always sees the same instance
            ' that is added to the tree.
            updateProgress1 = ctrl
            ctrl.TemplateControl = Me
            ' CompiledTemplateBuilder defers creation. The "Working...Please Wait..." markup
            ' exists only once UpdateProgress instantiates the template. It is a plain template,
            ' not a bindable one, because it holds no data.
            ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control2))
            ctrl.ID = "updateProgress1"
            Return ctrl
        End Function

        ''' <summary>
        ''' Only the li element is a server control with an inherited field. The anchor inside is a
        ''' plain literal, so server code can reach it only as the li's child LiteralControl.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlliPendingChart() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("li")
            liPendingChart = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "liPendingChart"
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            ' The menu entries link to "#", so clicking one does not leave the page.
            parser.AddParsedSubObject(New LiteralControl("<a href=""#"" id=""mnuPendingChart"">Direct Chart" & vbCrLf & "                    Requisition</a>"))
            Return ctrl
        End Function

        ''' <summary>
        ''' Built like liPendingChart. The anchor id "mnuConsultationList" is literal markup, so it
        ''' renders exactly as written, without the "DoctorContentPlaceHolder_" prefix that
        ''' server-control IDs receive.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlliConsultationList() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("li")
            liConsultationList = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "liConsultationList"
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl("<a href=""#"" id=""mnuConsultationList"">Consultation" & vbCrLf & "                    List</a>"))
            Return ctrl
        End Function

        ''' <summary>
        ''' Same shape as the other menu entries. The anchor id "mnuAppointmenList" must match,
        ''' character for character, whatever client code looks it up, because no prefix is added.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlliAppoinmentlist() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("li")
            liAppoinmentlist = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "liAppoinmentlist"
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl("<a href=""#"" id=""mnuAppointmenList"">Appointment" & vbCrLf & "                    List</a>"))
            Return ctrl
        End Function

        ''' <summary>
        ''' The last of the four menu entries, in the order they are added to the ul in
        ''' __BuildControlContent2. The anchor id is "mnuChartoutList".
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlliCharoutList() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("li")
            liCharoutList = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "liCharoutList"
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl("<a href=""#"" id=""mnuChartoutList"">Chart Out List</a>"))
            Return ctrl
        End Function

        ''' <summary>
        ''' hidMenu is the only hidden field in this group that also sets Name. It sits inside
        ''' SummaryDiv11, next to the menu list.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidMenu() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidMenu = ctrl
            ctrl.TemplateControl = Me
            ' The hidden inputs built here (hidMenu, hdndocode, hdnvscslno, hdnSelectdocode,
            ' hdnSelectRrslno, hdnAutoRefreshtime) sit outside updatepanel1. An async refresh of
            ' the grid leaves their values unchanged.
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidMenu"
            ctrl.Name = "hidMenu"
            ' The empty start value holds only on the first render. On a postback, the posted
            ' value is loaded into the control after this builder runs.
            ctrl.Value = ""
            Return ctrl
        End Function

        ''' <summary>
        ''' Built like hidMenu but without a Name. It starts empty, and the base class reads it
        ''' through the inherited hdndocode field.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdndocode() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdndocode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdndocode"
            ctrl.Value = ""
            Return ctrl
        End Function

        ''' <summary>
        ''' Same pattern as hdndocode, for the field hdnvscslno. It starts with an empty value.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnvscslno() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnvscslno = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnvscslno"
            ctrl.Value = ""
            Return ctrl
        End Function

        ''' <summary>
        ''' Unlike hdndocode and hdnvscslno, no Value is assigned, so the field starts with no value
        ''' until script or a postback sets one.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnSelectdocode() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnSelectdocode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnSelectdocode"
            Return ctrl
        End Function

        ''' <summary>
        ''' Mirrors hdnSelectdocode for hdnSelectRrslno. No start value is assigned here.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnSelectRrslno() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnSelectRrslno = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnSelectRrslno"
            Return ctrl
        End Function

        ''' <summary>
        ''' No Value is set. hdnAutoRefreshtime carries nothing until script or server code fills
        ''' it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnAutoRefreshtime() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnAutoRefreshtime = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnAutoRefreshtime"
            Return ctrl
        End Function

        ''' <summary>
        ''' ChkDate is built after the resource slice at 82015 and before the lblDatechk label
        ''' literal. Since the box is hidden, the label is its only visible handle.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlChkDate() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            ChkDate = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Name = "ChkDate"
            ctrl.ID = "ChkDate"
            ' ChkDate starts checked but is hidden. lblDatechk targets it by literal client ID, so
            ' clicking that label toggles the box.
            ctrl.Checked = True
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: 7px; position: absolute; display: none;")
            Return ctrl
        End Function

        ''' <summary>
        ''' The From Date caption is a label element, but it has no "for" attribute, so clicking it
        ''' does not focus txtSheduleDate.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllbldate() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            lbldate = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "lbldate"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold; margin-left: 1px; ")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                From Date" & vbCrLf & "            "))
            Return ctrl
        End Function

        ''' <summary>
        ''' The head script fills this box with today's date at render. Typing is blocked, so the
        ''' date changes only through script.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtSheduleDate() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtSheduleDate = ctrl
            ctrl.TemplateControl = Me
            ctrl.Name = "txtSheduleDate"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtSheduleDate"
            ' 10 characters is the length of "dd/mm/yyyy".
            ctrl.MaxLength = 10
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "dd/mm/yyyy")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: 3px; width:12%;")
            ' readonly blocks typing, but unlike "disabled" the value is still posted. The server
            ' therefore receives whatever date script has put in the box.
            CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
            Return ctrl
        End Function

        ''' <summary>
        ''' Caption for the To Date box. Like lbldate it has no "for" attribute, and its
        ''' whitespace-padded text sits in a LiteralControl child.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLabel1() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            Label1 = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "Label1"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                To Date" & vbCrLf & "            "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Matches txtSheduleDate in length, placeholder and readonly. The head script targets this
        ''' box by its literal client ID to set today's date.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtSheduleToDate() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtSheduleToDate = ctrl
            ctrl.TemplateControl = Me
            ctrl.Name = "txtSheduleToDate"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtSheduleToDate"
            ctrl.MaxLength = 10
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "dd/mm/yyyy")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: 3px; width: 12%;")
            CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
            Return ctrl
        End Function

        ''' <summary>
        ''' Caption for txtPatient. It is bold with a 1px left margin, like lbldate.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLabel2() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            Label2 = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "Label2"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold; margin-left: 1px;")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                Patient ID" & vbCrLf & "            "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Unlike the date boxes, txtPatient has no MaxLength and is not readonly. What it accepts
        ''' depends only on its keypress handler.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtPatient() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtPatient = ctrl
            ctrl.TemplateControl = Me
            ctrl.Name = "txtPatient"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtPatient"
            ' The browser cancels the keypress when an onkeypress handler returns false. Whatever
            ' ValidAlphabet returns decides whether each typed key is kept.
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return ValidAlphabet(event);")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: 3px; width: 10%;")
            Return ctrl
        End Function

        ''' <summary>
        ''' The "ALL" option posts value A. It is added first, so it is the default selection.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As ListItem
            Dim item As New ListItem()
            item.Value = "A"
            CType(item, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            item.Text = "ALL"
            Return item
        End Function

        ''' <summary>
        ''' The "OP" option posts value O and is the second option.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As ListItem
            Dim item As New ListItem()
            item.Value = "O"
            CType(item, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            item.Text = "OP"
            Return item
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As ListItem
            Dim item As New ListItem()
            item.Value = "I"
            CType(item, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            item.Text = "IP"
            Return item
        End Function

        ''' <summary>
        ''' ddlvsttype gets an ID but no Name. The HtmlSelect posts under its unique ID.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlddlvsttype() As HtmlSelect
            Dim ctrl As New HtmlSelect()
            ddlvsttype = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "ddlvsttype"
            ' The select is hidden, and its options are A (ALL), O (OP) and I (IP). With no option
            ' marked selected, the first one is selected by default, so "A" is what posts unless
            ' script changes it.
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 54px; margin-top: -0%; margin-right: -8%; background: -webkit-gradient( linear, left top, left bottom, from(#ffffff), color-stop(0.50, #ebebeb), color-stop(0.50, #dbdbdb), to(#ECEBEB)); display: none; font-weight: bold;")
            ' The order of the AddParsedSubObject calls sets the option order: A, then O, then I.
            ' Adding an option before A would change the default value that posts.
            Dim itemAll As ListItem = Me.__BuildControl__control3()
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(itemAll)
            Dim itemOp As ListItem = Me.__BuildControl__control4()
            parser.AddParsedSubObject(itemOp)
            Dim itemIp As ListItem = Me.__BuildControl__control5()
            parser.AddParsedSubObject(itemIp)
            Return ctrl
        End Function

        ''' <summary>
        ''' The Search button sits outside updatepanel1. Its Click is listed as an async trigger in
        ''' __BuildControl__control125.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnShow() As Button
            Dim ctrl As New Button()
            btnShow = ctrl
            ctrl.TemplateControl = Me
            ' The theme skin is applied before any property is set, so CssClass, Text and the
            ' others set below override the skin's values. The same order is used for every
            ' skinned control in this class.
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "btnShow"
            ctrl.CssClass = "NewButton"
            ' Alt+R triggers this button in most browsers, matching the "[Alt+R]" shown in its
            ' text.
            ctrl.AccessKey = "R"
            ctrl.Text = "Search[Alt+R]"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 92px; margin-bottom: 2px; float: right; margin-top: 1px; margin-left: 8px;")
            ' UseSubmitBehavior False renders a plain button that posts back through script.
            ' Search is therefore never the form's default submit button.
            ctrl.UseSubmitBehavior = False
            Return ctrl
        End Function

        ''' <summary>
        ''' Built after the filter row and before divRequestedChart, so the iframe sits outside
        ''' updatepanel1. Async refreshes do not re-render it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivChartLinePrint() As HtmlGenericControl
            ' The control is an iframe element despite its name, hidden at 700 by 600 pixels.
            Dim ctrl As New HtmlGenericControl("iframe")
            divChartLinePrint = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divChartLinePrint"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 700px; height: 600px; border: 0px; display: none")
            Return ctrl
        End Function

        ''' <summary>
        ''' The radio group sits inside updatepanel1. An async refresh re-renders all three buttons,
        ''' and a fresh build checks Pending again.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControloptPending() As HtmlInputRadioButton
            Dim ctrl As New HtmlInputRadioButton()
            optPending = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "radio")
            ' optPending, optPrinted and OptMissingChart share the name "optPending", so they form
            ' one group in which at most one is checked; Pending starts checked. Changing the name
            ' on any one of them splits the group.
            ctrl.Name = "optPending"
            ctrl.ID = "optPending"
            ctrl.Checked = True
            Return ctrl
        End Function

        ''' <summary>
        ''' Same group as optPending, with no Checked set. It starts unchecked.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControloptPrinted() As HtmlInputRadioButton
            Dim ctrl As New HtmlInputRadioButton()
            optPrinted = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "radio")
            ctrl.Name = "optPending"
            ctrl.ID = "optPrinted"
            Return ctrl
        End Function

        ''' <summary>
        ''' The third member of the optPending group. It starts unchecked, and its label markup
        ''' comes from the resource slice that follows it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlOptMissingChart() As HtmlInputRadioButton
            Dim ctrl As New HtmlInputRadioButton()
            OptMissingChart = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "radio")
            ctrl.Name = "optPending"
            ctrl.ID = "OptMissingChart"
            Return ctrl
        End Function

        ''' <summary>
        ''' txtAdvptno is built inside the panel content, between the resource slices at 72272 and
        ''' 73293. It is limited to 10 typed characters, with no Name set.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtAdvptno() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtAdvptno = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtAdvptno"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 50%;")
            ' The limit of 10 applies in the browser only. A longer posted value is not trimmed
            ' here.
            ctrl.MaxLength = 10
            Return ctrl
        End Function

        ''' <summary>
        ''' Built once per row, since the Sl# template runs for every row. The literal's bound slot
        ''' is filled by __DataBind__control10 during DataBinding.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As DataBoundLiteralControl
            ' Two static whitespace strings surround one bound value, the row number.
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                    ")
            ctrl.SetStaticString(1, vbCrLf & "                                    " & vbCrLf & "                                ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control10
            Return ctrl
        End Function

        ''' <summary>
        ''' Public so that AddHandler can attach it as the DataBinding handler. BindingContainer is
        ''' the GridViewRow that holds the literal, and the row's IDataItemContainer members give
        ''' the index and data item.
        ''' </summary>
        Public Sub __DataBind__control10(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' DataItemIndex is zero-based, hence the + 1. Because AllowPaging is False, every row
            ' is on one page, so the number equals the row's position: the third row shows 3.
            target.SetDataBoundString(0, Convert.ToString(Container.DataItemIndex + 1, CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Template body for the Sl# column. It is called once per data row and adds only the
        ''' numbered literal.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(ByVal __ctrl As Control)
            Dim literal As DataBoundLiteralControl = Me.__BuildControl__control10()
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(literal)
        End Sub

        ''' <summary>
        ''' The Sl# column. Nothing is passed as the extract-values method, so the template offers
        ''' no two-way binding and nothing is read back on postback.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control9), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderText = "Sl#"
            field.HeaderStyle.Font.Bold = True
            Return field
        End Function

        ''' <summary>
        ''' Every row has a label with ID lblRequestDate. They do not clash because each GridViewRow
        ''' is a naming container, and that prefixes the rendered IDs.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblRequestDate"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control13
            Return ctrl
        End Function

        ''' <summary>
        ''' Runs for each row while the grid binds. The formatted text is HtmlEncoded before it
        ''' becomes the label's Text.
        ''' </summary>
        Public Sub __DataBinding__control13(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' IIf evaluates both arms, so both Format calls run for every row whatever MenuType
            ' holds. MenuType is compared with late-bound "=", which throws when the column is
            ' DBNull, so every row needs a non-null MenuType. APP rows show the date only; other
            ' rows add a 12-hour time, so 14:05:09 shows as "02:05:09 PM" after the date.
            ' Strings.Format treats "/" as the culture's date separator and "tt" as its AM/PM
            ' designator, so this text follows the thread culture.
            target.Text = HttpUtility.HtmlEncode(Convert.ToString(IIf(Container.DataItem("MenuType") = "APP", Format(Container.DataItem("REQDATE"), "dd/MM/yyyy"), Format(Container.DataItem("REQDATE"), "dd/MM/yyyy hh:mm:ss tt")), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Hidden copy of SLNO, one per row, inside the Request Date cell.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidRRlNo"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control14
            Return ctrl
        End Function

        ''' <summary>
        ''' Convert.ToString turns a DBNull SLNO into an empty string, so a null key gives an empty
        ''' hidden value rather than an error.
        ''' </summary>
        Public Sub __DataBinding__control14(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' SLNO, together with DOCODE in hidDoCode, is the pair also placed in data-slno and
            ' data-docode on the patient name label and the Chart Out checkbox. All copies come
            ' from the same row in one bind.
            target.Value = Convert.ToString(Container.DataItem("SLNO"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Holds the row's DOCODE. Together with hidRRlNo it identifies the request row.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidDoCode"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control15
            Return ctrl
        End Function

        ''' <summary>
        ''' A DBNull DOCODE becomes an empty string.
        ''' </summary>
        Public Sub __DataBinding__control15(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = Convert.ToString(Container.DataItem("DOCODE"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Holds the row's CSCODE as text in a hidden input inside the Request Date cell.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidCSCode"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control16
            Return ctrl
        End Function

        ''' <summary>
        ''' Same conversion rule as the other hidden fields: a DBNull CSCODE gives an empty value.
        ''' </summary>
        Public Sub __DataBinding__control16(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = Convert.ToString(Container.DataItem("CSCODE"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Rendered IDs differ per row because of the row prefix. The class PrintCheck is the one
        ''' attribute that is identical on every row's copy.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "ChkPrinthide"
            ' Every row gets the fixed value "Y"; it is not bound to data.
            ctrl.Value = "Y"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "PrintCheck")
            Return ctrl
        End Function

        ''' <summary>
        ''' hdnremarks keeps the remark as loaded, next to the editable txtRem. The two can be
        ''' compared after the user types.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnremarks"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control18
            Return ctrl
        End Function

        ''' <summary>
        ''' A DBNull VSC_MRDREMARKS gives an empty hidden value, and the same holds for txtRem.
        ''' </summary>
        Public Sub __DataBinding__control18(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' Holds VSC_MRDREMARKS as loaded. txtRem in the editable Remarks column is bound to
            ' the same column, so the two start equal on every bind.
            target.Value = Convert.ToString(Container.DataItem("VSC_MRDREMARKS"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' hdnSlno is the last hidden field in the Request Date cell. It is bound by
        ''' __DataBinding__control19.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnSlno"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control19
            Return ctrl
        End Function

        Public Sub __DataBinding__control19(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' Uses the same numbering as the Sl# column, kept in a hidden input so each row's
            ' position is posted with the form.
            target.Value = Convert.ToString(Container.DataItemIndex + 1, CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' The Request Date cell holds the visible label and six hidden inputs. The order of the
        ''' AddParsedSubObject calls is their render order.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control12(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control13())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control14())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control15())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control16())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control17())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control18())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control19())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        End Sub

        ''' <summary>
        ''' The Request Date column. The GridMaxLength class and left alignment apply to its item
        ''' cells, and its header is left-aligned and bold.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control12), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderText = "Request Date"
            field.ItemStyle.CssClass = "GridMaxLength"
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderStyle.Font.Bold = True
            Return field
        End Function

        ''' <summary>
        ''' Setting Font.Bold to False explicitly renders a normal font weight, so the type text is
        ''' not bold even where surrounding CSS makes cells bold.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblcharttype"
            ctrl.Font.Bold = False
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control22
            Return ctrl
        End Function

        ''' <summary>
        ''' The CType column is HtmlEncoded before display, so any markup characters in it show as
        ''' text.
        ''' </summary>
        Public Sub __DataBinding__control22(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Text = HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("CType"), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' The Patient Type cell contains only the lblcharttype label, padded with whitespace
        ''' literals.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control21(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control22())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        End Sub

        ''' <summary>
        ''' The Patient Type column, styled like Request Date.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control21), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderText = "Patient Type"
            field.ItemStyle.CssClass = "GridMaxLength"
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderStyle.Font.Bold = True
            Return field
        End Function

        ''' <summary>
        ''' The class VisInfo and the white-space style are rendered as attributes. The ID
        ''' lblPatientId is prefixed per row.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblPatientId"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "VisInfo")
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "font-weight: bold; font-size: 12px;white-space:initial;")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control25
            Return ctrl
        End Function

        ''' <summary>
        ''' PTNO is shown encoded. The same raw PTNO also fills hidPtNODup and data-ptno on the name
        ''' label.
        ''' </summary>
        Public Sub __DataBinding__control25(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Text = HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("PTNO"), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' The class clsPtNoDup is shared by every row's copy, so all of them can be selected
        ''' together even though their IDs differ.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidPtNODup"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "clsPtNoDup")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control26
            Return ctrl
        End Function

        ''' <summary>
        ''' Raw PTNO, with no encoding needed, because a hidden input's Value is encoded when
        ''' rendered as an attribute.
        ''' </summary>
        Public Sub __DataBinding__control26(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = Convert.ToString(Container.DataItem("PTNO"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' A hidden request date that always omits the time, unlike the visible Request Date label.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidRequestDateDUP"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control27
            Return ctrl
        End Function

        Public Sub __DataBinding__control27(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' Both IIf arms produce the same date-only text, so this hidden copy never carries the
            ' time shown in lblRequestDate for non-APP rows. MenuType must still be non-null,
            ' because the comparison is evaluated anyway.
            target.Value = Convert.ToString(IIf(Container.DataItem("MenuType") = "APP", Format(Container.DataItem("REQDATE"), "dd/MM/yyyy"), Format(Container.DataItem("REQDATE"), "dd/MM/yyyy")), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Bound by __DataBinding__control28. It holds the user name only for CONSULT rows.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidUsc_Name"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control28
            Return ctrl
        End Function

        Public Sub __DataBinding__control28(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' Only CONSULT rows carry the user name; all other rows get an empty string. IIf still
            ' reads Usc_Name for every row, so that column must exist in the bound data even when
            ' no row is a consultation.
            target.Value = Convert.ToString(IIf(Container.DataItem("MenuType") = "CONSULT", Container.DataItem("Usc_Name"), ""), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Bound by __DataBinding__control29. It holds Cnc_Desc only for CONSULT rows.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidCnc_Name"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control29
            Return ctrl
        End Function

        Public Sub __DataBinding__control29(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' Mirrors hidUsc_Name with Cnc_Desc: the value is filled only for CONSULT rows, and
            ' the column is read for every row.
            target.Value = Convert.ToString(IIf(Container.DataItem("MenuType") = "CONSULT", Container.DataItem("Cnc_Desc"), ""), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' The Patient ID cell holds the visible PTNO label followed by four hidden inputs, in this
        ''' render order.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control24(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control25())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control26())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control27())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    " & vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control28())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control29())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        End Sub

        ''' <summary>
        ''' Unlike most text columns, Patient ID has no GridMaxLength class on its item cells.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control24), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderText = "Patient ID"
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderStyle.Font.Bold = True
            Return field
        End Function

        ''' <summary>
        ''' Hidden per-row copy of CMC_CHECKINSLNO in the untitled check-in column.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control32() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnchkinslno"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control32
            Return ctrl
        End Function

        ''' <summary>
        ''' A DBNull CMC_CHECKINSLNO becomes an empty string.
        ''' </summary>
        Public Sub __DataBinding__control32(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = Convert.ToString(Container.DataItem("CMC_CHECKINSLNO"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' The check-in cell holds the hidden check-in number followed by static markup from the
        ''' resource block.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control31(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control32())
            ' The rest of the check-in cell comes from the resource slice 70713 to 70999
            ' (70713+286), which directly follows the head script's last slice.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(70713, 286, True))
        End Sub

        ''' <summary>
        ''' Applied to the check-in column's item style, giving its cells the ItemHeight class.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control33(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "ItemHeight"
        End Sub

        ''' <summary>
        ''' The header text is empty, so column 4 has a blank header cell. ItemHeight is applied to
        ''' its item cells through __BuildControl__control33.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control30() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control31), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderText = ""
            field.HeaderStyle.Font.Bold = True
            Me.__BuildControl__control33(field.ItemStyle)
            Return field
        End Function

        ''' <summary>
        ''' The Service No label is bold at 12px. Its text comes from ptc_servno.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control36() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblSvNo"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "font-weight: bold; font-size: 12px; ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control36
            Return ctrl
        End Function

        ''' <summary>
        ''' ptc_servno is HtmlEncoded before display. A DBNull value shows as empty.
        ''' </summary>
        Public Sub __DataBinding__control36(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Text = HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("ptc_servno"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control35(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control36())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                "))
        End Sub

        ''' <summary>
        ''' The Service No column. It sets GridMaxLength on items but no item alignment, so cells
        ''' use the default alignment.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control35), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderText = "Service No"
            field.ItemStyle.CssClass = "GridMaxLength"
            field.HeaderStyle.Font.Bold = True
            Return field
        End Function

        ''' <summary>
        ''' The MRD No label is styled like lblSvNo and bound to PTC_MRDSERNO.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control39() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblMrdNo"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "font-weight: bold; font-size: 12px; ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control39
            Return ctrl
        End Function

        ''' <summary>
        ''' PTC_MRDSERNO is HtmlEncoded. A DBNull value shows as empty.
        ''' </summary>
        Public Sub __DataBinding__control39(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Text = HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("PTC_MRDSERNO"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control38(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control39())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                "))
        End Sub

        ''' <summary>
        ''' The MRD No column. It sets GridMaxLength and no item alignment, like Service No.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control37() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control38), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.CssClass = "GridMaxLength"
            field.HeaderText = "MRD No"
            field.HeaderStyle.Font.Bold = True
            Return field
        End Function

        ''' <summary>
        ''' The name label renders a pointer cursor and the class PInfoTd. The data- attributes
        ''' added while binding carry the row's identifiers to client code.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control42() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblPatientName"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "PInfoTd")
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "font-weight: bold;  font-size: 12px;cursor:pointer;")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control42
            Return ctrl
        End Function

        Public Sub __DataBinding__control42(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' The four data- attributes copy the raw row values: PTNO, SLNO, DOCODE and the
            ' date-only REQDATE. The renderer encodes them.
            CType(target, IAttributeAccessor).SetAttribute("data-ptno", Convert.ToString(Container.DataItem("PTNO"), CultureInfo.CurrentCulture))
            CType(target, IAttributeAccessor).SetAttribute("data-slno", Convert.ToString(Container.DataItem("SLNO"), CultureInfo.CurrentCulture))
            CType(target, IAttributeAccessor).SetAttribute("data-docode", Convert.ToString(Container.DataItem("DOCODE"), CultureInfo.CurrentCulture))
            CType(target, IAttributeAccessor).SetAttribute("data-visitdate", Convert.ToString(Format(Container.DataItem("REQDATE"), "dd/MM/yyyy"), CultureInfo.CurrentCulture))
            ' Label.Text is written out without encoding, so this HtmlEncode is what keeps a
            ' patient name from being read as markup. Attributes added through SetAttribute are
            ' encoded when rendered. data-visitdate holds the request date without time, formatted
            ' by the thread culture like the Request Date column.
            target.Text = HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("PTNAME"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control41(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control42())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                "))
        End Sub

        ''' <summary>
        ''' The Patient Name column. Each cell holds only lblPatientName, padded with blank lines.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control40() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control41), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.CssClass = "GridMaxLength"
            field.HeaderText = "Patient Name"
            field.HeaderStyle.Font.Bold = True
            Return field
        End Function

        ''' <summary>
        ''' lblptype shows PTC_DESC under the "Type" header.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control45() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblptype"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control45
            Return ctrl
        End Function

        ''' <summary>
        ''' PTC_DESC is encoded. A DBNull value shows as empty.
        ''' </summary>
        Public Sub __DataBinding__control45(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Text = HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("PTC_DESC"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control44(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control45())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        End Sub

        ''' <summary>
        ''' The Type column, with GridMaxLength and left alignment on its item cells.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control43() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control44), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderText = "Type"
            field.ItemStyle.CssClass = "GridMaxLength"
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderStyle.Font.Bold = True
            Return field
        End Function

        ''' <summary>
        ''' lblOutlet carries OUTLET both as text and as a tooltip, so the full value stays visible
        ''' on hover even if the cell's CSS clips it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control48() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblOutlet"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control48
            Return ctrl
        End Function

        Public Sub __DataBinding__control48(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' ToolTip renders as an encoded title attribute, so the raw OUTLET value is used
            ' there, while the label Text needs HtmlEncode.
            target.ToolTip = Convert.ToString(Container.DataItem("OUTLET"), CultureInfo.CurrentCulture)
            target.Text = HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("OUTLET"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control47(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control48())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        End Sub

        ''' <summary>
        ''' The "Request From" column, whose cells show OUTLET through lblOutlet.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control46() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control47), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderText = "Request From"
            field.ItemStyle.CssClass = "GridMaxLength"
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderStyle.Font.Bold = True
            Return field
        End Function

        ''' <summary>
        ''' Shows REQBY, with the same value repeated as a tooltip.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control51() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblRequestedBy"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control51
            Return ctrl
        End Function

        ''' <summary>
        ''' As with lblOutlet, ToolTip takes the raw REQBY, because it renders as an encoded title
        ''' attribute. Text takes the HtmlEncoded form.
        ''' </summary>
        Public Sub __DataBinding__control51(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.ToolTip = Convert.ToString(Container.DataItem("REQBY"), CultureInfo.CurrentCulture)
            target.Text = HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("REQBY"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control52() As DataBoundLiteralControl
            ' The user name is placed inside a label with class clsChartuser after a line break.
            ' For non-CONSULT rows the label still renders, but empty.
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                  <br />  <label class=""clsChartuser"">")
            ctrl.SetStaticString(1, "</label>" & vbCrLf & "                                       ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control52
            Return ctrl
        End Function

        Public Sub __DataBind__control52(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' The "User : " text appears only for CONSULT rows and is HtmlEncoded after
            ' concatenation, so both the prefix and the name are encoded. Because IIf evaluates
            ' both arms, the concatenation runs for every row.
            target.SetDataBoundString(0, HttpUtility.HtmlEncode(Convert.ToString(IIf(Container.DataItem("MenuType") = "CONSULT", "User : " + Container.DataItem("Usc_Name"), ""), CultureInfo.CurrentCulture)))
        End Sub

        ''' <summary>
        ''' Hidden raw copy of REQBY for the row, placed right after the user-name literal.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control53() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnRequestedBy"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control53
            Return ctrl
        End Function

        ''' <summary>
        ''' A DBNull REQBY gives an empty hidden value.
        ''' </summary>
        Public Sub __DataBinding__control53(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = Convert.ToString(Container.DataItem("REQBY"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' The label, the user-name literal and the hidden input are added with no whitespace
        ''' between them, so they render next to each other in one cell.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control50(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control51())
            parser.AddParsedSubObject(Me.__BuildControl__control52())
            parser.AddParsedSubObject(Me.__BuildControl__control53())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        End Sub

        ''' <summary>
        ''' The Requested By column, with GridMaxLength and left alignment on its cells.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control49() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control50), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.CssClass = "GridMaxLength"
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderText = "Requested By"
            field.HeaderStyle.Font.Bold = True
            Return field
        End Function

        ''' <summary>
        ''' lblDepartment shows Dpc_Desc in the Department column.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control56() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblDepartment"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control56
            Return ctrl
        End Function

        ''' <summary>
        ''' Dpc_Desc is HtmlEncoded. A DBNull value shows as empty.
        ''' </summary>
        Public Sub __DataBinding__control56(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Text = HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("Dpc_Desc"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control55(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                             "))
            parser.AddParsedSubObject(Me.__BuildControl__control56())
            parser.AddParsedSubObject(New LiteralControl(" " & vbCrLf & "                             "))
        End Sub

        ''' <summary>
        ''' The Department column, styled like Requested By.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control54() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control55), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.CssClass = "GridMaxLength"
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderText = "Department"
            field.HeaderStyle.Font.Bold = True
            Return field
        End Function

        ''' <summary>
        ''' lblSession shows the SESION column.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control59() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblSession"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control59
            Return ctrl
        End Function

        ''' <summary>
        ''' SESION is HtmlEncoded. A DBNull value shows as empty.
        ''' </summary>
        Public Sub __DataBinding__control59(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Text = HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("SESION"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control58(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control59())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        End Sub

        ''' <summary>
        ''' The Session column, with GridMaxLength and left alignment.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control57() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control58), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.CssClass = "GridMaxLength"
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderText = "Session"
            field.HeaderStyle.Font.Bold = True
            Return field
        End Function

        ''' <summary>
        ''' lblToken shows either TOKEN or TSLNO, depending on OPC_TOKEN_CHK.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control62() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblToken"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control62
            Return ctrl
        End Function

        Public Sub __DataBinding__control62(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' The Token column shows TOKEN only when OPC_TOKEN_CHK is exactly "Y", and TSLNO for
            ' any other value. A DBNull flag throws during binding, like the other late-bound
            ' comparisons.
            target.Text = HttpUtility.HtmlEncode(Convert.ToString(IIf(Container.DataItem("OPC_TOKEN_CHK") = "Y", Container.DataItem("TOKEN"), Container.DataItem("TSLNO")), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control61(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control62())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        End Sub

        ''' <summary>
        ''' The Token column. Unlike its neighbours, it has no GridMaxLength class.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control60() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control61), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderText = "Token"
            field.HeaderStyle.Font.Bold = True
            Return field
        End Function

        ''' <summary>
        ''' lblRack shows the RACK column.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control65() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblRack"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control65
            Return ctrl
        End Function

        ''' <summary>
        ''' RACK is HtmlEncoded. A DBNull value shows as empty.
        ''' </summary>
        Public Sub __DataBinding__control65(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Text = HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("RACK"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control64(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control65())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        End Sub

        ''' <summary>
        ''' The Rack column, with GridMaxLength and left alignment.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control63() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control64), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.CssClass = "GridMaxLength"
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderText = "Rack"
            field.HeaderStyle.Font.Bold = True
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control68() As DataBoundLiteralControl
            ' The counts fix the layout as eleven static strings around ten bound strings: static
            ' 0, bound 0, static 1, … bound 9, static 10. Adding a flag means raising both counts
            ' and appending a SetStaticString and a SetDataBoundString at the next index.
            Dim ctrl As New DataBoundLiteralControl(11, 10)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                    ")
            ctrl.SetStaticString(1, vbCrLf & "                                    ")
            ctrl.SetStaticString(2, vbCrLf & "                                    ")
            ctrl.SetStaticString(3, vbCrLf & "                                    ")
            ctrl.SetStaticString(4, vbCrLf & "                                    ")
            ctrl.SetStaticString(5, vbCrLf & "                                    ")
            ctrl.SetStaticString(6, "                                " & vbCrLf & "                                    ")
            ctrl.SetStaticString(7, vbCrLf & "                                    ")
            ctrl.SetStaticString(8, vbCrLf & "                                    ")
            ctrl.SetStaticString(9, vbCrLf & "                                    ")
            ctrl.SetStaticString(10, vbCrLf & "                                    ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control68
            Return ctrl
        End Function

        Public Sub __DataBind__control68(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' Each row's Info cell is built from these ten values. Exactly one of the first two
            ' icons always shows: Direct Visit when BK_SLNO is DBNull, Appointment otherwise.
            ' Late-bound "=" throws when a column is DBNull, so REFDOCODE, MultipleVisit,
            ' EMERGENCY, BARCODE, VISITCANCEL, PTC_SCANNED, EMRCONSULT and mlc must never be null.
            target.SetDataBoundString(0, Convert.ToString(IIf(IsDBNull(Container.DataItem("BK_SLNO")), "", "<img id='Img1' src='../Img/Appointment.png' alt='' title='Appointment' style='padding: 0px;cursor: default;width:16px;'  class='Hideinfo'/>"), CultureInfo.CurrentCulture))
            ' The Direct Visit icon at index 1 is the mirror of the Appointment icon at index 0.
            ' The same IsDBNull test picks the opposite arm.
            target.SetDataBoundString(1, Convert.ToString(IIf(IsDBNull(Container.DataItem("BK_SLNO")), "<img id='Img2' src='../Img/visit.png' alt='' title='Direct Visit' style='padding: 0px;cursor: default;width:16px;'  class='Hideinfo'/>", ""), CultureInfo.CurrentCulture))
            ' The sense is inverted here and for PTC_SCANNED. The icon is hidden only when the
            ' value is exactly "N", so any other value, including an empty string, shows it. The
            ' remaining flags show their icon only on exactly "Y".
            target.SetDataBoundString(2, Convert.ToString(IIf(Container.DataItem("REFDOCODE") = "N", "", "<img id='lblCrossConsult' src='../Img/CrossVisit.png' alt='' title='Cross Consult' style='padding: 0px;cursor: default;width:16px;' class='Hideinfo' />"), CultureInfo.CurrentCulture))
            ' MultipleVisit shows its icon only when the value is exactly "Y". "y" or "Yes" shows
            ' nothing.
            target.SetDataBoundString(3, Convert.ToString(IIf(Container.DataItem("MultipleVisit") = "Y", "<img id='ImgMultiplevisit' src='../Img/MultipleVisit.png' alt='' title='Multiple visit' style='padding: 0px;cursor: default;width:16px;' class='Hideinfo' />", ""), CultureInfo.CurrentCulture))
            ' The Emergency icon follows the same exact-"Y" rule.
            target.SetDataBoundString(4, Convert.ToString(IIf(Container.DataItem("EMERGENCY") = "Y", "<img id='lblEmergency' src='../Img/emergency.png' alt='' title='Emergency' style='padding: 0px;cursor: default;width:16px;'  class='Hideinfo'/>", ""), CultureInfo.CurrentCulture))
            ' The Barcode Printed icon appears only when BARCODE is exactly "Y".
            target.SetDataBoundString(5, Convert.ToString(IIf(Container.DataItem("BARCODE") = "Y", "<img id='lblBarCode' src='../Img/Afterprint-icon.png' alt='' title='Barcode Printed' style='padding: 0px;cursor: default;width:16px;'  class='Hideinfo'/>", ""), CultureInfo.CurrentCulture))
            ' The Visit Cancelled icon appears only when VISITCANCEL is exactly "Y".
            target.SetDataBoundString(6, Convert.ToString(IIf(Container.DataItem("VISITCANCEL") = "Y", "<img id='lblVisitCancel' src='../Img/Clear.png' alt='' title='Visit Cancelled' style='padding: 0px;cursor: default;width:16px;' class='Hideinfo' />", ""), CultureInfo.CurrentCulture))
            ' The icon at index 7 carries no id and no Hideinfo class, unlike most others.
            target.SetDataBoundString(7, Convert.ToString(IIf(Container.DataItem("PTC_SCANNED") = "N", "", "<img src='../Img/Attach.png' alt='' title=' Scanned File' style='padding: 0px;cursor: default;width:16px;'  />"), CultureInfo.CurrentCulture))
            ' The EMR consultation icon has an id but no Hideinfo class. It is shown only when
            ' EMRCONSULT is exactly "Y".
            target.SetDataBoundString(8, Convert.ToString(IIf(Container.DataItem("EMRCONSULT") = "Y", "<img id='ImgEmrConsult' src='../Img/EMRConL.png' alt='' title='Last consultation through EMR' style='padding: 0px;cursor: default;width:16px;'  />", ""), CultureInfo.CurrentCulture))
            ' The MLC icon carries both Hideinfo and HideMLC. The raw mlc value is also written to
            ' the hidden input that follows in the cell.
            target.SetDataBoundString(9, Convert.ToString(IIf(Container.DataItem("mlc") = "Y", "<img id='lblMLC' src='../Img/MLC.png' alt='' title='MLC' style='padding: 0px;cursor: default;width:16px;'  class='Hideinfo HideMLC'/>", ""), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' No ID is set, so ASP.NET assigns an automatic one. The rendered name depends on the
        ''' control's position in the row and changes if a control is inserted before it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control69() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control69
            Return ctrl
        End Function

        ''' <summary>
        ''' The raw mlc value, so client code can read the flag without parsing the icon markup.
        ''' </summary>
        Public Sub __DataBinding__control69(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = Convert.ToString(Container.DataItem("mlc"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' The Info cell holds the ten-slot icon literal followed by the hidden mlc input.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control67(ByVal __ctrl As Control)
            Dim literal As DataBoundLiteralControl = Me.__BuildControl__control68()
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(literal)
            parser.AddParsedSubObject(Me.__BuildControl__control69())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        End Sub

        ''' <summary>
        ''' Item cells of the Info column get the class hidecolum.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control70(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "hidecolum"
        End Sub

        ''' <summary>
        ''' The Info header cell gets the same hidecolum class as its item cells.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control71(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "hidecolum"
        End Sub

        ''' <summary>
        ''' The Info column. Both of its style objects receive hidecolum through the two helpers
        ''' above.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control66() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control67), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderText = "Info"
            field.HeaderStyle.Font.Bold = True
            Me.__BuildControl__control70(field.ItemStyle)
            Me.__BuildControl__control71(field.HeaderStyle)
            Return field
        End Function

        ''' <summary>
        ''' lblRemarks shows the request remark REQREMARKS. It is separate from the editable MRD
        ''' remark in txtRem.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control74() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblRemarks"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control74
            Return ctrl
        End Function

        Public Sub __DataBinding__control74(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' As with Outlet, the tooltip takes the raw REQREMARKS and the visible text takes the
            ' encoded form.
            target.ToolTip = Convert.ToString(Container.DataItem("REQREMARKS"), CultureInfo.CurrentCulture)
            target.Text = HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("REQREMARKS"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control73(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control74())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        End Sub

        ''' <summary>
        ''' The first Remarks column (index 16), showing the request remark read-only.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control72() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control73), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.CssClass = "GridMaxLength"
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderText = "Remarks"
            field.HeaderStyle.Font.Bold = True
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control76(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' The Print header comes from the resource slice 70999 to 71304; the Chart Out header
            ' (71304+306=71610) and the Taken By header (71610+662=72272) continue from there.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(70999, 305, True))
        End Sub

        ''' <summary>
        ''' chkPrint is not bound to any column. Every row's box starts unchecked on each bind, and
        ''' no Name is set.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control78() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            ctrl.TemplateControl = Me
            ctrl.ID = "chkPrint"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            Return ctrl
        End Function

        ''' <summary>
        ''' The Print cell contains only chkPrint and whitespace.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control77(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control78())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        End Sub

        ''' <summary>
        ''' The Print item cells use hideChartPrint, while the header uses hidecolum. Header and
        ''' cells can therefore be shown or hidden separately.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control79(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "hideChartPrint"
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control80(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "hidecolum"
        End Sub

        ''' <summary>
        ''' When a HeaderTemplate is set, TemplateField renders it in place of HeaderText. "Print"
        ''' therefore does not appear as the header; the resource slice at 70999 does.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control75() As TemplateField
            Dim field As New TemplateField()
            field.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control76))
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control77), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderText = "Print"
            field.HeaderStyle.Font.Bold = True
            Me.__BuildControl__control79(field.ItemStyle)
            Me.__BuildControl__control80(field.HeaderStyle)
            Return field
        End Function

        ''' <summary>
        ''' The Chart Out header markup is the resource slice from 71304 to 71610.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control82(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(71304, 306, True))
        End Sub

        ''' <summary>
        ''' Hidden copy of misschart per row, rendered first in the Chart Out cell.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control84() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnmiss"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control84
            Return ctrl
        End Function

        ''' <summary>
        ''' A DBNull misschart gives an empty hidden value.
        ''' </summary>
        Public Sub __DataBinding__control84(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = Convert.ToString(Container.DataItem("misschart"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Every row's Chart Out box shares the class Chartout. The box starts unchecked, because
        ''' binding sets only its data- attributes.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control85() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            ctrl.TemplateControl = Me
            ctrl.ID = "chkChartout"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Chartout")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control85
            Return ctrl
        End Function

        Public Sub __DataBinding__control85(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputCheckBox = CType(sender, HtmlInputCheckBox)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' Ties each Chart Out checkbox to its request row through the same SLNO and DOCODE
            ' values held in hidRRlNo and hidDoCode.
            CType(target, IAttributeAccessor).SetAttribute("data-slno", Convert.ToString(Container.DataItem("SLNO"), CultureInfo.CurrentCulture))
            CType(target, IAttributeAccessor).SetAttribute("data-docode", Convert.ToString(Container.DataItem("DOCODE"), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' The "Missing chart" image. Its Src is relative, so it resolves against the page's
        ''' folder, like the other "../Img/" paths.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control86() As HtmlImage
            Dim ctrl As New HtmlImage()
            ctrl.TemplateControl = Me
            ctrl.ID = "ImgMissChart"
            ctrl.Alt = ""
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Missing chart")
            ctrl.Src = "../Img/MissChart.png"
            Return ctrl
        End Function

        ''' <summary>
        ''' The "Not in MRD" image is rendered in every row, alongside the other two status images.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control87() As HtmlImage
            Dim ctrl As New HtmlImage()
            ctrl.TemplateControl = Me
            ctrl.ID = "ImgNotInMRD"
            ctrl.Alt = ""
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Not in MRD")
            ctrl.Src = "../Img/NotinMRD.png"
            Return ctrl
        End Function

        ''' <summary>
        ''' The "No Rights" image with ID ImgApprovalReq is the third status image in the Chart Out
        ''' cell.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control88() As HtmlImage
            Dim ctrl As New HtmlImage()
            ctrl.TemplateControl = Me
            ctrl.ID = "ImgApprovalReq"
            ctrl.Alt = ""
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "No Rights")
            ctrl.Src = "../Img/Tool-Block.png"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control83(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            ' Every row renders the hidden misschart value, the Chart Out checkbox and all three
            ' status images; nothing here decides which image is visible.
            parser.AddParsedSubObject(Me.__BuildControl__control84())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                    " & vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control85())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                     "))
            parser.AddParsedSubObject(Me.__BuildControl__control86())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control87())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control88())
            ' The closing literal carries an HTML comment. The browser receives it but does not
            ' run it.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    <!-- onclick=""enableDisable(this)""-->" & vbCrLf & "                                "))
        End Sub

        ''' <summary>
        ''' Chart Out item cells get hidecolum.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control89(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "hidecolum"
        End Sub

        ''' <summary>
        ''' The Chart Out header cell gets hidecolum as well.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control90(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "hidecolum"
        End Sub

        ''' <summary>
        ''' The Chart Out column. Its header comes from the template, not from HeaderText, and both
        ''' header and cells are marked hidecolum.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control81() As TemplateField
            Dim field As New TemplateField()
            field.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control82))
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control83), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderText = "Chart Out"
            field.HeaderStyle.Font.Bold = True
            Me.__BuildControl__control89(field.ItemStyle)
            Me.__BuildControl__control90(field.HeaderStyle)
            Return field
        End Function

        ''' <summary>
        ''' The editable Taken By header is the slice from 71610 to 72272. The panel's first slice
        ''' starts at 72272, right after it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control92(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(71610, 662, True))
        End Sub

        ''' <summary>
        ''' The class Mandatory is set on txtTakenby, and autocomplete is turned off so the browser
        ''' offers no remembered entries.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control94() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtTakenby"
            ctrl.MaxLength = 30
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width:60%")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            ' A disabled input is not submitted with the form, so txtTakenby reaches the server
            ' only after client code clears "disabled". Its MaxLength of 30 limits typing in the
            ' browser only.
            ctrl.Disabled = True
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            Return ctrl
        End Function

        ''' <summary>
        ''' The editable Taken By cell holds only txtTakenby. Since it has no DataBinding handler,
        ''' every bind leaves it empty.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control93(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control94())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                "))
        End Sub

        ''' <summary>
        ''' Item cells of the editable Taken By column get hidecolum.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control95(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "hidecolum"
        End Sub

        ''' <summary>
        ''' The editable Taken By column has class "hidecolum" on both its header and its cells, as
        ''' do Info, Print, Chart Out, Printed's header and the chart status column.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control96(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "hidecolum"
        End Sub

        ''' <summary>
        ''' The editable Taken By column (index 19). Its visible header comes from the resource
        ''' slice in __BuildControl__control92.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control91() As TemplateField
            Dim field As New TemplateField()
            field.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control92))
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control93), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderText = "Taken By"
            field.HeaderStyle.Font.Bold = True
            Me.__BuildControl__control95(field.ItemStyle)
            Me.__BuildControl__control96(field.HeaderStyle)
            Return field
        End Function

        ''' <summary>
        ''' lblTakenby shows the stored TAKENBY value read-only.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control99() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblTakenby"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control99
            Return ctrl
        End Function

        ''' <summary>
        ''' TAKENBY is HtmlEncoded. A DBNull value shows as empty.
        ''' </summary>
        Public Sub __DataBinding__control99(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Text = HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("TAKENBY"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control98(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control99())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                "))
        End Sub

        ''' <summary>
        ''' The read-only Taken By cells get ItemHeight, like the check-in column.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control100(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "ItemHeight"
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control97() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control98), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderText = "Taken By"
            field.HeaderStyle.Font.Bold = True
            Me.__BuildControl__control100(field.ItemStyle)
            ' The read-only Taken By column shows the stored TAKENBY; the editable column before
            ' it starts empty on every bind.
            Return field
        End Function

        ''' <summary>
        ''' txtRem has no Name and turns autocomplete off. Each row's copy is distinguished by its
        ''' row-prefixed ID.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control103() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtRem"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width:90%")
            ' MaxLength 75 limits typing in the browser only; a posted value is not cut to that
            ' length.
            ctrl.MaxLength = 75
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control103
            Return ctrl
        End Function

        Public Sub __DataBinding__control103(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' HtmlInputText.Value renders as an encoded attribute, so no HtmlEncode is needed
            ' here. The box starts with the stored MRD remark, and whatever the user types is what
            ' posts back.
            target.Value = Convert.ToString(Container.DataItem("VSC_MRDREMARKS"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' The editable Remarks cell holds only txtRem.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control102(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control103())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control104(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "ItemHeight"
        End Sub

        ''' <summary>
        ''' The editable Remarks column (index 21). Its header gets the class clsAdjust on top of
        ''' being bold and left-aligned.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control101() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control102), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderText = "Remarks"
            field.HeaderStyle.Font.Bold = True
            field.HeaderStyle.CssClass = "clsAdjust"
            Me.__BuildControl__control104(field.ItemStyle)
            Return field
        End Function

        ''' <summary>
        ''' The class ChartPrint is on every Printed label, so all of them share one selector.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control107() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblPrint"
            ctrl.CssClass = "ChartPrint"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control107
            Return ctrl
        End Function

        ''' <summary>
        ''' Runs per row. It reduces CHARTPRINT to one of two fixed words. A DBNull value throws on
        ''' the late-bound comparison, as in the other flag checks.
        ''' </summary>
        Public Sub __DataBinding__control107(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' Any CHARTPRINT value other than exactly "Y" shows NO. The output is always one of
            ' two fixed words, so it is not encoded.
            target.Text = Convert.ToString(IIf(Container.DataItem("CHARTPRINT") = "Y", "YES", "NO"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control106(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control107())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        End Sub

        ''' <summary>
        ''' Printed item cells get hideChartPrint, the same class as the Print column's cells.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control108(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "hideChartPrint"
        End Sub

        ''' <summary>
        ''' The Printed header cell gets hidecolum.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control109(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "hidecolum"
        End Sub

        ''' <summary>
        ''' The Printed column (index 22). Its header text is "Printed" because no header template
        ''' is set.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control105() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control106), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderText = "Printed"
            field.HeaderStyle.Font.Bold = True
            Me.__BuildControl__control108(field.ItemStyle)
            Me.__BuildControl__control109(field.HeaderStyle)
            Return field
        End Function

        ''' <summary>
        ''' Shows OUTLET a second time, in the Outlet column. Unlike lblOutlet, it sets no tooltip.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control112() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblChartoutlet"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control112
            Return ctrl
        End Function

        ''' <summary>
        ''' OUTLET is HtmlEncoded. A DBNull value shows as empty.
        ''' </summary>
        Public Sub __DataBinding__control112(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Text = HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("OUTLET"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control111(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control112())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control113(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "ItemHeight"
        End Sub

        ''' <summary>
        ''' The Outlet column (index 23), with ItemHeight on its cells.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control110() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control111), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderText = "Outlet"
            field.HeaderStyle.Font.Bold = True
            Me.__BuildControl__control113(field.ItemStyle)
            Return field
        End Function

        ''' <summary>
        ''' The Description cell's literal: two whitespace strings around one bound slot that holds
        ''' either the icon markup or an empty string.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control116() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                    ")
            ctrl.SetStaticString(1, vbCrLf & "                                    ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control116
            Return ctrl
        End Function

        Public Sub __DataBind__control116(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' DBNull.ToString() returns "", so both a null and an empty REQREMARKS hide the
            ' Description icon. Remarks made only of spaces still show it.
            target.SetDataBoundString(0, Convert.ToString(IIf(Container.DataItem("REQREMARKS").ToString() = "", "", "<img  id='imgDescript' class='cldesc' src='../Img/Description.png' title='Description' style='cursor: pointer; margin-left: 20%;width: 18px;height: 18px;' />"), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' hdndesc holds the full raw REQREMARKS for the row, even when the remark is long.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control117() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdndesc"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control117
            Return ctrl
        End Function

        ''' <summary>
        ''' A DBNull REQREMARKS gives an empty value, and the icon is hidden in that case too.
        ''' </summary>
        Public Sub __DataBinding__control117(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = Convert.ToString(Container.DataItem("REQREMARKS"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' The Description cell holds the icon literal followed by hdndesc.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control115(ByVal __ctrl As Control)
            Dim literal As DataBoundLiteralControl = Me.__BuildControl__control116()
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(literal)
            parser.AddParsedSubObject(Me.__BuildControl__control117())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control118(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "ItemHeight"
        End Sub

        ''' <summary>
        ''' The Description column (index 24), with ItemHeight on its cells.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control114() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control115), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderText = "Description"
            field.HeaderStyle.Font.Bold = True
            Me.__BuildControl__control118(field.ItemStyle)
            Return field
        End Function

        ''' <summary>
        ''' Four static strings around three bound values produce one img tag. The static parts
        ''' supply the id, class, quotes and style, and the bound parts fill the attributes between
        ''' them.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control121() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(4, 3)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                    <img id='imgMrdMissing' class='NewButton' src='")
            ctrl.SetStaticString(1, "' data-content='")
            ctrl.SetStaticString(2, "' title='")
            ctrl.SetStaticString(3, "' style='cursor: pointer; margin-right: 5px; width: 16px;margin-top: 0px;padding: 2px;' />" & vbCrLf & "                                ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control121
            Return ctrl
        End Function

        ''' <summary>
        ''' Runs per row. Each IIf evaluates IsDBNull on ChartStatus, so the three outputs always
        ''' agree on available or missing.
        ''' </summary>
        Public Sub __DataBind__control121(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' A DBNull ChartStatus means the chart is available. Any non-null value, even an empty
            ' string, selects the missing icon and the title "Chart Not Available". The three
            ' bound values fill src, data-content and title, in that order, between the four
            ' static strings.
            target.SetDataBoundString(0, Convert.ToString(IIf(IsDBNull(Container.DataItem("ChartStatus")), "../Img/Mrd_Available.png", "../Img/Mrd_Missing.png"), CultureInfo.CurrentCulture))
            ' Convert.ToString turns DBNull into "", so available charts get an empty
            ' data-content. The status text is HtmlEncoded because it lands inside a single-quoted
            ' attribute of raw markup.
            target.SetDataBoundString(1, HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("ChartStatus"), CultureInfo.CurrentCulture)))
            ' The title is one of two fixed phrases, so it needs no encoding, unlike data-content.
            target.SetDataBoundString(2, Convert.ToString(IIf(IsDBNull(Container.DataItem("ChartStatus")), "Chart Available", "Chart Not Available"), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' The chart status cell contains only the img literal, with no whitespace literals around
        ''' it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control120(ByVal __ctrl As Control)
            Dim literal As DataBoundLiteralControl = Me.__BuildControl__control121()
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(literal)
        End Sub

        ''' <summary>
        ''' Item cells of the chart status column get hidecolum.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control122(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "hidecolum"
        End Sub

        ''' <summary>
        ''' The header cell of the chart status column gets hidecolum too.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control123(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "hidecolum"
        End Sub

        ''' <summary>
        ''' The chart status column (index 25). Its header text is empty, and both header and cells
        ''' are marked hidecolum.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control119() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control120), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderText = ""
            field.HeaderStyle.Font.Bold = True
            Me.__BuildControl__control122(field.ItemStyle)
            Me.__BuildControl__control123(field.HeaderStyle)
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control7(ByVal __ctrl As DataControlFieldCollection)
            ' The grid has 26 columns, and each cell index follows this order: 0 Sl#, 1 Request
            ' Date, 2 Patient Type, 3 Patient ID, 4 untitled check-in, 5 Service No, 6 MRD No, 7
            ' Patient Name, 8 Type, 9 Request From, 10 Requested By, 11 Department, 12 Session, 13
            ' Token, 14 Rack, 15 Info, 16 Remarks (request), 17 Print, 18 Chart Out, 19 Taken By
            ' (input), 20 Taken By (label), 21 Remarks (input), 22 Printed, 23 Outlet, 24
            ' Description, 25 chart status. Inserting or moving a column shifts every later index.
            __ctrl.Add(Me.__BuildControl__control8())
            ' Each Add appends one field. The order of these calls is the left-to-right column
            ' order in the rendered table.
            __ctrl.Add(Me.__BuildControl__control11())
            __ctrl.Add(Me.__BuildControl__control20())
            __ctrl.Add(Me.__BuildControl__control23())
            __ctrl.Add(Me.__BuildControl__control30())
            __ctrl.Add(Me.__BuildControl__control34())
            __ctrl.Add(Me.__BuildControl__control37())
            __ctrl.Add(Me.__BuildControl__control40())
            __ctrl.Add(Me.__BuildControl__control43())
            __ctrl.Add(Me.__BuildControl__control46())
            __ctrl.Add(Me.__BuildControl__control49())
            __ctrl.Add(Me.__BuildControl__control54())
            __ctrl.Add(Me.__BuildControl__control57())
            __ctrl.Add(Me.__BuildControl__control60())
            __ctrl.Add(Me.__BuildControl__control63())
            __ctrl.Add(Me.__BuildControl__control66())
            __ctrl.Add(Me.__BuildControl__control72())
            __ctrl.Add(Me.__BuildControl__control75())
            __ctrl.Add(Me.__BuildControl__control81())
            __ctrl.Add(Me.__BuildControl__control91())
            __ctrl.Add(Me.__BuildControl__control97())
            __ctrl.Add(Me.__BuildControl__control101())
            __ctrl.Add(Me.__BuildControl__control105())
            __ctrl.Add(Me.__BuildControl__control110())
            __ctrl.Add(Me.__BuildControl__control114())
            __ctrl.Add(Me.__BuildControl__control119())
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control124(ByVal __ctrl As TableItemStyle)
            ' Selected rows get an AliceBlue background. The style is applied after the columns
            ' are added.
            __ctrl.BackColor = System.Drawing.Color.AliceBlue
        End Sub

        ''' <summary>
        ''' Builds grdChartList inside the panel template. __BuildControl__control6 calls it between
        ''' the resource slices at 73293 and 75085.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlgrdChartList() As GridView
            Dim ctrl As New GridView()
            ' The field is set before any grid property. The head render method reads it to write
            ' the grid's client ID.
            grdChartList = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "grdChartList"
            ' With paging off, every returned row renders in a single page. Sl# and hdnSlno
            ' therefore run 1..n across the whole list.
            ctrl.AllowPaging = False
            ctrl.PagerSettings.Mode = PagerButtons.NumericFirstLast
            ctrl.PageSize = 14
            ctrl.CssClass = "CommonTable"
            ' Keeps the header row when the query returns no rows. This includes the header
            ' templates of the Print, Chart Out and Taken By columns.
            ctrl.ShowHeaderWhenEmpty = True
            ctrl.GridLines = GridLines.None
            ' A zero-pixel border together with GridLines None and BorderStyle None leaves the
            ' table with no border markup of its own, so CommonTable styles it.
            ctrl.BorderWidth = New Unit(0.0R, UnitType.Pixel)
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            ' With AutoGenerateColumns False, only the 26 declared fields render. Extra columns in
            ' the data source add no columns.
            ctrl.AutoGenerateColumns = False
            ctrl.CellSpacing = 0
            ctrl.CellPadding = 0
            ' ViewStateMode Enabled keeps the grid's state even where a parent sets it to
            ' Disabled. Rows can then be rebuilt on a postback that does not rebind the grid.
            ctrl.ViewStateMode = ViewStateMode.Enabled
            ctrl.BorderStyle = BorderStyle.None
            ' Columns are added before SelectedRowStyle is set. Both happen before the grid enters
            ' the control tree.
            Me.__BuildControl__control7(ctrl.Columns)
            Me.__BuildControl__control124(ctrl.SelectedRowStyle)
            Return ctrl
        End Function

        ''' <summary>
        ''' btnLoad is a hidden plain button. Its ServerClick is an async trigger, so script can
        ''' start a grid refresh by clicking it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnLoad() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            btnLoad = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnLoad"
            ctrl.Name = "btnLoad"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
            Return ctrl
        End Function

        ''' <summary>
        ''' btnConsult, like btnLoad, btnAppointment and btnChartout, is hidden with display none.
        ''' Its ServerClick is registered as an async trigger, so activating it refreshes only
        ''' updatepanel1.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnConsult() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            btnConsult = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnConsult"
            ctrl.Name = "btnConsult"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
            Return ctrl
        End Function

        ''' <summary>
        ''' Same hidden-button pattern as btnLoad, under the ID btnAppointment.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnAppointment() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            btnAppointment = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnAppointment"
            ctrl.Name = "btnAppointment"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
            Return ctrl
        End Function

        ''' <summary>
        ''' Same hidden-button pattern, under the ID btnChartout.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnChartout() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            btnChartout = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnChartout"
            ctrl.Name = "btnChartout"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
            Return ctrl
        End Function

        ''' <summary>
        ''' hdnrights sits inside updatepanel1, so an async refresh re-renders it with whatever
        ''' value server code gives it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnrights() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnrights = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnrights"
            ' Every fresh render starts hdnrights at "0".
            ctrl.Value = "0"
            Return ctrl
        End Function

        ''' <summary>
        ''' chkPrintFilter is hidden at render, and so is its label. It starts unchecked.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlchkPrintFilter() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            chkPrintFilter = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.ID = "chkPrintFilter"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-bottom: 7px; display: none;")
            Return ctrl
        End Function

        ''' <summary>
        ''' UseSubmitBehavior keeps its default of True here, so Save renders as a submit input,
        ''' unlike Search. Alt+S matches the "[Alt+S]" text.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtSave() As Button
            Dim ctrl As New Button()
            btSave = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "btSave"
            ctrl.CssClass = "NewButton"
            ctrl.Text = "Save [Alt+S]"
            ctrl.AccessKey = "S"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "margin-right: 3px; width: 100px;height:30px;bottom:3px;")
            Return ctrl
        End Function

        ''' <summary>
        ''' btnPrint is built inside the panel but is not in the trigger list. As a child of the
        ''' panel it still posts back asynchronously, because ChildrenAsTriggers defaults to True.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnPrint() As Button
            Dim ctrl As New Button()
            btnPrint = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "btnPrint"
            ctrl.CssClass = "NewButton"
            ctrl.Text = "Print[Alt+P]"
            ctrl.AccessKey = "P"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 100px;height:30px;bottom:3px;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Content of updatepanel1, built when the panel instantiates its template. It builds the
        ''' radio filter, txtAdvptno, the grid, the hidden buttons, hdnrights, the print filter and
        ''' the Save and Print buttons, with resource slices between them.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control6(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' divFilterlist opens here. It holds the three radio buttons and their labels.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div id=""divFilterlist"" style=""  font-weight: bold; padding: 7px; color: rgb(0, 0, 0); display: block; border: 1px solid rgb(224, 223, 223); width: auto; float: left;"">" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControloptPending())
            ' The label's "for" uses the literal client ID of optPending, so it depends on the
            ' "DoctorContentPlaceHolder_" prefix.
            parser.AddParsedSubObject(New LiteralControl("<label for=""DoctorContentPlaceHolder_optPending"" style=""display: inline-block;cursor: pointer; margin-left: 3px; vertical-align: top;"">Pending list</label>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControloptPrinted())
            parser.AddParsedSubObject(New LiteralControl("<label for=""DoctorContentPlaceHolder_optPrinted"" style=""display: inline-block;cursor: pointer; margin-left: 3px; vertical-align: top;"">Printed list</label>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlOptMissingChart())
            ' The resource slices inside the panel run on from 72272 without gaps: 73293, 75085,
            ' 75407, 82015. The slices after the panel end at 84624+370=84994.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(72272, 1021, True))
            parser.AddParsedSubObject(Me.__BuildControltxtAdvptno())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(73293, 1792, True))
            ' The grid sits between the slices ending at 75085 and starting at 75085. Its table
            ' markup renders between those two static pieces.
            parser.AddParsedSubObject(Me.__BuildControlgrdChartList())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControlbtnLoad())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControlbtnConsult())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControlbtnAppointment())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControlbtnChartout())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControlhdnrights())
            ' 75085 + 322 = 75407, where the slice after btnPrint begins.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(75085, 322, True))
            parser.AddParsedSubObject(Me.__BuildControlchkPrintFilter())
            parser.AddParsedSubObject(New LiteralControl("<label for=""chkPrintFilter"" id=""lblPrintFilter"" style=""margin-left: 4px; margin-right: 5px; color: Black; display: none;"">Selection print</label>" & vbCrLf & "                         "))
            parser.AddParsedSubObject(Me.__BuildControlbtSave())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlbtnPrint())
            ' 75407 + 6608 = 82015, the offset of the first slice after the panel, in
            ' __BuildControlContent2.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(75407, 6608, True))
        End Sub

        ''' <summary>
        ''' Refreshes the panel asynchronously when the hidden btnLoad is server-clicked.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control126() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            ' ControlID is resolved against the panel's naming container. It must equal the server
            ' ID "btnLoad", not a rendered client ID.
            trigger.ControlID = "btnLoad"
            trigger.EventName = "ServerClick"
            Return trigger
        End Function

        ''' <summary>
        ''' The async trigger for btnChartout's ServerClick.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control127() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "btnChartout"
            trigger.EventName = "ServerClick"
            Return trigger
        End Function

        ''' <summary>
        ''' The async trigger for btnConsult's ServerClick.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control128() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "btnConsult"
            trigger.EventName = "ServerClick"
            Return trigger
        End Function

        ''' <summary>
        ''' The async trigger for btnAppointment's ServerClick.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control129() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "btnAppointment"
            trigger.EventName = "ServerClick"
            Return trigger
        End Function

        ''' <summary>
        ''' The async trigger for btnShow's Click. It uses the Click event because btnShow is a
        ''' WebControls Button.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control130() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "btnShow"
            trigger.EventName = "Click"
            Return trigger
        End Function

        ''' <summary>
        ''' btSave is inside the panel and would post asynchronously anyway. Listing it makes its
        ''' Click an explicit trigger as well.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control131() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "btSave"
            trigger.EventName = "Click"
            Return trigger
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control125(ByVal __ctrl As UpdatePanelTriggerCollection)
            ' btnShow sits outside the panel, so without its trigger a Search click would cause a
            ' full-page postback. The four hidden HtmlInputButtons are listed with ServerClick,
            ' and btnShow and btSave with Click. Each ControlID must stay equal to the ID given
            ' when that control is built.
            __ctrl.Add(Me.__BuildControl__control126())
            __ctrl.Add(Me.__BuildControl__control127())
            __ctrl.Add(Me.__BuildControl__control128())
            __ctrl.Add(Me.__BuildControl__control129())
            __ctrl.Add(Me.__BuildControl__control130())
            __ctrl.Add(Me.__BuildControl__control131())
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlupdatepanel1() As UpdatePanel
            Dim ctrl As New UpdatePanel()
            updatepanel1 = ctrl
            ctrl.TemplateControl = Me
            ' The panel's controls, including the grid, are created only when the panel
            ' instantiates this template. Fields such as grdChartList stay Nothing until then.
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control6))
            ctrl.ID = "updatepanel1"
            ' In Conditional mode the panel redraws only for its declared triggers, postbacks from
            ' controls inside it, or an explicit Update call. A postback from another control
            ' outside the panel does not redraw the grid.
            ctrl.UpdateMode = UpdatePanelUpdateMode.Conditional
            Me.__BuildControl__control125(ctrl.Triggers)
            Return ctrl
        End Function

        ''' <summary>
        ''' The description textarea is built after the panel and between the slices at 82345 and
        ''' 84624.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtDesc() As HtmlTextArea
            Dim ctrl As New HtmlTextArea()
            txtDesc = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "txtDesc"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width:397px; height: 50px;")
            ' maxlength on a textarea is a browser-side limit of 1990 characters; nothing here
            ' trims the posted text.
            CType(ctrl, IAttributeAccessor).SetAttribute("maxlength", "1990")
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the DoctorContentPlaceHolder content: the status divs and UpdateProgress, the
        ''' menu, the hidden fields, the filter row, the print iframe, and then updatepanel1
        ''' followed by the description area.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlContent2(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' divLoadStatus1 starts hidden and shows "Refreshing....". It is separate from the
            ' UpdateProgress template and is not controlled by it.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""divLoadStatus1"" class=""divLoadStatus"" style=""display: none; top: 40px"">" & vbCrLf & "        Refreshing...." & vbCrLf & "    </div>" & vbCrLf & "    "))
            parser.AddParsedSubObject(Me.__BuildControlupdateProgress1())
            ' SummaryDiv11 and DivTopMenuchild open here. They close after hidMenu, in the literal
            ' that follows it.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""SummaryDiv11"" style=""padding: 0px; height: 95%; border: none; width: 99.5%;"">" & vbCrLf & "        <div id=""DivTopMenuchild"" style=""float: left; box-shadow: 2px 0px 4px 0px rgb(225, 234, 244);"">" & vbCrLf & "            <ul>" & vbCrLf & "                "))
            parser.AddParsedSubObject(Me.__BuildControlliPendingChart())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            parser.AddParsedSubObject(Me.__BuildControlliConsultationList())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            parser.AddParsedSubObject(Me.__BuildControlliAppoinmentlist())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            parser.AddParsedSubObject(Me.__BuildControlliCharoutList())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </ul>" & vbCrLf & vbCrLf & "        </div>" & vbCrLf & "        "))
            ' hidMenu is rendered inside SummaryDiv11, right after the menu list closes.
            parser.AddParsedSubObject(Me.__BuildControlhidMenu())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    "))
            parser.AddParsedSubObject(Me.__BuildControlhdndocode())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            parser.AddParsedSubObject(Me.__BuildControlhdnvscslno())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            parser.AddParsedSubObject(Me.__BuildControlhdnSelectdocode())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            parser.AddParsedSubObject(Me.__BuildControlhdnSelectRrslno())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            parser.AddParsedSubObject(Me.__BuildControlhdnAutoRefreshtime())
            ' The slice from 82015 to 82345 comes before ChkDate in the filter row.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(82015, 330, True))
            parser.AddParsedSubObject(Me.__BuildControlChkDate())
            ' The "for" attribute depends on the "DoctorContentPlaceHolder_" prefix.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <label id=""lblDatechk"" class=""DateChecked NewButton"" style=""margin-left: 5px;margin-right:6px;width:50px;cursor: pointer; color: black""" & vbCrLf & "                for=""DoctorContentPlaceHolder_ChkDate"">" & vbCrLf & "                Date wise</label>" & vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControllbldate())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControltxtSheduleDate())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControlLabel1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControltxtSheduleToDate())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControlLabel2())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControltxtPatient())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControlddlvsttype())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControlbtnShow())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        <div style=""width: auto; float: left; margin-top: 12px; margin-bottom: 8px; margin-left: 2px;"">" & vbCrLf & "            " & vbCrLf & "        </div>" & vbCrLf & "    </div>" & vbCrLf & "    "))
            ' The iframe comes after the filter row closes and before divRequestedChart opens.
            parser.AddParsedSubObject(Me.__BuildControldivChartLinePrint())
            ' updatepanel1 sits inside divRequestedChart. The description textarea built below is
            ' outside the panel, so an async refresh does not reset it.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""divRequestedChart"" style=""box-sizing: border-box;margin-left: 3px;padding: 4px;width: auto!important;display:flow-root;margin-top:43px;border: 1px solid #e2e2e2;"">" & vbCrLf & vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControlupdatepanel1())
            ' 82345 + 2279 = 84624, the start of the final slice after txtDesc.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(82345, 2279, True))
            parser.AddParsedSubObject(Me.__BuildControltxtDesc())
            ' The last slice, from 84624 to 84994, closes the content. No resource offset in this
            ' class goes beyond 84994.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(84624, 370, True))
        End Sub

        ''' <summary>
        ''' Builds the page tree once per request. It sets the master page, initialises the culture,
        ''' and registers the two content templates before adding page-level literals.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As mrd_requestedchartissue_aspx)
            ' The master page is set before the content templates are attached. It is the same
            ' master listed among the dependencies.
            __ctrl.MasterPageFile = "~/MRD/MRDMaster.master"
            ' InitializeCulture runs before any control or template is created. The culture it
            ' sets is the one later used by Format and by the Convert.ToString(…,
            ' CultureInfo.CurrentCulture) calls when rows are bound.
            Me.InitializeCulture()
            ' The names passed to AddContentTemplate must match ContentPlaceHolder IDs in
            ' MRDMaster.master. "DoctorContentPlaceHolder" is also the prefix of the client IDs
            ' written as literals in label "for" attributes and in the head script, such as
            ' "DoctorContentPlaceHolder_optPending" and
            ' "DoctorContentPlaceHolder_txtSheduleToDate". Renaming the placeholder leaves those
            ' references pointing at nothing, with no error.
            Me.AddContentTemplate("Masterhead", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlContent1)))
            Me.AddContentTemplate("DoctorContentPlaceHolder", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlContent2)))
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' Only whitespace is added at page level. Everything visible comes from the two
            ' content templates.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        End Sub

        ''' <summary>
        ''' Sets the order for every request: base initialisation, the resource pointer, the control
        ''' tree, the file dependencies, and then request validation.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            ' The base initialisation runs before anything in this class touches the resource or
            ' the tree.
            MyBase.FrameworkInitialize()
            ' The resource pointer must be set before the tree is built. Every
            ' CreateResourceBasedLiteralControl call, and every WriteUTF8ResourceString call made
            ' later at render, reads its offset and length from this block.
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            ' The shared dependency list is attached to every instance, so each request's page is
            ' tied to the same eight files.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Request.ValidateInput turns on request validation for the form, query string and
            ' cookie collections. The check runs when a collection is first read, not here. A
            ' posted remark or description containing text such as "<b" is therefore rejected with
            ' HttpRequestValidationException at the point the handler reads it.
            Me.Request.ValidateInput()
        End Sub

        ''' <summary>
        ''' ASP.NET uses this fixed value to identify the page type when it checks view state. Pages
        ''' rendered by a type with a different value do not accept each other's view state.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -1476340460
        End Function

        ''' <summary>
        ''' Passes the request straight to the base Page, which runs init, load, postback events and
        ''' render for this instance.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace
