Imports System.Globalization
Imports Microsoft.Playwright

''' <summary>The page's client jobs in headless Chromium (Debian's /usr/bin/chromium) against the started site.</summary>
<Collection("site")>
Public Class BrowserTests
    Implements IAsyncLifetime

    Private ReadOnly site As Site
    Private playwright As IPlaywright
    Private browser As IBrowser
    Private page As IPage

    ''' <summary>
    ''' xUnit makes a new instance for each test, so Reset runs before every test and each one
    ''' starts from the same data. Tests in the "site" collection run one at a time.
    ''' </summary>
    Public Sub New(ByVal site As Site)
        Me.site = site
        site.Reset()
    End Sub

    ''' <summary>
    ''' Each test gets its own browser and page, so no session carries over and every test signs in.
    ''' </summary>
    Public Async Function InitializeAsync() As Task Implements IAsyncLifetime.InitializeAsync
        playwright = Await Microsoft.Playwright.Playwright.CreateAsync()
        ' Uses Debian's Chromium at a fixed path instead of a browser that Playwright downloads;
        ' the flags turn off background network and update traffic.
        browser = Await playwright.Chromium.LaunchAsync(New BrowserTypeLaunchOptions With {
            .ExecutablePath = "/usr/bin/chromium",
            .Args = {"--no-sandbox", "--disable-gpu", "--disable-background-networking", "--disable-component-update", "--disable-sync"}})
        page = Await browser.NewPageAsync()
        ' Ten seconds is the default limit for every wait and click on this page.
        page.SetDefaultTimeout(10000)
    End Function

    Public Async Function DisposeAsync() As Task Implements IAsyncLifetime.DisposeAsync
        Await browser.CloseAsync()
        playwright.Dispose()
    End Function

    Private Async Function SignIn() As Task
        ' Submits the sign-in form with its prefilled values, so the signed-in user name is
        ' "Records Clerk". Escaping keeps the page URL intact inside ReturnUrl.
        Await page.GotoAsync(site.BaseUrl & "/Login.aspx?ReturnUrl=" & Uri.EscapeDataString(PageClient.PageUrl))
        Await page.ClickAsync("button[type=submit]")
        ' The label appears only once the redirect has loaded the records page.
        Await page.WaitForSelectorAsync("#lblSignedIn")
    End Function

    ' Waits until no partial postback is under way, also none that the last one's scripts started.
    Private Async Function Settle() As Task
        ' Two rounds are needed because a finished postback's scripts can start another one, such
        ' as a list reload, which a single check would miss; the pause gives it time to start.
        For i = 1 To 2
            Await page.WaitForFunctionAsync("() => !Sys.WebForms.PageRequestManager.getInstance().get_isInAsyncPostBack()")
            Await page.WaitForTimeoutAsync(300)
        Next
    End Function

    ''' <summary>
    ''' Used for anything that posts back; page.ClickAsync is called directly where only client
    ''' script runs.
    ''' </summary>
    Private Async Function Click(ByVal selector As String) As Task
        Await page.ClickAsync(selector)
        Await Settle()
    End Function

    Private Async Function PatientIds() As Task(Of String())
        ' Reads the patient IDs of the visible rows in display order, so the assertions compare
        ' ordered arrays.
        Return Await page.EvalOnSelectorAllAsync(Of String())("#DoctorContentPlaceHolder_grdChartList tbody tr:visible input.clsPtNoDup", "boxes => boxes.map(b => b.value)")
    End Function

    Private Function Row(ByVal ptno As String) As ILocator
        ' Matches the grid row whose text contains the ID anywhere.
        Return page.Locator("#DoctorContentPlaceHolder_grdChartList tbody tr").Filter(New LocatorFilterOptions With {.HasText = ptno})
    End Function

    <Fact>
    Public Async Function MenuEntriesShowTheirLists_AndSearchReloadsTheShownList() As Task
        Await SignIn()
        Await Click("#mnuPendingChart")
        ' The hidden field records which list is shown; Search and the other reloads go by it.
        Assert.Equal("PENDING", Await page.InputValueAsync("#DoctorContentPlaceHolder_hidMenu"))
        Assert.Equal({"PT00000002", "PT00000004"}, Await PatientIds())
        Assert.False(Await page.IsVisibleAsync("#DoctorContentPlaceHolder_ddlvsttype"))
        Assert.True(Await page.IsVisibleAsync("#DoctorContentPlaceHolder_btSave"))
        Await Click("#mnuAppointmenList")
        Assert.Equal({"PT00000003"}, Await PatientIds())
        Await Click("#mnuChartoutList")
        Assert.True(Await page.IsVisibleAsync("#DoctorContentPlaceHolder_ddlvsttype"))
        Assert.False(Await page.IsVisibleAsync("#DoctorContentPlaceHolder_btSave"))
        Await Click("#mnuConsultationList")
        Assert.Equal({"PT00000001", "PT00000002"}, Await PatientIds())
        Await Click("label[for=DoctorContentPlaceHolder_optPrinted]")
        ' The database changes behind the page, so only the Show button's reload can reflect it.
        site.Run("UPDATE CONSULTATION SET CHARTPRINT = 'Y' WHERE SLNO = 103;")
        Await Click("#DoctorContentPlaceHolder_btnShow")
        Assert.Equal({"PT00000001", "PT00000002"}, Await PatientIds())
        ' The chosen radio button survives the partial postback.
        Assert.True(Await page.IsCheckedAsync("#DoctorContentPlaceHolder_optPrinted"))
    End Function

    <Fact>
    Public Async Function Filters_DatePickerDateWiseLabelAndPatientId() As Task
        Await SignIn()
        Dim yesterday = Date.Today.AddDays(-1)
        Await page.ClickAsync("#DoctorContentPlaceHolder_txtSheduleDate")
        ' The picker opens on the current month, so when yesterday falls in the previous month the
        ' test must step back first.
        If yesterday.Month <> Date.Today.Month Then Await page.ClickAsync(".ui-datepicker-prev")
        Await page.ClickAsync(".ui-datepicker-calendar a[data-date='" & yesterday.Day & "']")
        Assert.Equal(yesterday.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture), Await page.InputValueAsync("#DoctorContentPlaceHolder_txtSheduleDate"))
        ' Each click on the label toggles the date-wise box, so two clicks leave it checked again.
        Await page.ClickAsync("#lblDatechk")
        Assert.False(Await page.IsCheckedAsync("#DoctorContentPlaceHolder_ChkDate"))
        Await page.ClickAsync("#lblDatechk")
        Assert.True(Await page.IsCheckedAsync("#DoctorContentPlaceHolder_ChkDate"))
        Await page.Locator("#DoctorContentPlaceHolder_txtPatient").PressSequentiallyAsync("4-")
        Await page.PressAsync("#DoctorContentPlaceHolder_txtPatient", "Tab")
        ' The field's script turns "4-" into the full stored ID after focus leaves, so the test
        ' waits for the value before loading the list.
        Await page.WaitForFunctionAsync("() => $('#DoctorContentPlaceHolder_txtPatient').val() === 'PT00000004'")
        Await Click("#mnuPendingChart")
        Assert.Equal({"PT00000004"}, Await PatientIds())
    End Function

    <Fact>
    Public Async Function ChartOut_TickingEnablesTakenBy_SelectAllTicksEveryBox_AndSaveIssuesTheCharts() As Task
        Await SignIn()
        Await Click("#mnuPendingChart")
        Dim takenBy = Row("PT00000004").Locator("input[name$='$txtTakenby']")
        ' The Taken by box stays disabled until its row is ticked.
        Assert.True(Await takenBy.IsDisabledAsync())
        Await Row("PT00000004").Locator("input.Chartout").CheckAsync()
        Assert.True(Await takenBy.IsEnabledAsync())
        Await Click("#DoctorContentPlaceHolder_btSave")
        ' An empty Taken by stops the save with the alert.
        Assert.Equal("Taken by should be mandatory", Await page.InnerTextAsync("#lblAlertText"))
        Await takenBy.FillAsync("Nurse Mary")
        Await Click("#DoctorContentPlaceHolder_btSave")
        Assert.Equal({"PT00000002"}, Await PatientIds())
        ' The chart out row records its source, the patient and the typed name.
        Assert.Equal("PENDING:PT00000004:Nurse Mary", site.Run("SELECT SOURCE || ':' || PTNO || ':' || TAKENBY FROM CHART_OUT"))
        site.Run("INSERT INTO CHART_REQUEST (SLNO, PTNO, DOCODE, REQDATE) VALUES (9, 'PT00000001', 'D01', datetime('now', 'localtime')), (10, 'PT00000003', 'D02', datetime('now', 'localtime'));")
        Await Click("#mnuPendingChart")
        Await page.CheckAsync("#chkChartoutAll")
        Assert.Equal(2, Await page.Locator("input.Chartout:checked").CountAsync())
        Assert.Equal(2, Await page.Locator("input[name$='$txtTakenby']:enabled").CountAsync())
        ' Chart approval is read when the page loads, so the test signs in and reloads before
        ' checking that select-all is hidden.
        site.Run("UPDATE MRD_SETTINGS SET CHART_APPROVAL = 'Y';")
        Await SignIn()
        Await Click("#mnuPendingChart")
        Assert.False(Await page.IsVisibleAsync("#chkChartoutAll"))
    End Function

    <Fact>
    Public Async Function Print_PrintsTheListThroughTheIframe_AndSelectionPrintKeepsTheTickedRows() As Task
        ' A second appointment today gives the list two rows to tick and untick.
        site.Run("INSERT INTO APPOINTMENT (CSCODE, DOCODE, DONTOKEN, PTDDATE, PTNO, BK_SLNO) VALUES ('CS1', 'D02', 3, date('now', 'localtime'), 'PT00000001', 603);")
        Await SignIn()
        Await Click("#mnuAppointmenList")
        Await page.CheckAsync("#chkPrintAll")
        Assert.Equal(2, Await page.Locator("input[name$='$chkPrint']:checked").CountAsync())
        Await page.UncheckAsync("#chkPrintAll")
        Await Row("PT00000003").Locator("input[name$='$chkPrint']").CheckAsync()
        ' The label toggles the box that limits printing to the ticked rows.
        Await page.ClickAsync("#lblPrintFilter")
        Assert.True(Await page.IsCheckedAsync("#DoctorContentPlaceHolder_chkPrintFilter"))
        Await Click("#DoctorContentPlaceHolder_btnPrint")
        Dim printed = Await page.FrameLocator("#DoctorContentPlaceHolder_divChartLinePrint").Locator("body").InnerTextAsync()
        Assert.Contains("Appointment List, printed by Records Clerk", printed)
        Assert.Contains("PT00000003", printed)
        Assert.DoesNotContain("PT00000001", printed)
        ' Only the ticked appointment is marked printed; the other stays 'N' even though it was
        ' shown in the list.
        Assert.Equal("CS1:D01:7:Y CS1:D02:3:N", site.Run("SELECT group_concat(CSCODE || ':' || DOCODE || ':' || DONTOKEN || ':' || CHARTPRINT, ' ') FROM APPOINTMENT WHERE PTDDATE = date('now', 'localtime')"))
    End Function

    <Fact>
    Public Async Function ConsultationRemarks_FindPatient_AndChartOutDescription() As Task
        Await SignIn()
        Await Click("#mnuConsultationList")
        ' No Settle is used, so the Find box must filter the rows without a postback.
        Await page.FillAsync("#DoctorContentPlaceHolder_txtAdvptno", "2")
        Assert.Equal({"PT00000002"}, Await PatientIds())
        Await page.FillAsync("#DoctorContentPlaceHolder_txtAdvptno", "")
        Dim remarks = Row("PT00000001").Locator("input[name$='$txtRem']")
        Await remarks.FillAsync("file is torn")
        ' Leaving the box saves the remark through a partial postback, so Settle runs before the
        ' database is read.
        Await remarks.PressAsync("Tab")
        Await Settle()
        Assert.Equal("file is torn", site.Run("SELECT MRDREMARKS FROM CONSULTATION WHERE SLNO = 101"))
        ' A chart out with a description is inserted directly, so the chart out list has a row to
        ' open.
        site.Run("INSERT INTO CHART_OUT (SOURCE, REF_SLNO, DOCODE, PTNO, CTYPE, TAKENBY, REMARKS, OUTDATE) VALUES ('CONSULT', 101, 'D01', 'PT00000001', 'OP', 'Dr. Ravi', 'to OPD', datetime('now', 'localtime'));")
        Await Click("#mnuChartoutList")
        Await Row("PT00000001").Locator(".cldesc").ClickAsync()
        Assert.True(Await page.IsVisibleAsync("#Divdescript"))
        Assert.Equal("Records Clerk", Await page.EvaluateAsync(Of String)("() => $('#lblDescUser').text()"))
        Assert.Equal("to OPD", Await page.InputValueAsync("#DoctorContentPlaceHolder_txtDesc"))
        Await page.FillAsync("#DoctorContentPlaceHolder_txtDesc", "back by evening")
        Await Click("#btnSaveDesc")
        Assert.Equal("back by evening", site.Run("SELECT REMARKS FROM CHART_OUT"))
        Assert.Equal("Description saved by Records Clerk", Await page.InnerTextAsync("#lblAlertText"))
    End Function

    <Fact>
    Public Async Function AutoRefresh_ReloadsTheShownListEveryRefreshTime() As Task
        ' A two-second refresh lets several refresh cycles fit inside the six-second wait below.
        site.Run("UPDATE MRD_SETTINGS SET AUTO_REFRESH_SECONDS = 2;")
        Await SignIn()
        Await Click("#mnuPendingChart")
        ' The loading box can show and hide between polls, so the observer keeps a record of
        ' whether it was ever visible.
        Await page.EvaluateAsync("() => new MutationObserver(() => window.refreshingShown = window.refreshingShown || $('#divLoadStatus1').is(':visible'))" &
                                 ".observe(document.getElementById('divLoadStatus1'), { attributes: true })")
        site.Run("INSERT INTO CHART_REQUEST (SLNO, PTNO, DOCODE, REQDATE) VALUES (9, 'PT00000001', 'D01', datetime('now', 'localtime'));")
        Await page.WaitForFunctionAsync("() => $('input.clsPtNoDup[value=PT00000001]').length > 0", Nothing, New PageWaitForFunctionOptions With {.Timeout = 6000})
        Await Settle()
        Assert.True(Await page.EvaluateAsync(Of Boolean)("() => window.refreshingShown === true"))
        ' The loading box is hidden again once the refresh has finished.
        Assert.False(Await page.IsVisibleAsync("#divLoadStatus1"))
    End Function
End Class
