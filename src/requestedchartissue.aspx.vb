Imports System.Linq
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.Services
Imports Cylaza.Mediware.CAS.Core

Partial Class MRD_RequestedChartIssue
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' One helper instance shared by the page's instance methods for the session check, date
    ''' parsing and log writing; the shared web methods create their own, because they have no page
    ''' instance.
    ''' </summary>
    Dim _genFun As New GenFunction
    ''' <summary>
    ''' Holds the flag returned by CheckTokenorTime; the value "Y" makes the CONSULT grid label
    ''' column 1 "Token", and any other value labels it "Time". Page fields are rebuilt on every
    ''' request, so the value is carried between postbacks in ViewState.
    ''' </summary>
    Dim StrToken As String = ""
#Region "Page event"
    ''' <summary>
    ''' The first GET checks the session, caches the token flag and loads the auto-refresh interval.
    ''' Every request, postbacks included, then restores the flag and re-sections the grid's header
    ''' and pager rows.
    ''' </summary>
    Protected Sub Page_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        If (Not IsPostBack()) Then
            _genFun.CheckSession()
            Dim _CANewRegistrationBLL As New Cylaza.Mediware.CAS.Domain.CANewRegistrationBLL()
            StrToken = _CANewRegistrationBLL.CheckTokenorTime
            ViewState("StrToken") = StrToken
            LoadRefreshTime()
        End If
        ' Runs on every request. On the first load it re-reads the value just stored; on postbacks
        ' it is the only source of StrToken.
        StrToken = ViewState("StrToken")
        ' On the first GET the grid has not been bound, so SetPager finds no header or pager rows.
        ' On postbacks the rows rebuilt from view state get their thead/tfoot sections.
        SetPager()
    End Sub
#End Region
#Region "Functions"
    ''' <summary>
    ''' Builds one of four chart lists in the single shared grid, chosen by MenuName: "PENDING",
    ''' "CONSULT", "APPOINMENT" or "CHARTOUT". Each branch fetches a DataTable, pads its columns,
    ''' binds it, sets which of the 26 grid columns show, and queues client scripts that adjust the
    ''' layout. It also stores the table in Session("ChartPrintData"). It returns False when a
    ''' CONSULT search has neither a date filter nor a patient, or when an exception occurs. Any
    ''' other MenuName returns True after only disabling Print and hiding the filters.
    ''' </summary>
    Public Function LoadChartRequstLst(MenuName As String) As Boolean
        Dim _chartRequestDt As New DataTable()
        Dim dtToDate, dtFromDate As Date
        Dim _menuBLL As New Cylaza.Mediware.CAS.Domain.MenuBLL()
        Dim _mrdReuestChartBLL As New Cylaza.Mediware.CAS.Domain.MRDRequestChartBLL()
        Dim objMRDSettingsDto As Cylaza.Mediware.CAS.Core.MRDSettingsDto
        Dim _mrdSettingsBLL As New Cylaza.Mediware.CAS.Domain.MRDSettingsBLL()
        Dim StrPatientNo As String = ""
        Dim HasApprovalMenu As Boolean = False
        Dim _ChartStatus As String = ""
        Dim strChartOutType As String = ""
        Try
            ' Print starts disabled and is re-enabled only by a branch whose bound table has rows.
            ' An empty or failed load therefore leaves it off.
            btnPrint.Enabled = False
            ' The typed patient ID is converted by PatientBLL.PatientNumberConvert before use as a
            ' filter. The converted value is then written back into the textbox on the client, so
            ' the user sees the number that was actually searched. A blank box leaves StrPatientNo
            ' as an empty string.
            If txtPatient.Value.Trim.Length > 0 Then
                Dim _patientBLL As New Cylaza.Mediware.CAS.Domain.PatientBLL()
                StrPatientNo = _patientBLL.PatientNumberConvert(txtPatient.Value.Trim)
                ' JavaScriptStringEncode keeps quotes or backslashes in the converted number from
                ' breaking the single-quoted jQuery string literal.
                RunScript("$('#DoctorContentPlaceHolder_txtPatient').val('" & HttpUtility.JavaScriptStringEncode(StrPatientNo) & "')", True)
            End If
            ' Hides the filter panels and print-filter controls first; only the CONSULT branch
            ' shows the filter panels again.
            RunScript("$('#divFilterlist').hide();$('#divRightFilter').hide();$('#chkPrintFilter').hide();$('#lblPrintFilter').hide();", True)
            objMRDSettingsDto = _mrdSettingsBLL.GetMRDSettngs()
            ' The settings flags are mirrored into the session as "Y"/"N" strings; the same
            ' booleans drive the visibility of grid columns 5 and 6 below.
            Session("ShowServNo") = IIf(objMRDSettingsDto.ServiceNumberRights = True, "Y", "N")
            Session("ShowMrdNo") = IIf(objMRDSettingsDto.MrdNoRights = True, "Y", "N")
            ' The MenuName strings are compared exactly and are case-sensitive; "APPOINMENT" must
            ' match that spelling everywhere hidMenu is set and read.
            If MenuName = "PENDING" Then
                ' When the date checkbox is on, the raw textbox strings are passed as the range.
                ' Otherwise both bounds are Nothing, leaving the range out of the search. The same
                ' pattern repeats in every branch.
                If ChkDate.Checked = True Then
                    _chartRequestDt = _mrdReuestChartBLL.GetPendingRequestChart(txtSheduleDate.Value, txtSheduleToDate.Value, StrPatientNo, objMRDSettingsDto.LastEMRConsultation)
                Else
                    _chartRequestDt = _mrdReuestChartBLL.GetPendingRequestChart(Nothing, Nothing, StrPatientNo, objMRDSettingsDto.LastEMRConsultation)
                End If
                ' With approval rights enabled, the user's menu list decides whether pending rows
                ' can be checked out directly. hdnrights becomes "1" if CHARTREQAPPROVAL is among
                ' the user's menus, else "0". With approval rights disabled, hdnrights is "1".
                ' This must happen before DataBind, because grdChartList_RowdataBound reads
                ' hdnrights while each row is bound.
                If objMRDSettingsDto.chartApprovalRights = True Then
                    Dim dtMenuRights As DataTable
                    dtMenuRights = _menuBLL.GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "MD", "S", "")
                    If dtMenuRights IsNot Nothing Then
                        If dtMenuRights.Rows.Count > 0 Then
                            ' DataTable.Select with a filter expression returns the matching rows.
                            ' Any match grants the approval menu.
                            If dtMenuRights.Select("CMENU_UNIQUEID='CHARTREQAPPROVAL'", "").Length > 0 Then
                                HasApprovalMenu = True
                                hdnrights.Value = "1"
                            Else
                                hdnrights.Value = "0"
                            End If
                        End If
                    End If
                    ' Users without the approval menu get the select-all control hidden on the
                    ' client.
                    If HasApprovalMenu = False Then
                        RunScript("HideSelectAll();", True)
                    End If
                Else
                    hdnrights.Value = "1"
                End If
                ' Adds empty CType, Usc_Name and Cnc_Desc columns to the fetched table before
                ' binding. The grid is shared by all four lists; the CONSULT branch adds only
                ' CType, and CHARTOUT adds MultipleVisit, Usc_Name and Cnc_Desc.
                _chartRequestDt.Columns.Add("CType")
                _chartRequestDt.Columns.Add("Usc_Name")
                _chartRequestDt.Columns.Add("Cnc_Desc")

                ' DataBind must come before the column and header changes below. HeaderRow is
                ' created by binding, and grdChartList_DataBound sets header cell 1 to
                ' "Appointment Date" during this call.
                grdChartList.DataSource = _chartRequestDt
                grdChartList.DataBind()
                If _chartRequestDt.Rows.Count > 0 Then
                    btnPrint.Enabled = True
                End If
                ' Columns 0-25 are toggled one by one for this list. Columns 5 and 6 follow the
                ' service-number and MRD-number rights; the other flags differ per branch, so each
                ' branch sets the full set.
                grdChartList.Columns(0).Visible = True
                grdChartList.Columns(1).Visible = True
                grdChartList.Columns(2).Visible = False
                grdChartList.Columns(3).Visible = True
                grdChartList.Columns(4).Visible = True
                grdChartList.Columns(5).Visible = objMRDSettingsDto.ServiceNumberRights
                grdChartList.Columns(6).Visible = objMRDSettingsDto.MrdNoRights
                grdChartList.Columns(7).Visible = True
                grdChartList.Columns(8).Visible = True
                grdChartList.Columns(9).Visible = True
                grdChartList.Columns(10).Visible = True
                grdChartList.Columns(11).Visible = False
                grdChartList.Columns(12).Visible = False
                grdChartList.Columns(13).Visible = False
                grdChartList.Columns(14).Visible = True
                grdChartList.Columns(15).Visible = True
                grdChartList.Columns(16).Visible = True
                grdChartList.Columns(17).Visible = False
                grdChartList.Columns(18).Visible = True
                grdChartList.Columns(19).Visible = True
                grdChartList.Columns(20).Visible = False
                grdChartList.Columns(21).Visible = False
                grdChartList.Columns(22).Visible = True
                grdChartList.Columns(23).Visible = False
                grdChartList.Columns(24).Visible = False
                grdChartList.Columns(25).Visible = False
                ' Hides every element with the Hideinfo class for this list; CONSULT shows them
                ' instead.
                RunScript("$('.Hideinfo').hide();", True)
                ' Overrides the "Appointment Date" text that grdChartList_DataBound wrote during
                ' binding.
                grdChartList.HeaderRow.Cells(1).Text = "Request Date"
                RunScript("scrolltbl();$('#DoctorContentPlaceHolder_btSave').show();hide_substitute();$('#DivTrack').show();", True)
                RunScript("hide_indications()", True)
                RunScript("$('#divApprovalReq').show();", True)
                ' Keeps the table that was bound in the session for printing; the catch block
                ' clears it on failure.
                Session("ChartPrintData") = _chartRequestDt ' Alternate way of datatable and use for Print
                RunScript("$('#divMLC').hide();", True)
            ElseIf MenuName = "CONSULT" Then
                ' CONSULT is the only list that reveals the filter panels hidden at the start of
                ' the method.
                RunScript("$('#divFilterlist').show();$('#divRightFilter').show();", True)
                ' With the date filter on and no start date entered, both bounds default to
                ' today's date in dd/MM/yyyy with invariant culture, so the search covers a single
                ' day.
                If ChkDate.Checked = True And txtSheduleDate.Value.Trim = "" Then
                    txtSheduleDate.Value = DateTime.Now.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                    txtSheduleToDate.Value = DateTime.Now.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                End If
                ' Without a date filter, a patient ID is required. The method warns and returns
                ' False before any query runs, leaving the grid as it was.
                If ChkDate.Checked = False And txtPatient.Value.Trim = "" Then
                    RunScript("ShowError('Warning','Enter partient ID ')", True)
                    RunScript("scrolltbl();", True)
                    Return False
                End If
                _genFun.ConvertToDate(txtSheduleDate.Value, dtFromDate, "dd/MM/yyyy")
                _genFun.ConvertToDate(txtSheduleToDate.Value, dtToDate, "dd/MM/yyyy")
                ' The radio buttons map to a status code: "P" for pending, "Y" for printed. If
                ' neither is checked, the status stays an empty string.
                If optPending.Checked Then
                    _ChartStatus = "P"
                ElseIf optPrinted.Checked Then
                    _ChartStatus = "Y"
                End If
                ' The branch passes the date range or Nothing, the converted patient number, the
                ' status code and the last-consultation setting to the query.
                If ChkDate.Checked Then
                    _chartRequestDt = _mrdReuestChartBLL.GetConsultationRequestChartbypat(txtSheduleDate.Value, txtSheduleToDate.Value, StrPatientNo, _ChartStatus, objMRDSettingsDto.LastEMRConsultation)
                Else
                    _chartRequestDt = _mrdReuestChartBLL.GetConsultationRequestChartbypat(Nothing, Nothing, StrPatientNo, _ChartStatus, objMRDSettingsDto.LastEMRConsultation)
                End If


                ' CONSULT adds only CType; the other fields the grid binds are left to the query
                ' result.
                _chartRequestDt.Columns.Add("CType")
                ' The missing-chart option keeps only rows whose misschart is not "P".
                ' CopyToDataTable throws when given no rows, so the count is checked first. With
                ' no matches, Clear empties the table but keeps its columns, and the grid still
                ' binds.
                If OptMissingChart.Checked = True Then
                    If _chartRequestDt.Select("misschart<>'P'", "").Count > 0 Then
                        _chartRequestDt = _chartRequestDt.Select("misschart<>'P'", "").CopyToDataTable
                    Else
                        _chartRequestDt.Clear()
                    End If

                End If
                ' Both arms bind the same table; only the non-empty arm enables Print.
                If _chartRequestDt.Rows.Count > 0 Then
                    grdChartList.DataSource = _chartRequestDt
                    grdChartList.DataBind()
                    btnPrint.Enabled = True
                Else
                    grdChartList.DataSource = _chartRequestDt
                    grdChartList.DataBind()
                End If
                ' Unlike PENDING, CONSULT shows columns 11-13, 17, 21 and 25 and hides 9 and 16.
                grdChartList.Columns(0).Visible = True
                grdChartList.Columns(1).Visible = True
                grdChartList.Columns(2).Visible = False
                grdChartList.Columns(3).Visible = True
                grdChartList.Columns(4).Visible = True
                grdChartList.Columns(5).Visible = objMRDSettingsDto.ServiceNumberRights
                grdChartList.Columns(6).Visible = objMRDSettingsDto.MrdNoRights
                grdChartList.Columns(7).Visible = True
                grdChartList.Columns(8).Visible = True
                grdChartList.Columns(9).Visible = False
                grdChartList.Columns(10).Visible = True
                grdChartList.Columns(11).Visible = True
                grdChartList.Columns(12).Visible = True
                grdChartList.Columns(13).Visible = True
                grdChartList.Columns(14).Visible = True
                grdChartList.Columns(15).Visible = True
                grdChartList.Columns(16).Visible = False
                grdChartList.Columns(17).Visible = True
                grdChartList.Columns(18).Visible = True
                grdChartList.Columns(19).Visible = True
                grdChartList.Columns(20).Visible = False
                grdChartList.Columns(21).Visible = True
                grdChartList.Columns(22).Visible = True
                grdChartList.Columns(23).Visible = False
                grdChartList.Columns(24).Visible = False
                grdChartList.Columns(25).Visible = True
                grdChartList.HeaderRow.Cells(1).Text = "Visit Date"
                ' The header for column 1 ends up as "Token" when StrToken is "Y" and as "Time"
                ' for any other value.
                If StrToken = "Y" Then
                    grdChartList.HeaderRow.Cells(1).Text = "Token"
                Else
                    grdChartList.HeaderRow.Cells(1).Text = "Time"
                End If
                RunScript("scrolltbl();$('#DoctorContentPlaceHolder_btSave').show();", True)
                RunScript("$('#divApprovalReq').hide();$('#DivTrack').show();", True)
                RunScript("$('.Hideinfo').show();", True)
                Session("ChartPrintData") = _chartRequestDt ' Alternate way of datatable and use for Print
            ElseIf MenuName = "APPOINMENT" Then
                ' APPOINMENT follows the PENDING pattern but without the approval check, so
                ' hdnrights keeps whatever value it already had.
                If ChkDate.Checked = True Then
                    _chartRequestDt = _mrdReuestChartBLL.GetAppointmentChartRequest(txtSheduleDate.Value, txtSheduleToDate.Value, StrPatientNo, objMRDSettingsDto.LastEMRConsultation)
                Else
                    _chartRequestDt = _mrdReuestChartBLL.GetAppointmentChartRequest(Nothing, Nothing, StrPatientNo, objMRDSettingsDto.LastEMRConsultation)
                End If

                ' The same three placeholder columns as the PENDING list are added before binding.
                _chartRequestDt.Columns.Add("CType")
                _chartRequestDt.Columns.Add("Usc_Name")
                _chartRequestDt.Columns.Add("Cnc_Desc")
                grdChartList.DataSource = _chartRequestDt
                grdChartList.DataBind()
                If _chartRequestDt.Rows.Count > 0 Then
                    btnPrint.Enabled = True
                End If
                ' Same column layout as CONSULT except that columns 21 and 25 are hidden.
                grdChartList.Columns(0).Visible = True
                grdChartList.Columns(1).Visible = True
                grdChartList.Columns(2).Visible = False
                grdChartList.Columns(3).Visible = True
                grdChartList.Columns(4).Visible = True
                grdChartList.Columns(5).Visible = objMRDSettingsDto.ServiceNumberRights
                grdChartList.Columns(6).Visible = objMRDSettingsDto.MrdNoRights
                grdChartList.Columns(7).Visible = True
                grdChartList.Columns(8).Visible = True
                grdChartList.Columns(9).Visible = False
                grdChartList.Columns(10).Visible = True
                grdChartList.Columns(11).Visible = True
                grdChartList.Columns(12).Visible = True
                grdChartList.Columns(13).Visible = True
                grdChartList.Columns(14).Visible = True
                grdChartList.Columns(15).Visible = True
                grdChartList.Columns(16).Visible = False
                grdChartList.Columns(17).Visible = True
                grdChartList.Columns(18).Visible = True
                grdChartList.Columns(19).Visible = True
                grdChartList.Columns(20).Visible = False
                grdChartList.Columns(21).Visible = False
                grdChartList.Columns(22).Visible = True
                grdChartList.Columns(23).Visible = False
                grdChartList.Columns(24).Visible = False
                grdChartList.Columns(25).Visible = False
                RunScript("$('.Hideinfo').hide();", True)
                RunScript("scrolltbl();$('#DoctorContentPlaceHolder_btSave').show();$('#DivTrack').show();", True)
                RunScript("hide_indications()", True)
                Session("ChartPrintData") = _chartRequestDt ' Alternate way of datatable and use for Print
            ElseIf MenuName = "CHARTOUT" Then
                ' The selected visit type is trimmed and passed to ChartoutList together with the
                ' date range and patient.
                strChartOutType = ddlvsttype.Value.Trim
                If ChkDate.Checked = True Then
                    _chartRequestDt = _mrdReuestChartBLL.ChartoutList(txtSheduleDate.Value, txtSheduleToDate.Value, StrPatientNo, strChartOutType)
                Else
                    _chartRequestDt = _mrdReuestChartBLL.ChartoutList(Nothing, Nothing, StrPatientNo, strChartOutType)
                End If
                ' The extra columns and the multiple-visit lookup run only when the chart-out
                ' query returned rows; an empty result is bound unchanged.
                If _chartRequestDt.Rows.Count > 0 Then
                    btnPrint.Enabled = True
                    _chartRequestDt.Columns.Add("MultipleVisit")
                    _chartRequestDt.Columns.Add("Usc_Name")
                    _chartRequestDt.Columns.Add("Cnc_Desc")

                    ' The second query uses the same date range and patient as the chart-out list,
                    ' so the flags compare like-for-like periods.
                    Dim _dtMultipleVisit As DataTable
                    If ChkDate.Checked Then
                        _dtMultipleVisit = _mrdReuestChartBLL.GetMultipleVisit(txtSheduleDate.Value, txtSheduleToDate.Value, StrPatientNo)
                    Else
                        _dtMultipleVisit = _mrdReuestChartBLL.GetMultipleVisit(Nothing, Nothing, StrPatientNo)
                    End If
                    ' Each row gets MultipleVisit "Y" if its PTNO appears as Pt_no in the
                    ' multiple-visit table, else "N". For example, a row with PTNO 1001 and a
                    ' matching Pt_no row is flagged "Y". The value is concatenated inside quotes
                    ' in the filter expression.
                    For Each dr As DataRow In _chartRequestDt.Rows
                        If _dtMultipleVisit.Select("Pt_no='" & dr("PTNO") & "'", "").Count > 0 Then
                            dr("MultipleVisit") = "Y"
                        Else
                            dr("MultipleVisit") = "N"
                        End If
                    Next
                    grdChartList.DataSource = _chartRequestDt
                    grdChartList.DataBind()
                Else
                    grdChartList.DataSource = _chartRequestDt
                    grdChartList.DataBind()
                End If
                ' CHARTOUT is the only list that shows column 2 and columns 23-24, and it hides
                ' 17-19 and 22.
                grdChartList.Columns(0).Visible = True
                grdChartList.Columns(1).Visible = True
                grdChartList.Columns(2).Visible = True
                grdChartList.Columns(3).Visible = True
                grdChartList.Columns(4).Visible = True
                grdChartList.Columns(5).Visible = objMRDSettingsDto.ServiceNumberRights
                grdChartList.Columns(6).Visible = objMRDSettingsDto.MrdNoRights
                grdChartList.Columns(7).Visible = True
                grdChartList.Columns(8).Visible = True
                grdChartList.Columns(9).Visible = False
                grdChartList.Columns(10).Visible = True
                grdChartList.Columns(11).Visible = True
                grdChartList.Columns(12).Visible = True
                grdChartList.Columns(13).Visible = True
                grdChartList.Columns(14).Visible = True
                grdChartList.Columns(15).Visible = True
                grdChartList.Columns(16).Visible = False
                grdChartList.Columns(17).Visible = False
                grdChartList.Columns(18).Visible = False
                grdChartList.Columns(19).Visible = False
                grdChartList.Columns(20).Visible = True
                grdChartList.Columns(21).Visible = False
                grdChartList.Columns(22).Visible = False
                grdChartList.Columns(23).Visible = True
                grdChartList.Columns(24).Visible = True
                grdChartList.Columns(25).Visible = True
                ' Overrides the binding-time header with "Chart Out Date".
                grdChartList.HeaderRow.Cells(1).Text = "Chart Out Date"
                ' Chart-out rows are not saved from this page, so the save button is hidden;
                ' SaveChartout has no CHARTOUT branch.
                RunScript("scrolltbl();$('#DoctorContentPlaceHolder_btSave').hide();hide_substitute();", True)
                RunScript("hide_indications();$('#Div1').hide();  $('#NotinMRDLegend').hide();$('#DivTrack').show();$('#Divdescript').show();", True)
                RunScript("$('.Hideinfo').hide();$('.HideMLC').show();", True)
                RunScript("$('.gridCenter').css('width','1345px !important');", True)
                Session("ChartPrintData") = _chartRequestDt ' Alternate way of datatable and use for Print
            End If
            ' True is returned for every completed branch, including an empty result or an unknown
            ' MenuName.
            Return True
        Catch ex As Exception
            Dim _genFn As New GenFunction
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            ' Clearing the print data on failure means a later print step in the session does not
            ' reuse a table from an earlier list.
            Session("ChartPrintData") = Nothing
            RunScript("ShowError('Error',' Failed to load chart list');", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs after every DataBind of the grid. It puts the header row in the table's thead and sets
    ''' column 1's header to "Appointment Date". The load branches for PENDING, CONSULT and CHARTOUT
    ''' replace that text after binding; APPOINMENT keeps it.
    ''' </summary>
    Protected Sub grdChartList_DataBound(sender As Object, e As EventArgs) Handles grdChartList.DataBound
        grdChartList.HeaderRow.TableSection = TableRowSection.TableHeader
        grdChartList.HeaderRow.Cells(1).Text = "Appointment Date"
    End Sub
    ''' <summary>
    ''' Paging re-runs the whole load for the current hidMenu list. The query and column layout are
    ''' rebuilt with the new PageIndex already set.
    ''' </summary>
    Protected Sub grdChartList_PageIndexChanging(sender As Object, e As System.Web.UI.WebControls.GridViewPageEventArgs) Handles grdChartList.PageIndexChanging
        grdChartList.PageIndex = e.NewPageIndex
        LoadChartRequstLst(hidMenu.Value)
    End Sub
    ''' <summary>
    ''' Sets per-row controls from the row's hidden miss-chart status. "P" rows keep the chart-out
    ''' checkbox. Any other status hides it, then shows the "not in MRD" image for "R" or the
    ''' missing-chart image for "M". All three images start hidden.
    ''' </summary>
    Protected Sub grdChartList_RowdataBound(sender As Object, e As System.Web.UI.WebControls.GridViewRowEventArgs) Handles grdChartList.RowDataBound
        ' Header, footer and pager rows have a DataItemIndex of -1, so only data rows are
        ' processed; they are the only rows holding these template controls.
        If (e.Row.DataItemIndex >= 0) Then
            Dim StrMissChartStatus = CType(e.Row.FindControl("hdnmiss"), HtmlInputHidden).Value
            CType(e.Row.FindControl("ImgMissChart"), HtmlImage).Visible = False
            CType(e.Row.FindControl("ImgNotInMRD"), HtmlImage).Visible = False
            CType(e.Row.FindControl("ImgApprovalReq"), HtmlImage).Visible = False
            ' Example: a row with hdnmiss "R" loses its checkbox and shows ImgNotInMRD. A "P" row
            ' in the PENDING list with hdnrights "0" also loses its checkbox but shows
            ' ImgApprovalReq instead.
            If StrMissChartStatus <> "P" Then
                CType(e.Row.FindControl("chkChartout"), HtmlInputCheckBox).Visible = False
                If StrMissChartStatus = "R" Then
                    CType(e.Row.FindControl("ImgNotInMRD"), HtmlImage).Visible = True
                ElseIf StrMissChartStatus = "M" Then
                    CType(e.Row.FindControl("ImgMissChart"), HtmlImage).Visible = True
                End If
            Else

                ' The approval image is only considered in the PENDING list. It depends on
                ' hdnrights having been set earlier in LoadChartRequstLst, before the grid was
                ' bound.
                If hidMenu.Value = "PENDING" Then
                    If hdnrights.Value = "0" Then
                        CType(e.Row.FindControl("chkChartout"), HtmlInputCheckBox).Visible = False
                        CType(e.Row.FindControl("ImgApprovalReq"), HtmlImage).Visible = True
                    Else
                        CType(e.Row.FindControl("ImgApprovalReq"), HtmlImage).Visible = False
                    End If
                End If

            End If
        End If
    End Sub
#End Region
    ''' <summary>
    ''' All four list buttons run the same loader. The list shown depends only on hidMenu's posted
    ''' value, not on which button was clicked.
    ''' </summary>
    Protected Sub btnLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoad.ServerClick
        Try
            LoadChartRequstLst(hidMenu.Value)
        Catch ex As Exception
            Dim _genFn As New GenFunction
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    Protected Sub btnConsult_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConsult.ServerClick
        Try
            LoadChartRequstLst(hidMenu.Value)
        Catch ex As Exception
            Dim _genFn As New GenFunction
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    Protected Sub btnAppointment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAppointment.ServerClick
        Try
            LoadChartRequstLst(hidMenu.Value)
        Catch ex As Exception
            Dim _genFn As New GenFunction
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    Protected Sub btnChartOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChartout.ServerClick
        Try
            LoadChartRequstLst(hidMenu.Value)
        Catch ex As Exception
            Dim _genFn As New GenFunction
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Registers script to run on the client after the partial or full postback. With addScriptTag
    ''' set, the script is wrapped in a jQuery document-ready handler so it runs after the page
    ''' elements exist.
    ''' </summary>
    Private Sub RunScript(Script As String, Optional addScriptTag As Boolean = False)
        If addScriptTag Then Script = "$(document).ready(function() {   " & Script & "});"
        ' RegisterClientScriptBlock skips a block whose type and key were already registered. The
        ' key is therefore built from the current time to the second plus a Rnd value, so the many
        ' calls made within one request get different keys.
        ScriptManager.RegisterClientScriptBlock(Me, Me.[GetType](), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub

    ''' <summary>
    ''' Saves the chart-out details for rows whose checkbox is ticked, building one DTO list per
    ''' list type and sending it in a single BLL call. Every ticked row needs a non-blank "Taken
    ''' by". The first ticked row without one shows a warning and returns False before anything is
    ''' saved. For example, with rows 0 and 2 ticked and row 2 blank, neither row is saved.
    ''' </summary>
    Public Function SaveChartout() As Boolean
        Dim listRequestChartDto As New List(Of MRDRequestChartDto)
        Dim listAppointmentChart As New List(Of MRDAdvancdeBookChartDto)
        Dim _mrdReuestChartBLL As New Cylaza.Mediware.CAS.Domain.MRDRequestChartBLL()
        Dim listVisitChartDto As New List(Of MRDVisitChartDto)
        Try
            ' Each branch reads the controls the row templates rendered, so the grid must still
            ' hold the rows of the list currently named in hidMenu.
            If hidMenu.Value = "PENDING" Then
                For I = 0 To grdChartList.Rows.Count - 1
                    Dim _grdRequestChart As New MRDRequestChartDto
                    Dim chkChartout As HtmlInputCheckBox
                    Dim StrTakenBy As String = ""
                    chkChartout = CType(grdChartList.Rows(I).FindControl("chkChartout"), HtmlInputCheckBox)
                    StrTakenBy = CType(grdChartList.Rows(I).FindControl("txtTakenby"), HtmlInputControl).Value.Trim
                    ' Unticked rows are skipped entirely; their "Taken by" and remarks are read
                    ' but not used.
                    If chkChartout.Checked Then
                        If StrTakenBy = "" Then
                            RunScript("ShowError('Warning','Taken by should be mandatory');", False)
                            Return False
                        End If
                        _grdRequestChart.RR_SLNO = CType(grdChartList.Rows(I).FindControl("hidRRlNo"), HtmlInputHidden).Value.Trim
                        _grdRequestChart.RRC_TAKEN = CType(grdChartList.Rows(I).FindControl("txtTakenby"), HtmlInputControl).Value.Trim
                        _grdRequestChart.Remarks = CType(grdChartList.Rows(I).FindControl("txtRem"), HtmlInputControl).Value.Trim
                        listRequestChartDto.Add(_grdRequestChart)
                    End If
                Next
                ' An empty selection only warns. The PENDING and APPOINMENT branches then click
                ' the menu link on the client to reload the list.
                If listRequestChartDto.Count <> 0 Then
                    ' After a successful save the client re-clicks the PENDING menu link, so the
                    ' list reloads without the charts just taken out.
                    If _mrdReuestChartBLL.SavePendingChartout(listRequestChartDto) Then
                        RunScript("hide_indications();hide_substitute();$('#mnuPendingChart').click();", False)
                    End If
                Else
                    RunScript("ShowError('Warning','Select atleast one chart out');", False)
                    RunScript("hide_indications();hide_substitute();$('#mnuPendingChart').click();", False)
                End If
            ElseIf hidMenu.Value = "CONSULT" Then
                For J = 0 To grdChartList.Rows.Count - 1
                    Dim _grdVisitchart As New MRDVisitChartDto()
                    Dim chkChartout As HtmlInputCheckBox
                    Dim StrTakenBy As String = ""
                    chkChartout = CType(grdChartList.Rows(J).FindControl("chkChartout"), HtmlInputCheckBox)
                    StrTakenBy = CType(grdChartList.Rows(J).FindControl("txtTakenby"), HtmlInputControl).Value.Trim
                    If chkChartout.Checked Then
                        If StrTakenBy = "" Then
                            RunScript("ShowError('Warning','Taken by should be Mandatory');", False)
                            Return False
                        End If

                        _grdVisitchart.RR_SLNO = CType(grdChartList.Rows(J).FindControl("hidRRlNo"), HtmlInputHidden).Value.Trim
                        _grdVisitchart.RRC_TAKEN = CType(grdChartList.Rows(J).FindControl("txtTakenby"), HtmlInputControl).Value.Trim
                        _grdVisitchart.DoCode = CType(grdChartList.Rows(J).FindControl("hidDoCode"), HtmlInputControl).Value.Trim
                        _grdVisitchart.Remarks = CType(grdChartList.Rows(J).FindControl("txtRem"), HtmlInputControl).Value.Trim
                        ' Only ticked rows reach this point, so Checked is True for every DTO in
                        ' the list.
                        _grdVisitchart.Checked = chkChartout.Checked
                        listVisitChartDto.Add(_grdVisitchart)
                    End If
                Next
                ' The CONSULT branch hides the cancel panel in both outcomes but reloads the list
                ' only after a successful save.
                If listVisitChartDto.Count <> 0 Then
                    If _mrdReuestChartBLL.SaveConsultChartout(listVisitChartDto) Then
                        RunScript("$('#DivVcancel').hide();$('#mnuConsultationList').click();", False)
                    End If
                Else
                    RunScript("ShowError('Warning','Select atleast one chart out');", False)
                    RunScript("$('#DivVcancel').hide();", False)
                End If
            ElseIf hidMenu.Value = "APPOINMENT" Then
                For L = 0 To grdChartList.Rows.Count - 1
                    Dim _grdAppontmentChart As New MRDAdvancdeBookChartDto()
                    Dim chkChartout As HtmlInputCheckBox
                    Dim StrTakenBy As String = ""
                    chkChartout = CType(grdChartList.Rows(L).FindControl("chkChartout"), HtmlInputCheckBox)
                    StrTakenBy = CType(grdChartList.Rows(L).FindControl("txtTakenby"), HtmlInputControl).Value.Trim
                    If chkChartout.Checked Then
                        If StrTakenBy = "" Then
                            RunScript("ShowError('Warning','Taken by should be mandatory');", False)
                            Return False
                        End If

                        ' Appointment rows are keyed differently: the hidRRlNo value goes into
                        ' DonToken, together with the CSCode, DoCode and patient number.
                        _grdAppontmentChart.CSCode = CType(grdChartList.Rows(L).FindControl("hidCSCode"), HtmlInputHidden).Value.Trim
                        _grdAppontmentChart.DoCode = CType(grdChartList.Rows(L).FindControl("hidDoCode"), HtmlInputControl).Value.Trim
                        _grdAppontmentChart.DonToken = CType(grdChartList.Rows(L).FindControl("hidRRlNo"), HtmlInputHidden).Value.Trim
                        ' The date label's text is parsed as dd/MM/yyyy into PTDDate by
                        ' GenFunction.ConvertToDate.
                        _genFun.ConvertToDate(CType(grdChartList.Rows(L).FindControl("lblRequestDate"), Label).Text.Trim, _grdAppontmentChart.PTDDate, "dd/MM/yyyy")
                        _grdAppontmentChart.PTNO = CType(grdChartList.Rows(L).FindControl("lblPatientId"), Label).Text.Trim
                        _grdAppontmentChart.TakenBy = CType(grdChartList.Rows(L).FindControl("txtTakenby"), HtmlInputControl).Value.Trim
                        _grdAppontmentChart.Remarks = CType(grdChartList.Rows(L).FindControl("txtRem"), HtmlInputControl).Value.Trim
                        listAppointmentChart.Add(_grdAppontmentChart)
                    End If
                Next
                If listAppointmentChart.Count <> 0 Then
                    If _mrdReuestChartBLL.SaveAppointmentChartout(listAppointmentChart) Then
                        RunScript("hide_indications();$('#mnuAppointmenList').click();", False)
                    End If
                Else
                    RunScript("ShowError('Warning','Select atleast one chart out');", False)
                    RunScript("hide_indications();$('#mnuAppointmenList').click();", False)
                End If
            End If
            ' Reached whenever validation passes and nothing throws, whatever the BLL save call
            ' returned, and also for a hidMenu value with no branch.
            Return True
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Sends the rows whose hidden ChkPrinthide field is "Y" to the print call for the PENDING or
    ''' APPOINMENT list. A successful print clicks that list's menu link on the client to reload it.
    ''' The BLL print call is made even when no row is marked. Other hidMenu values do nothing and
    ''' return True.
    ''' </summary>
    Public Function PrintChartout() As Boolean
        Dim listRequestChartDto As New List(Of MRDRequestChartDto)
        Dim listAppointmentChart As New List(Of MRDAdvancdeBookChartDto)
        Dim _mrdReuestChartBLL As New Cylaza.Mediware.CAS.Domain.MRDRequestChartBLL()
        Dim listVisitChartDto As New List(Of MRDVisitChartDto)
        Try
            If hidMenu.Value = "PENDING" Then
                For I = 0 To grdChartList.Rows.Count - 1
                    Dim _grdRequestChart As New MRDRequestChartDto
                    Dim ChkPrinthide As HtmlInputHidden
                    ' Print selection is read from a hidden field, not from the chart-out
                    ' checkbox, so save and print selections are tracked separately.
                    ChkPrinthide = CType(grdChartList.Rows(I).FindControl("ChkPrinthide"), HtmlInputHidden)
                    If ChkPrinthide.Value = "Y" Then
                        _grdRequestChart.RR_SLNO = CType(grdChartList.Rows(I).FindControl("hidRRlNo"), HtmlInputHidden).Value.Trim
                        listRequestChartDto.Add(_grdRequestChart)
                    End If
                Next
                ' A successful PENDING print re-clicks the pending menu link so the list reloads.
                If _mrdReuestChartBLL.PrintPendingChartout(listRequestChartDto) Then
                    RunScript("$('#mnuPendingChart').click();", False)
                End If
            ElseIf hidMenu.Value = "APPOINMENT" Then
                For L = 0 To grdChartList.Rows.Count - 1
                    Dim _grdAppontmentChart As New MRDAdvancdeBookChartDto()
                    Dim ChkPrinthide As HtmlInputHidden
                    ChkPrinthide = CType(grdChartList.Rows(L).FindControl("ChkPrinthide"), HtmlInputHidden)
                    If ChkPrinthide.Value = "Y" Then
                        _grdAppontmentChart.CSCode = CType(grdChartList.Rows(L).FindControl("hidCSCode"), HtmlInputHidden).Value.Trim
                        _grdAppontmentChart.DoCode = CType(grdChartList.Rows(L).FindControl("hidDoCode"), HtmlInputControl).Value.Trim
                        _grdAppontmentChart.DonToken = CType(grdChartList.Rows(L).FindControl("hidRRlNo"), HtmlInputHidden).Value.Trim
                        _genFun.ConvertToDate(CType(grdChartList.Rows(L).FindControl("lblRequestDate"), Label).Text.Trim, _grdAppontmentChart.PTDDate, "dd/MM/yyyy")
                        listAppointmentChart.Add(_grdAppontmentChart)
                    End If
                Next
                If _mrdReuestChartBLL.PrintAppointmentChartout(listAppointmentChart) Then
                    RunScript("$('#mnuAppointmenList').click();", False)
                End If
            End If
            ' True is returned unless an exception is thrown; a False result from the BLL only
            ' skips the reload.
            Return True
        Catch ex As Exception
            Dim _genFn As New GenFunction
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Any failure inside SaveChartout is logged there, so this catch only sees exceptions thrown
    ''' outside it.
    ''' </summary>
    Protected Sub btnSave_Click(sender As Object, e As EventArgs) Handles btSave.Click
        Try
            SaveChartout()
        Catch ex As Exception
            Dim _genFn As New GenFunction
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try
    End Sub
    ''' <summary>
    ''' Re-queues the layout scripts for the current list without reloading data. Scripts registered
    ''' on an earlier response are not sent again on a postback, so the client-side layout would
    ''' otherwise be lost.
    ''' </summary>
    Protected Sub btnShow_Click(sender As Object, e As EventArgs) Handles btnShow.Click
        Dim _pageName As String = hidMenu.Value
        Try
            If _pageName = "PENDING" Then
                RunScript("hide_indications()", True)
                RunScript("scrolltbl();$('#DoctorContentPlaceHolder_btSave').show();hide_substitute();$('#DivTrack').show();", True)
                RunScript("$('#divApprovalReq').show();", True)
                RunScript("$('#divMLC').hide();", True)
            ElseIf _pageName = "APPOINMENT" Then
                RunScript("$('.Hideinfo').hide();", True)
                RunScript("scrolltbl();$('#DoctorContentPlaceHolder_btSave').show();$('#DivTrack').show();", True)
                RunScript("hide_indications()", True)
            ElseIf _pageName = "CHARTOUT" Then
                RunScript("scrolltbl();$('#DoctorContentPlaceHolder_btSave').hide();hide_substitute();", True)
                RunScript("hide_indications();$('#Div1').hide();  $('#NotinMRDLegend').hide();$('#DivTrack').show();$('#Divdescript').show();", True)
                RunScript("$('.Hideinfo').hide();", True)
                RunScript("$('.gridCenter').css('width','1345px !important');", True)
            End If
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try
    End Sub
    ''' <summary>
    ''' Prints the marked rows of the current list. For CHARTOUT, which PrintChartout does not
    ''' handle, it only hides the save button again.
    ''' </summary>
    Protected Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Try
            PrintChartout()
            If hidMenu.Value = "CHARTOUT" Then
                RunScript("$('#DoctorContentPlaceHolder_btSave').hide();", True)
            End If
        Catch ex As Exception
            Dim _genFn As New GenFunction
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try
    End Sub
    ''' <summary>
    ''' Page method called from client script. Being Shared, it has no access to the page's controls
    ''' or ViewState and works only from the posted dictionary. A missing key throws, is logged, and
    ''' makes the method return 0.
    ''' </summary>
    <WebMethod()> _
    Public Shared Function SaveRemarks(ByVal paramData As Dictionary(Of String, String)) As Integer
        Dim _mrdReuestChartBLL As New Cylaza.Mediware.CAS.Domain.MRDRequestChartBLL()
        Dim _genFn As New GenFunction
        Dim _listMrdReqChartDto As New List(Of MRDRRemarksDto)
        Dim _mrdReqChartDto As New MRDRRemarksDto
        Try
            _mrdReqChartDto.RR_SLNO = paramData("Vsc_slno")
            _mrdReqChartDto.DoCode = paramData("DoCode")
            ' Single quotes are doubled before the remark is handed to the BLL.
            _mrdReqChartDto.Remarks = paramData("Remarks").Replace("'", "''")
            _listMrdReqChartDto.Add(_mrdReqChartDto)
            _mrdReuestChartBLL.SaveRemarksChartout(_listMrdReqChartDto)
            ' Returns 1 once SaveRemarksChartout returns without throwing; its return value is not
            ' checked.
            Return 1
        Catch ex As System.Exception
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Return 0
        End Try
    End Function
    Protected Sub grdChartList_RowUpdating(sender As Object, e As GridViewUpdateEventArgs) Handles grdChartList.RowUpdating

    End Sub
    ''' <summary>
    ''' Page method that converts a typed patient number the same way LoadChartRequstLst does. A
    ''' blank or whitespace "ptno" returns a dictionary holding an empty string. An exception is
    ''' logged and the method returns Nothing.
    ''' </summary>
    <WebMethod()> _
    Public Shared Function GetPatientNumber(ByVal paramData As Dictionary(Of String, String)) As Dictionary(Of String, String)
        Dim _genFn As New GenFunction
        Try
            Dim dictPatient As New Dictionary(Of String, String)
            Dim StrPatientNo As String = ""
            If paramData("ptno").Trim.Length > 0 Then
                Dim _patientBLL As New Cylaza.Mediware.CAS.Domain.PatientBLL()
                StrPatientNo = _patientBLL.PatientNumberConvert(paramData("ptno"))
            End If
            dictPatient.Add("ptno", StrPatientNo)
            Return dictPatient
        Catch ex As System.Exception
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Page method that stores a chart description for a VscSlno and DoCode pair. It returns
    ''' "Success" only when the description is non-empty and the BLL reports success; an empty
    ''' description returns "failure" without calling the BLL.
    ''' </summary>
    <WebMethod()> _
    Public Shared Function SaveDescription(ByVal paramData As Dictionary(Of String, String)) As String
        Dim _mrdReuestChartBLL As New Cylaza.Mediware.CAS.Domain.MRDRequestChartBLL()
        Try
            ' Only an exactly empty string is rejected here; a description of spaces is still
            ' sent.
            If paramData("Descrpt") <> "" Then
                If _mrdReuestChartBLL.SaveChartDescription(paramData("VscSlno"), paramData("DoCode"), paramData("Descrpt").Replace("'", "''")) Then
                    Return "Success"
                Else
                    Return "failure"
                End If
            Else
                Return "failure"
            End If
        Catch ex As System.Exception
            Dim _genFn As New GenFunction
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Return "failure"
        End Try
    End Function
    ''' <summary>
    ''' Copies the auto-refresh interval from the MRD settings into a hidden field for client
    ''' script. When auto-refresh is off, the field holds 0.
    ''' </summary>
    Private Sub LoadRefreshTime()
        Try
            Dim _BLL As New Cylaza.Mediware.CAS.Domain.MRDSettingsBLL()
            Dim _dto As MRDSettingsDto
            _dto = _BLL.GetMRDSettngs()
            If _dto.AutoRefreshCheck = True Then
                hdnAutoRefreshtime.Value = _dto.AutoRefreshValue
            Else
                hdnAutoRefreshtime.Value = 0
            End If
        Catch ex As Exception
            Dim _genFn As New GenFunction
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            RunScript("ShowError('Error',' Failed to load refresh time');", False)
        End Try
    End Sub
    ''' <summary>
    ''' Puts the grid's header and top pager rows in thead and the bottom pager row in tfoot. Each
    ''' row is checked for Nothing first, because none of them exist until the grid has been bound
    ''' or restored from view state.
    ''' </summary>
    Private Sub SetPager()
        Try
            'Allows the GridView to extend the grid HTML table by adding the THEAD and TFOOT HTML elements
            grdChartList.UseAccessibleHeader = True
            'Moves the top grid row to the THEAD area of the grid
            If Not IsNothing(grdChartList.HeaderRow) Then
                grdChartList.HeaderRow.TableSection = TableRowSection.TableHeader

            End If
            'Moves the top pager row to the THEAD area of the grid
            If Not IsNothing(grdChartList.TopPagerRow) Then
                grdChartList.TopPagerRow.TableSection = TableRowSection.TableHeader
            End If
            'Moves the bottom grid row to the TFOOT area of the grid
            If Not IsNothing(grdChartList.BottomPagerRow) Then
                grdChartList.BottomPagerRow.TableSection = TableRowSection.TableFooter
            End If
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
End Class
