Imports System.Net

''' <summary>
''' Drives the page as the browser does: a GET, then form posts that carry the fields of the last page, with
''' __EVENTTARGET set to a hidden menu button, or btSave / btnPrint pressed; page methods as JSON posts.
''' </summary>
Public Class PageClient
    Public Const PageUrl As String = "/MRD/RequestedChartIssue.aspx"
    Public Const P As String = "ctl00$DoctorContentPlaceHolder$"
    Private Shared ReadOnly MenuButtons As New Dictionary(Of String, String) From {
        {"PENDING", "btnLoad"}, {"CONSULT", "btnConsult"}, {"APPOINMENT", "btnAppointment"}, {"CHARTOUT", "btnChartout"}}

    Public ReadOnly Http As HttpClient
    Public Property Html As String
    Public ReadOnly Fields As New Dictionary(Of String, String)

    Public Sub New(ByVal site As Site)
        Http = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()}) With {.BaseAddress = New Uri(site.BaseUrl)}
    End Sub

    ''' <summary>Signs in through the sign-in stand-in and opens the page.</summary>
    Public Function SignIn(Optional ByVal userCode As String = "MRD01") As PageClient
        Send(HttpMethod.Post, "/Login.aspx?ReturnUrl=" & Uri.EscapeDataString(PageUrl),
             New FormUrlEncodedContent(New Dictionary(Of String, String) From {{"UserCode", userCode}, {"UserName", "Clerk " & userCode}, {"HoCode", "HO1"}}))
        Return Me
    End Function

    ''' <summary>Shows a list as its menu entry does: hidMenu set, its hidden button clicked.</summary>
    Public Function Load(ByVal menu As String, Optional ByVal dateWise As Boolean = True, Optional ByVal fromDate As String = "", Optional ByVal toDate As String = "",
                         Optional ByVal patient As String = "", Optional ByVal consultList As String = "optPending", Optional ByVal visitType As String = "A") As PageClient
        Fields(P & "hidMenu") = menu
        If dateWise Then Fields(P & "ChkDate") = "on" Else Fields.Remove(P & "ChkDate")
        Fields(P & "txtSheduleDate") = fromDate
        Fields(P & "txtSheduleToDate") = toDate
        Fields(P & "txtPatient") = patient
        Fields("optPending") = consultList
        Fields(P & "ddlvsttype") = visitType
        Fields("__EVENTTARGET") = P & MenuButtons(menu)
        Return Post()
    End Function

    ''' <summary>Ticks a row's Chart Out box, as the browser then enables and posts its Taken By.</summary>
    Public Function Tick(ByVal row As GridRow, ByVal takenBy As String, Optional ByVal remarks As String = "") As PageClient
        Assert.True(row.HasChartOutBox, "the row " & row.PtNo & " shows no Chart Out box")
        Fields(row.Prefix & "chkChartout") = "on"
        Fields(row.Prefix & "txtTakenby") = takenBy
        Fields(row.Prefix & "txtRem") = remarks
        Return Me
    End Function

    ''' <summary>Presses btSave or btnPrint.</summary>
    Public Function Press(ByVal button As String) As PageClient
        Fields("__EVENTTARGET") = ""
        Fields(P & button) = button
        Return Post()
    End Function

    Public Function Post() As PageClient
        Send(HttpMethod.Post, PageUrl, New FormUrlEncodedContent(Fields))
        Return Me
    End Function

    Public Function PageMethod(ByVal name As String, ByVal json As String) As String
        Using response = Http.PostAsync(PageUrl & "/" & name, New StringContent("{""paramData"":" & json & "}", Text.Encoding.UTF8, "application/json")).Result
            Return response.Content.ReadAsStringAsync().Result
        End Using
    End Function

    Public Function Rows() As List(Of GridRow)
        Return Regex.Matches(Html, "<tr>(?:(?!</tr>).)*?name=""([^""]*\$grdChartList\$ctl\d+\$)hidRRlNo"".*?</tr>", RegexOptions.Singleline).
            Select(Function(m) New GridRow(m.Groups(1).Value, m.Value)).ToList()
    End Function

    Public Function Row(ByVal ptno As String) As GridRow
        Return Rows().Single(Function(r) r.PtNo = ptno)
    End Function

    Public Function PatientIds() As String()
        Return Rows().Select(Function(r) r.PtNo).ToArray()
    End Function

    ''' <summary>The ShowError calls that the server's scripts make.</summary>
    Public Function Warnings() As String()
        Return Regex.Matches(Html, "ShowError\('(\w+)','([^']*)'\)").Select(Function(m) m.Groups(2).Value.Trim()).ToArray()
    End Function

    Private Sub Send(ByVal method As HttpMethod, ByVal url As String, Optional ByVal content As HttpContent = Nothing)
        Using response = Http.SendAsync(New HttpRequestMessage(method, url) With {.Content = content}).Result
            Html = response.Content.ReadAsStringAsync().Result
            If Not response.IsSuccessStatusCode Then Throw New HttpRequestException(CInt(response.StatusCode) & " " & Html)
        End Using
        ReadForm()
    End Sub

    ' The fields a browser posts: inputs that are enabled (checked ones only for boxes), selects and text areas.
    Private Sub ReadForm()
        Fields.Clear()
        For Each input As Match In Regex.Matches(Html, "<input([^>]*)>")
            Dim a = input.Groups(1).Value
            Dim name = Attribute(a, "name"), type = If(Attribute(a, "type"), "text")
            If name Is Nothing OrElse a.Contains("disabled") OrElse type = "submit" OrElse type = "button" Then Continue For
            If (type = "checkbox" OrElse type = "radio") AndAlso Not a.Contains("checked") Then Continue For
            Fields(name) = If(Attribute(a, "value"), If(type = "checkbox", "on", ""))
        Next
        For Each sel As Match In Regex.Matches(Html, "<select[^>]*name=""([^""]*)""[^>]*>(.*?)</select>", RegexOptions.Singleline)
            Dim options = Regex.Matches(sel.Groups(2).Value, "<option([^>]*)>")
            Dim chosen = options.FirstOrDefault(Function(o) o.Value.Contains("selected"))
            Fields(sel.Groups(1).Value) = Attribute(If(chosen, options(0)).Groups(1).Value, "value")
        Next
        For Each area As Match In Regex.Matches(Html, "<textarea[^>]*name=""([^""]*)""[^>]*>([^<]*)</textarea>")
            Fields(area.Groups(1).Value) = WebUtility.HtmlDecode(area.Groups(2).Value)
        Next
    End Sub

    Friend Shared Function Attribute(ByVal attributes As String, ByVal name As String) As String
        Dim m = Regex.Match(attributes, "\b" & name & "=""([^""]*)""")
        Return If(m.Success, WebUtility.HtmlDecode(m.Groups(1).Value), Nothing)
    End Function
End Class

''' <summary>One row of the grid: its control name prefix and its markup.</summary>
Public Class GridRow
    Public ReadOnly Prefix As String
    Public ReadOnly Html As String

    Public Sub New(ByVal prefix As String, ByVal html As String)
        Me.Prefix = prefix
        Me.Html = html
    End Sub

    Public ReadOnly Property PtNo As String
        Get
            Return Value("hidPtNODup")
        End Get
    End Property

    ''' <summary>The value of the row's hidden or text input with this ID.</summary>
    Public Function Value(ByVal id As String) As String
        Dim input = Regex.Match(Html, "<input[^>]*name=""[^""]*\$" & id & """[^>]*>")
        Return If(input.Success, PageClient.Attribute(input.Value, "value"), Nothing)
    End Function

    ''' <summary>The text of the row's label with this ID.</summary>
    Public Function Text(ByVal id As String) As String
        Return Regex.Match(Html, "id=""[^""]*_" & id & "_\d+""[^>]*>([^<]*)<").Groups(1).Value
    End Function

    Public ReadOnly Property HasChartOutBox As Boolean
        Get
            Return Html.Contains("$chkChartout""")
        End Get
    End Property
End Class
