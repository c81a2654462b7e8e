Imports System.Globalization
Imports System.Net

''' <summary>The page's server-side jobs, driven through HTTP against the started site; each test has fresh data.</summary>
<Collection("site")>
Public Class PageTests
    Private ReadOnly site As Site

    Public Sub New(ByVal site As Site)
        Me.site = site
        ' xUnit builds a new PageTests for each test, so resetting here gives every test the
        ' schema plus seed data, with no chart-out row or changed setting left over from an
        ' earlier test.
        site.Reset()
    End Sub

    ''' <summary>
    ''' Formats today shifted by offset days as dd/MM/yyyy; the invariant culture keeps the slashes
    ''' whatever the machine's locale, so Day(-7) is the date a week back in the form the date boxes
    ''' and labels use.
    ''' </summary>
    Private Shared Function Day(ByVal offset As Integer) As String
        Return Date.Today.AddDays(offset).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Each call makes a new PageClient with its own cookie container, so two sign-ins, such as
    ''' MRD01 and APPROVER, keep separate sessions.
    ''' </summary>
    Private Function Clerk(Optional ByVal userCode As String = "MRD01") As PageClient
        Return New PageClient(site).SignIn(userCode)
    End Function

    ''' <summary>
    ''' Gives each CHART_OUT row as SOURCE:PTNO:CTYPE:TAKENBY:REMARKS, joined by single spaces, with
    ''' a null remark as empty; with no rows group_concat gives NULL, which sqlite3 prints as an
    ''' empty line, so the trimmed result is "".
    ''' </summary>
    Private Function ChartOuts() As String
        Return site.Run("SELECT group_concat(SOURCE || ':' || PTNO || ':' || CTYPE || ':' || TAKENBY || ':' || IFNULL(REMARKS, ''), ' ') FROM CHART_OUT")
    End Function

    <Fact>
    Public Sub OpeningThePage_SendsAnUnknownUserToSignIn_AndShowsTheSignedInUserTheMenuTodayAndRefreshTime()
        ' Redirects are off and no cookie is kept, so the 302 for a request that is not signed in
        ' is seen as it is, not followed.
        Using anonymous As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False}) With {.BaseAddress = New Uri(site.BaseUrl)}
            Dim response = anonymous.GetAsync(PageClient.PageUrl).Result
            Assert.Equal(HttpStatusCode.Found, response.StatusCode)
            Assert.Equal("/Login.aspx?ReturnUrl=%2fMRD%2fRequestedChartIssue.aspx", response.Headers.Location.OriginalString)
        End Using
        Dim page = Clerk()
        For Each entry In {"mnuPendingChart", "mnuConsultationList", "mnuAppointmenList", "mnuChartoutList"}
            Assert.Contains("id=""" & entry & """", page.Html)
        Next
        ' The page fills both date boxes by script, so the jQuery val calls are looked for in the
        ' markup, not in Fields.
        Assert.Contains("txtSheduleDate').val('" & Day(0) & "');", page.Html)
        Assert.Contains("txtSheduleToDate').val('" & Day(0) & "');", page.Html)
        ' Fields holds the hidden input's value after ReadForm; 120 is what the seeded settings
        ' produce.
        Assert.Equal("120", page.Fields(PageClient.P & "hdnAutoRefreshtime"))
    End Sub

    <Fact>
    Public Sub RefreshTime_IsTheSettingsValue_OrZeroWhenAutoRefreshIsOff()
        ' Each Clerk() renders the page afresh after the update; with AUTO_REFRESH set to 'N' the
        ' field reads 0 even though the seconds value is still 45.
        site.Run("UPDATE MRD_SETTINGS SET AUTO_REFRESH_SECONDS = 45;")
        Assert.Equal("45", Clerk().Fields(PageClient.P & "hdnAutoRefreshtime"))
        site.Run("UPDATE MRD_SETTINGS SET AUTO_REFRESH = 'N';")
        Assert.Equal("0", Clerk().Fields(PageClient.P & "hdnAutoRefreshtime"))
    End Sub

    <Fact>
    Public Sub DirectChartRequisitionList_ShowsRequestsWithoutChartOut_AndNoChartOutBoxForAChartNotInTheRoom()
        ' The expected IDs follow the grid's row order, so this also pins how the list is sorted.
        Dim page = Clerk().Load("PENDING", fromDate:=Day(-7), toDate:=Day(0))
        Assert.Equal({"PT00000003", "PT00000002", "PT00000004"}, page.PatientIds())
        Assert.True(page.Row("PT00000004").HasChartOutBox)
        Dim missing = page.Row("PT00000002")
        ' A chart that is not in the room gets the MissChart image in place of the Chart Out box.
        Assert.False(missing.HasChartOutBox)
        Assert.Contains("MissChart.png", missing.Html)
        Assert.Equal("Dev Kumar", page.Row("PT00000004").Text("lblPatientName"))
    End Sub

    <Fact>
    Public Sub ConsultationList_ShowsPendingPrintedOrMissingChartConsultations()
        Dim page = Clerk().Load("CONSULT", fromDate:=Day(0), toDate:=Day(0))
        Assert.Equal({"PT00000001", "PT00000002"}, page.PatientIds())
        Assert.Contains("User : Front Desk", page.Row("PT00000001").Html)
        ' consultList sets the posted value of the optPending radio group, which switches between
        ' the pending, printed and missing-chart lists on the same page object.
        Assert.Equal({"PT00000001"}, page.Load("CONSULT", fromDate:=Day(0), toDate:=Day(0), consultList:="optPrinted").PatientIds())
        Assert.Equal({"PT00000002"}, page.Load("CONSULT", fromDate:=Day(0), toDate:=Day(0), consultList:="OptMissingChart").PatientIds())
    End Sub

    <Fact>
    Public Sub ConsultationList_WithoutDates_NeedsAPatient()
        ' dateWise:=False removes ChkDate from Fields, as an unticked box is not posted; with
        ' neither dates nor a patient the server only warns and the grid is empty.
        Dim page = Clerk().Load("CONSULT", dateWise:=False)
        Assert.Equal({"Enter partient ID"}, page.Warnings())
        Assert.Empty(page.Rows())
        Assert.Equal({"PT00000003"}, page.Load("CONSULT", dateWise:=False, patient:="3").PatientIds())
    End Sub

    <Fact>
    Public Sub AppointmentList_ShowsTheAppointmentsInTheDates()
        Dim page = Clerk().Load("APPOINMENT", fromDate:=Day(0), toDate:=Day(1))
        Assert.Equal({"PT00000003", "PT00000004"}, page.PatientIds())
        Assert.Equal(Day(0), page.Row("PT00000003").Text("lblRequestDate"))
        ' Narrowing the range to today alone drops the appointment dated tomorrow.
        Assert.Equal({"PT00000003"}, page.Load("APPOINMENT", fromDate:=Day(0), toDate:=Day(0)).PatientIds())
    End Sub

    <Fact>
    Public Sub ChartOutList_ShowsChartsOutByVisitType_AndMarksMultipleVisits()
        ' Two charts are taken out from different lists so the CHARTOUT list has one inpatient and
        ' one outpatient row to filter.
        Dim page = Clerk().Load("PENDING", dateWise:=False)
        page.Tick(page.Row("PT00000004"), "Nurse Mary").Press("btSave")
        page.Load("CONSULT", fromDate:=Day(0), toDate:=Day(0))
        page.Tick(page.Row("PT00000001"), "Dr. Ravi").Press("btSave")
        page.Load("CHARTOUT", fromDate:=Day(0), toDate:=Day(0))
        Assert.Equal({"PT00000004", "PT00000001"}, page.PatientIds())
        Assert.Contains("ImgMultiplevisit", page.Row("PT00000001").Html)
        Assert.DoesNotContain("ImgMultiplevisit", page.Row("PT00000004").Html)
        Assert.Equal("IP", page.Row("PT00000004").Text("lblcharttype"))
        ' ddlvsttype "O" and "I" keep one visit type each, while the default "A" shows both.
        Assert.Equal({"PT00000001"}, page.Load("CHARTOUT", fromDate:=Day(0), toDate:=Day(0), visitType:="O").PatientIds())
        Assert.Equal({"PT00000004"}, page.Load("CHARTOUT", fromDate:=Day(0), toDate:=Day(0), visitType:="I").PatientIds())
        Assert.Empty(page.Load("CHARTOUT", fromDate:=Day(-2), toDate:=Day(-1)).Rows())
    End Sub

    <Fact>
    Public Sub Filters_DatesAreInclusive_DateWiseOffShowsAll_AndThePatientIdIsConverted()
        Dim page = Clerk()
        ' A from and to date on the same day still matches that day's requests, so both ends are
        ' inclusive.
        Assert.Equal({"PT00000003"}, page.Load("PENDING", fromDate:=Day(-3), toDate:=Day(-3)).PatientIds())
        Assert.Equal({"PT00000002", "PT00000004"}, page.Load("PENDING", fromDate:=Day(0), toDate:=Day(0)).PatientIds())
        ' With ChkDate left out, the dates still posted are ignored and all three pending rows
        ' come back.
        Assert.Equal(3, page.Load("PENDING", dateWise:=False, fromDate:=Day(0), toDate:=Day(0)).Rows().Count)
        page.Load("PENDING", dateWise:=False, patient:="4")
        Assert.Equal({"PT00000004"}, page.PatientIds())
        ' The server writes the converted ID back into the patient box by script, and lower-case
        ' input is matched too.
        Assert.Contains("txtPatient').val('PT00000004')", page.Html)
        Assert.Equal({"PT00000004"}, page.Load("PENDING", dateWise:=False, patient:="pt00000004").PatientIds())
    End Sub

    <Fact>
    Public Sub Save_ChartsOutTheTickedRowsOfEachDemandList()
        Dim page = Clerk().Load("PENDING", dateWise:=False)
        ' Tick only changes Fields; Press then posts them with btSave, and the answer carries a
        ' script that clicks the pending menu again.
        page.Tick(page.Row("PT00000004"), "Nurse Mary", "for surgery").Press("btSave")
        Assert.Contains("$('#mnuPendingChart').click();", page.Html)
        Assert.DoesNotContain("PT00000004", page.Load("PENDING", dateWise:=False).PatientIds())
        page.Load("CONSULT", fromDate:=Day(0), toDate:=Day(0))
        page.Tick(page.Row("PT00000001"), "Dr. Ravi").Press("btSave")
        page.Load("APPOINMENT", fromDate:=Day(0), toDate:=Day(0))
        page.Tick(page.Row("PT00000003"), "Porter").Press("btSave")
        ' One row per demand list in the order saved: the pending list's row carries IP, the
        ' consultation and appointment rows OP, and a missing remark leaves a trailing colon.
        Assert.Equal("PENDING:PT00000004:IP:Nurse Mary:for surgery CONSULT:PT00000001:OP:Dr. Ravi: APP:PT00000003:OP:Porter:", ChartOuts())
        Assert.Equal("Porter", page.Load("CHARTOUT", dateWise:=False).Row("PT00000003").Text("lblTakenby"))
    End Sub

    <Fact>
    Public Sub Save_NeedsTakenByAndATickedRow_AndAChartOutTakesTheChartOutOfTheRoom()
        Dim page = Clerk().Load("CONSULT", fromDate:=Day(0), toDate:=Day(0))
        ' An empty Taken By and one of a single space are both refused, and the two messages
        ' differ in case, which the test pins.
        page.Tick(page.Row("PT00000001"), "").Press("btSave")
        Assert.Equal({"Taken by should be Mandatory"}, page.Warnings())
        page.Load("PENDING", dateWise:=False).Press("btSave")
        Assert.Equal({"Select atleast one chart out"}, page.Warnings())
        page.Load("APPOINMENT", dateWise:=False)
        page.Tick(page.Row("PT00000003"), " ").Press("btSave")
        Assert.Equal({"Taken by should be mandatory"}, page.Warnings())
        ' None of the three refused saves wrote a row.
        Assert.Equal("", ChartOuts())
        page.Load("CONSULT", fromDate:=Day(0), toDate:=Day(0))
        page.Tick(page.Row("PT00000001"), "Dr. Ravi").Press("btSave")
        ' Once charted out, the printed consultation row loses its box and shows NotinMRD.png with
        ' who took it.
        Dim printed = page.Load("CONSULT", fromDate:=Day(0), toDate:=Day(0), consultList:="optPrinted").Row("PT00000001")
        Assert.False(printed.HasChartOutBox)
        Assert.Contains("NotinMRD.png", printed.Html)
        Assert.Contains("Chart out to Dr. Ravi", printed.Html)
    End Sub

    <Fact>
    Public Sub Print_MarksTheListedRowsPrinted_ExceptThoseLeftOutOfASelectionPrint()
        Dim page = Clerk().Load("PENDING", dateWise:=False)
        Assert.All(page.Rows(), Sub(r) Assert.Equal("NO", r.Text("lblPrint")))
        ' The row's ChkPrinthide field is set to N straight in Fields; that row alone stays
        ' unprinted, so the list reads YES, NO, YES in row order.
        page.Fields(page.Row("PT00000002").Prefix & "ChkPrinthide") = "N"
        page.Press("btnPrint")
        Assert.Contains("$('#mnuPendingChart').click();", page.Html)
        page.Load("PENDING", dateWise:=False)
        Assert.Equal({"YES", "NO", "YES"}, page.Rows().Select(Function(r) r.Text("lblPrint")))
        ' Pressing print with nothing changed marks every listed row.
        page.Load("APPOINMENT", dateWise:=False).Press("btnPrint")
        Assert.Equal({"YES", "YES"}, page.Load("APPOINMENT", dateWise:=False).Rows().Select(Function(r) r.Text("lblPrint")))
    End Sub

    <Fact>
    Public Sub PageMethods_ConvertThePatientId_AndStoreRemarksAndDescriptions()
        Dim page = Clerk()
        ' PageMethod wraps the JSON in paramData and returns the raw "d" envelope; " 4 " is
        ' trimmed and expanded, and an empty ID comes back empty.
        Assert.Equal("{""d"":{""ptno"":""PT00000004""}}", page.PageMethod("GetPatientNumber", "{""ptno"":"" 4 ""}"))
        Assert.Equal("{""d"":{""ptno"":""""}}", page.PageMethod("GetPatientNumber", "{""ptno"":""""}"))
        Assert.Equal("{""d"":1}", page.PageMethod("SaveRemarks", "{""Vsc_slno"":""101"",""DoCode"":""D01"",""Remarks"":""patient's file""}"))
        Assert.Equal("patient's file", page.Load("CONSULT", fromDate:=Day(0), toDate:=Day(0)).Row("PT00000001").Value("txtRem"))
        page.Load("PENDING", dateWise:=False).Tick(page.Row("PT00000004"), "Nurse Mary").Press("btSave")
        Dim chartOut = page.Load("CHARTOUT", dateWise:=False).Row("PT00000004")
        ' The keys come from the chart-out row's hidden inputs, and the JSON is left open so each
        ' call appends its Descrpt value and closing brace.
        Dim keys = "{""VscSlno"":""" & chartOut.Value("hidRRlNo") & """,""DoCode"":""" & chartOut.Value("hidDoCode") & """,""Descrpt"":"
        Assert.Equal("{""d"":""Success""}", page.PageMethod("SaveDescription", keys & """kept in ward's rack""}"))
        Assert.Equal("kept in ward's rack", page.Load("CHARTOUT", dateWise:=False).Row("PT00000004").Value("hdndesc"))
        ' An empty description and an unknown VscSlno both answer failure.
        Assert.Equal("{""d"":""failure""}", page.PageMethod("SaveDescription", keys & """""}"))
        Assert.Equal("{""d"":""failure""}", page.PageMethod("SaveDescription", "{""VscSlno"":""99"",""DoCode"":""D01"",""Descrpt"":""x""}"))
    End Sub

    <Fact>
    Public Sub ApprovalRights_WithTheSettingOn_OnlyAUserWithTheMenuGetsChartOutBoxes()
        ' With approval on, the default clerk sees Tool-Block.png and a HideSelectAll call instead
        ' of boxes, while the APPROVER sign-in keeps the box and gets no such call.
        site.Run("UPDATE MRD_SETTINGS SET CHART_APPROVAL = 'Y';")
        Dim clerkPage = Clerk().Load("PENDING", dateWise:=False)
        Dim row = clerkPage.Row("PT00000004")
        Assert.False(row.HasChartOutBox)
        Assert.Contains("Tool-Block.png", row.Html)
        Assert.Contains("$(document).ready(function() {   HideSelectAll();});", clerkPage.Html)
        Dim approver = Clerk("APPROVER").Load("PENDING", dateWise:=False)
        Assert.True(approver.Row("PT00000004").HasChartOutBox)
        Assert.DoesNotContain("$(document).ready(function() {   HideSelectAll();});", approver.Html)
    End Sub
End Class
