Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

''' <summary>
''' A browser on the running site (SITE_URL): signs in through the sign-in stand-in, opens the entry
''' form and posts its form back as a browser does, with the fields the user changed.
''' </summary>
Public Class SiteSession

    ''' <summary>A named field of the form: its value as rendered, and what a browser posts (Nothing: not posted).</summary>
    Private Class Field
        Public Name, Value, Posted, Type As String
    End Class

    Private Shared ReadOnly SiteUrl As New Uri(If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8080/"))
    Private ReadOnly _client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()}) With {.BaseAddress = SiteUrl}
    Private ReadOnly _fields As New List(Of Field)
    Private _pageUrl As String

    Public Property Html As String

    ''' <summary>Signs in as ADMIN of the test head office through the stand-in, which sends the browser on to the entry form.</summary>
    Public Function Open(bleedCode As Integer, loadingForEditing As String, Optional editVal As String = "") As SiteSession
        _pageUrl = "BloodBank/EnterComponentWiseDetails.aspx?BleededCode=" & bleedCode & "&LoadingForEditing=" & loadingForEditing & "&EditVal=" & editVal
        Load(Send(_client.GetAsync("SignIn.axd?UserCode=ADMIN&HoCode=" & TestData.HoCode & "&ReturnUrl=" & Uri.EscapeDataString("/" & _pageUrl))))
        Return Me
    End Function

    ''' <summary>Sets what the browser will post for a field, as the user's typing or the page's script does.</summary>
    Public Function SetField(name As String, value As String) As SiteSession
        _fields.First(Function(f) f.Name = name).Posted = value
        Return Me
    End Function

    ''' <summary>
    ''' Posts the form back with the given field values (name, value, name, value...); clicked is an
    ''' ImageButton's name or the __EVENTTARGET of a script postback.
    ''' </summary>
    Public Function Post(clicked As String, ParamArray changes() As String) As SiteSession
        For i As Integer = 0 To changes.Length - 1 Step 2
            SetField(changes(i), changes(i + 1))
        Next
        Dim values = _fields.Where(Function(f) f.Posted IsNot Nothing).ToDictionary(Function(f) f.Name, Function(f) f.Posted)
        If _fields.Any(Function(f) f.Name = clicked AndAlso f.Type = "image") Then
            values(clicked & ".x") = "5"
            values(clicked & ".y") = "5"
        Else
            values("__EVENTTARGET") = clicked
        End If
        Dim body = String.Join("&", values.Select(Function(v) WebUtility.UrlEncode(v.Key) & "=" & WebUtility.UrlEncode(v.Value)))
        Load(Send(_client.PostAsync(_pageUrl, New StringContent(body, Text.Encoding.UTF8, "application/x-www-form-urlencoded"))))
        Return Me
    End Function

    Private Shared Function Send(request As Threading.Tasks.Task(Of HttpResponseMessage)) As String
        Dim response = request.Result
        Dim text = response.Content.ReadAsStringAsync().Result
        If Not response.IsSuccessStatusCode Then Throw New HttpRequestException(CInt(response.StatusCode) & ": " & text)
        Return text
    End Function

    Private Shared Function Attribute(tag As String, name As String) As String
        Dim match = Regex.Match(tag, "\s" & name & "=""([^""]*)""", RegexOptions.IgnoreCase)
        Return If(match.Success, WebUtility.HtmlDecode(match.Groups(1).Value), Nothing)
    End Function

    Private Sub Load(page As String)
        Html = page
        _fields.Clear()
        For Each element As Match In Regex.Matches(page, "<input\b[^>]*>|<select\b[^>]*>.*?</select>|<textarea\b[^>]*>.*?</textarea>", RegexOptions.Singleline)
            Dim tag = element.Value.Substring(0, element.Value.IndexOf(">"c) + 1)
            Dim field As New Field With {.Name = Attribute(tag, "name"), .Value = If(Attribute(tag, "value"), ""), .Type = Attribute(tag, "type")}
            If field.Name Is Nothing Then Continue For
            If tag.StartsWith("<select") Then
                Dim options = Regex.Matches(element.Value, "<option\b[^>]*>").Cast(Of Match).Select(Function(o) o.Value).ToList()
                field.Value = Attribute(If(options.FirstOrDefault(Function(o) o.Contains("selected=")), options.FirstOrDefault()), "value")
            ElseIf tag.StartsWith("<textarea") Then
                field.Value = WebUtility.HtmlDecode(element.Value.Substring(tag.Length, element.Value.Length - tag.Length - "</textarea>".Length).Trim())
            End If
            If field.Type = "checkbox" Then
                field.Posted = If(tag.Contains("checked="), field.Value, Nothing)
            ElseIf field.Type <> "image" AndAlso field.Type <> "button" AndAlso Not tag.Contains("disabled=") Then
                field.Posted = field.Value
            End If
            _fields.Add(field)
        Next
    End Sub

    ''' <summary>The value of a field as rendered (a select's selected value), posted or not.</summary>
    Public Function Value(name As String) As String
        Return _fields.First(Function(f) f.Name = name).Value
    End Function

    ''' <summary>The values a select offers.</summary>
    Public Function Options(name As String) As List(Of String)
        Dim element = Regex.Match(Html, "<select name=""" & Regex.Escape(name) & """.*?</select>", RegexOptions.Singleline).Value
        Return Regex.Matches(element, "<option\b[^>]*>").Cast(Of Match).Select(Function(o) Attribute(o.Value, "value")).ToList()
    End Function

    ''' <summary>Ticks the infection with this code.</summary>
    Public Function Tick(code As String) As SiteSession
        _fields.First(Function(f) f.Name.StartsWith("ChkInfections$") AndAlso f.Value = code).Posted = code
        Return Me
    End Function

    ''' <summary>
    ''' The names of the fields with this control id in the component list's rows, in page order with
    ''' the entry row last; within the sub-component list of the given row when withinRow is given.
    ''' </summary>
    Public Function Names(id As String, Optional withinRow As Integer = -1) As List(Of String)
        Dim scope = "rptItemSelection\$ctl\d+\$"
        If withinRow >= 0 Then scope = Regex.Escape(Names("hidSLno")(withinRow).Replace("hidSLno", "")) & "rptr_CompAlter\$ctl\d+\$"
        Return _fields.Select(Function(f) f.Name).Where(Function(n) Regex.IsMatch(n, "^" & scope & Regex.Escape(id) & "$")).ToList()
    End Function

    ''' <summary>The name of the entry row's field with this id.</summary>
    Public Function Entry(id As String, Optional withinRow As Integer = -1) As String
        Return Names(id, withinRow).Last()
    End Function

    ''' <summary>
    ''' Fills the entry row (of the list, or of a row's sub-component list) as the user and the
    ''' dictionary's pick would, with the bleeding's segment number unless given, and clicks Add.
    ''' </summary>
    Public Function AddComponent(name As String, code As String, bagNo As String, volume As String, Optional type As String = "", Optional withinRow As Integer = -1,
                                 Optional expiryDays As String = "", Optional rack As String = "Rack 1", Optional segmentNo As String = Nothing) As SiteSession
        Return Post(Entry("imgAdd", withinRow), Entry("txtComponentName", withinRow), name, Entry("txtComponentNamehideList", withinRow), code,
                    Entry("txtTypeName", withinRow), type, Entry("txtTypeNamehideList", withinRow), If(type = "", "", "T01"),
                    Entry("txtComponentBagNo", withinRow), bagNo, Entry("txtUnformattedBagNohideList", withinRow), bagNo,
                    Entry("txtComponentBloodVolume", withinRow), volume, Entry("txtSegmentNo", withinRow), If(segmentNo, Value("hdnSegmentNo")),
                    Entry("txtComponentRack", withinRow), rack, Entry("hidComponentRack", withinRow), If(rack = "", "", "R01"),
                    Entry("hidExpiryDayVal", withinRow), expiryDays)
    End Function

    ''' <summary>The component names listed (in a row's sub-component list when withinRow is given).</summary>
    Public Function Listed(Optional withinRow As Integer = -1) As List(Of String)
        Return Names("hidComponentName", withinRow).Select(Function(n) Value(n)).ToList()
    End Function

    ''' <summary>True when the response shows this warning.</summary>
    Public Function Warns(message As String) As Boolean
        Return Html.Contains("ShowError('Warning','" & message & "')")
    End Function

End Class
