''' <summary>
''' A user's actions on the page, posted to the served page as a browser posts them. Bookings 1 to 3 come
''' with the data file (2 is completed); each test that saves has a booking of its own.
''' </summary>
Public Class EquipmentAssignmentsTests

    Private Shared Sub Pick(page As PageBrowser, code As String, name As String, type As String)
        page.Fields("rptEquipments$ctl00$txtEquipments") = name
        page.Fields("rptEquipments$ctl00$hdnEquiCode") = code
        page.Fields("rptEquipments$ctl00$hdnEqType") = type
    End Sub

    ''' <summary>
    ''' Returns the btnSave input tag as served, so a test can look for its disabled attribute; when
    ''' no such tag is found the result is an empty string.
    ''' </summary>
    Private Shared Function SaveButton(page As PageBrowser) As String
        Return Regex.Match(page.Html, "<input[^>]*name=""btnSave""[^>]*>").Value
    End Function

    ''' <summary>The booking's stored equipment as CODE:priority, in priority order.</summary>
    Friend Shared Function Stored(tbSlno As String) As String()
        ' Reads with hospital HO1, the HoCode that PageBrowser.Open signs in with, so only that
        ' hospital's rows count; a row EQ001 with priority 1 becomes "EQ001:1".
        Return (New TheaterBLL).GetEquipmentAssignmentsByTb_Slno("HO1", tbSlno).Rows.Cast(Of Data.DataRow).
            Select(Function(row) $"{row("EQ_CODE")}:{row("Priority")}").ToArray()
    End Function

    <Fact>
    Public Sub WithoutASessionTheUserIsSentToSignIn()
        ' AllowAutoRedirect is off so that the 302 itself, and its Location, can be checked rather
        ' than followed, and this fresh client has no session cookie.
        Dim client As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False})
        Dim response = client.GetAsync(PageBrowser.Site & "/Theatre/EquipmentAssignments.aspx?Tbslno=1").Result
        Assert.Equal(HttpStatusCode.Found, response.StatusCode)
        ' CheckSession encodes the raw URL with HttpUtility.UrlEncode, whose escapes come out
        ' lowercase, as %2f for "/" and %3d for "=".
        Assert.Equal("/SignIn.ashx?ReturnUrl=%2fTheatre%2fEquipmentAssignments.aspx%3fTbslno%3d1", response.Headers.Location.OriginalString)
    End Sub

    <Fact>
    Public Sub OpenShowsTheTemplatesAndTheSavedEquipmentInPriorityOrder()
        Dim page = New PageBrowser().Open("1")
        ' The placeholder comes first, then the templates sorted by ETC_DESC, as
        ' GetEquipmentTemplateMaster orders them.
        Assert.Equal({"--Select Template--", "General Surgery", "Laparoscopic Surgery", "Orthopaedic Surgery (no equipment yet)"},
                     Regex.Matches(page.Html, "<option[^>]*>([^<]*)</option>").Cast(Of Match).Select(Function(m) m.Groups(1).Value))
        Assert.Equal({"Patient Monitor", "Defibrillator"}, page.Rows())
        Assert.DoesNotContain("disabled", SaveButton(page))
    End Sub

    <Fact>
    Public Sub SaveIsDisabledForACompletedSurgery()
        ' Booking 2 is completed, so IsSurgeryCompleted answers true and the button is served with
        ' disabled="disabled".
        Assert.Contains("disabled=""disabled""", SaveButton(New PageBrowser().Open("2")))
    End Sub

    <Fact>
    Public Sub ATemplateReplacesTheRowsAndAnEmptyOneLeavesThem()
        Dim page = New PageBrowser().Open("1")
        page.Choose("ddlTemplate", "2")
        Assert.Equal({"Anaesthesia Machine", "Laparoscopy Tower", "Patient Monitor"}, page.Rows())
        ' Template 3 has no equipment, so choosing it leaves template 2's rows in place instead of
        ' emptying the list.
        page.Choose("ddlTemplate", "3")
        Assert.Equal({"Anaesthesia Machine", "Laparoscopy Tower", "Patient Monitor"}, page.Rows())
    End Sub

    <Fact>
    Public Sub AddingTakesAPickedEquipmentThatIsNotListedYet()
        Dim page = New PageBrowser().Open("3")
        ' Nothing has been picked yet, so Add answers with a warning script and adds no row.
        page.Click("rptEquipments$ctl00$imgAdd")
        Assert.Contains("ShowError('Warning','Equipment Name Cannot be Blank');", page.Scripts)
        Pick(page, "EQ007", "Infusion Pump", "Monitoring")
        page.Click("rptEquipments$ctl00$imgAdd")
        Assert.Equal({"Infusion Pump"}, page.Rows())
        ' Picking the same code a second time is refused, and the list keeps its single row.
        Pick(page, "EQ007", "Infusion Pump", "Monitoring")
        page.Click("rptEquipments$ctl00$imgAdd")
        Assert.Contains("ShowError('Warning','Equipment Already Added');", page.Scripts)
        Assert.Equal({"Infusion Pump"}, page.Rows())
    End Sub

    <Fact>
    Public Sub SaveStoresTheListAndShowsItFromTheStore()
        Dim page = New PageBrowser().Open("101")
        page.Choose("ddlTemplate", "2")
        Pick(page, "EQ007", "Infusion Pump", "Monitoring")
        page.Click("rptEquipments$ctl00$imgAdd")
        page.Click("btnSave")
        Assert.Contains("ShowError('Info','Data Saved Successfully')", page.Scripts)
        ' Priorities follow the row order: template 2's three rows take 1 to 3, and the added
        ' EQ007 takes 4.
        Assert.Equal({"EQ001:1", "EQ006:2", "EQ002:3", "EQ007:4"}, Stored("101"))
        ' A new PageBrowser opens the page afresh, so these rows come from the store and not from
        ' the earlier page's state.
        Assert.Equal({"Anaesthesia Machine", "Laparoscopy Tower", "Patient Monitor", "Infusion Pump"}, New PageBrowser().Open("101").Rows())
    End Sub

    <Fact>
    Public Sub DeleteDropsAnUnsavedRowAndHidesASavedOneUntilSaveDeletesIt()
        Dim page = New PageBrowser().Open("102")
        page.Choose("ddlTemplate", "1")
        page.Click("btnSave")
        Pick(page, "EQ007", "Infusion Pump", "Monitoring")
        page.Click("rptEquipments$ctl00$imgAdd")
        ' ctl00 is the header that holds the add controls, so rows start at ctl01; ctl05 is the
        ' fifth row, the unsaved Infusion Pump, and it is dropped outright.
        page.Click("rptEquipments$ctl05$imgClose")
        Assert.Equal({"Anaesthesia Machine", "Patient Monitor", "Electrosurgical Unit", "Suction Apparatus"}, page.Rows())
        ' ctl02 is Patient Monitor, stored as EQ002; it leaves the view, but the store keeps it
        ' until Save.
        page.Click("rptEquipments$ctl02$imgClose")
        Assert.Equal({"Anaesthesia Machine", "Electrosurgical Unit", "Suction Apparatus"}, page.Rows())
        Assert.Equal({"EQ001:1", "EQ002:2", "EQ003:3", "EQ004:4"}, Stored("102"))
        page.Click("btnSave")
        ' Save deletes EQ002 only, and the remaining rows keep their stored priorities 1, 3 and 4
        ' without renumbering.
        Assert.Equal({"EQ001:1", "EQ003:3", "EQ004:4"}, Stored("102"))
    End Sub

    <Fact>
    Public Sub SaveWarnsOfAnEmptyListAndReportsAFailedStore()
        Dim page = New PageBrowser().Open("103")
        page.Click("btnSave")
        Assert.Contains("ShowError('Warning','Please Select an Equipment')", page.Scripts)
        ' A 30-character code makes the store fail, so the page reports an error and the booking
        ' keeps no rows.
        Pick(page, New String("X"c, 30), "Too long a code", "Monitoring")
        page.Click("rptEquipments$ctl00$imgAdd")
        page.Click("btnSave")
        Assert.Contains("ShowError('Error','There is an Error')", page.Scripts)
        Assert.Empty(Stored("103"))
    End Sub

    <Fact>
    Public Sub AnExceptionInAHandlerIsWrittenToTheLog()
        Dim log As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../build/site/App_Data/Error.log")
        ' The log's current length is noted so that only the text this test appends is searched.
        Dim logged As Integer = If(IO.File.Exists(log), IO.File.ReadAllText(log).Length, 0)
        ' A booking number that is not a number makes the save handler throw, and the log entry
        ' names that method.
        Dim page = New PageBrowser().Open("not-a-number")
        page.Choose("ddlTemplate", "1")
        page.Click("btnSave")
        Assert.Contains("Method : btnSave_Click", IO.File.ReadAllText(log).Substring(logged))
    End Sub

    <Fact>
    Public Sub TheLookupAnswersTheMatchingEquipment()
        ' "pum" matches inside "Infusion Pump" through the LIKE '%text%' search.
        Assert.Equal("[{""code"":""EQ007"",""name"":""Infusion Pump"",""type"":""Monitoring""}]",
                     New HttpClient().GetStringAsync(PageBrowser.Site & "/Theatre/EquipmentLookup.ashx?term=pum").Result)
    End Sub

End Class
