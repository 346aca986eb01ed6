''' <summary>
''' Checks the master page around Casualty/Home.aspx: that it is one whole document, plus its
''' hospital and doctor headers, module title, auto refresh, keep-alive script and error logging.
''' Tests that change the shared database do so inside Try and undo the change in Finally, so that
''' later tests see the starting data. This relies on tests running one at a time, which the
''' assembly attribute in Site.vb sets.
''' </summary>
Public Class MasterPageTests
    <Fact>
    Public Sub Page_RendersOneWholeDocument()
        Dim page As String = New Site("NURSE1").GetText()
        Assert.StartsWith("<!DOCTYPE html>", page)
        Assert.EndsWith("</html>" & vbCrLf, page)
        ' Sign-in sets both counter session keys to "", so before a counter is chosen the head
        ' script compares empty strings.
        Assert.Contains("if (''.length == 0 || '' != Countercode) {", page)
        Assert.Contains("'&MHCODE=' + 'H1';", page)
        ' The style of the home page must land inside the head, ahead of its closing tag.
        Assert.True(page.IndexOf("#divCasualtyHome { padding: 10px; }") < page.IndexOf("</head>"))
        Assert.Contains("<img src=""../Img/ProductLogo.png""", page)
        Assert.Contains("id=""mnuDashBoard"">Dash Board</a>", page)
        Assert.Contains("<span class=""UserShort"">Mary Joseph</span>", page)
        Assert.Contains("Staff Nurse", page)
        ' The date is built with the invariant culture, so the day and month names are English
        ' whatever the test machine's culture.
        Assert.Contains(DateTime.Today.ToString("dd dddd, MMM yyyy", Globalization.CultureInfo.InvariantCulture), page)
        Assert.Contains("class='SMenu '>Registration</div>", page)
        Assert.Contains("class='ToolButton'", page)
        Assert.Contains("<h3>Casualty home</h3>", page)
        ' The footer's class comes from the LicenseType metadata read by AssemblyInfo.
        Assert.Contains("<div id=""FooterDiv"" class='Standard'>", page)
        Assert.Contains("Copyright © 2026 Casualty module. All rights reserved.", page)
        Assert.Matches("<select name=""[^""]+"" id=""CmbCounter""", page)
    End Sub

    <Fact>
    Public Sub UserName_StandsForABlankRealName()
        ' CLERK1 has a blank real name, so the short user label falls back to the user name.
        Assert.Contains("<span class=""UserShort"">Clerk1</span>", New Site("CLERK1").GetText())
    End Sub

    <Fact>
    Public Sub HospitalHeader_JoinsNameAndAddressLines()
        Dim page As String = New Site("NURSE1").GetText()
        Assert.Equal("City General Hospital", Site.Text(page, "lblHospital"))
        Assert.Equal("12 Park Road, Riverside, Metro City, PIN 560001", Site.Text(page, "lblHospitalAddress"))
    End Sub

    <Fact>
    Public Sub HospitalHeader_OfACentralHospitalIsTheSessionsMultiHospital()
        Try
            ' Once the hospital is marked central, both header lines come from the session's
            ' multihospital row instead of the hospital row.
            Site.Sql("UPDATE hospital SET centralhospital = true")
            Dim page As String = New Site("NURSE1").GetText()
            Assert.Equal("City General Main Campus", Site.Text(page, "lblHospital"))
            Assert.Equal("12 Park Road, Metro City", Site.Text(page, "lblHospitalAddress"))
        Finally
            Site.Sql("UPDATE hospital SET centralhospital = false")
        End Try
    End Sub

    <Fact>
    Public Sub HospitalHeader_HideDrHomePageDataHidesTheAddress()
        Try
            Site.Sql("UPDATE hospitalsettings SET hidedrhomepagedata = 'Y'")
            Dim page As String = New Site("NURSE1").GetText()
            Assert.Equal("Y", Site.Value(page, "hidHideHome"))
            Assert.DoesNotContain("Riverside", page)
        Finally
            Site.Sql("UPDATE hospitalsettings SET hidedrhomepagedata = 'N'")
        End Try
    End Sub

    <Fact>
    Public Sub ModuleTitle_IsTheNameOfModuleCA()
        Assert.Equal("Casualty Department", Site.Text(New Site("NURSE1").GetText(), "lblModuleTitle"))
    End Sub

    <Fact>
    Public Sub DoctorHeader_ShowsTheSessionsDoctor()
        Dim page As String = New Site("NURSE1").GetText()
        Assert.Equal("Dr. Anita Rao", Site.Text(page, "lblDocName"))
        Assert.Equal("MBBS, MD", Site.Text(page, "lblDocQualification"))
        Assert.Equal("9800000001", Site.Text(page, "lblDocMobile"))
        Assert.Equal("Emergency Medicine", Site.Text(page, "lblDocSpeciality"))
    End Sub

    <Fact>
    Public Sub DoctorHeader_WithoutDefaultDoctorSaysSo()
        ' TEMP1 has no default doctor, so the name label carries the instruction text.
        Assert.Equal("Default Doctor is not set for this user. Go to settings menu to set it.", Site.Text(New Site("TEMP1").GetText(), "lblDocName"))
    End Sub

    <Fact>
    Public Sub AutoRefresh_FollowsTheDoctorsSetting()
        Assert.Equal("Y", Site.Value(New Site("NURSE1").GetText(), "hdnPageAutoRefresh"))
        ' CLERK1 gets N, which is also what a missing doctorsettings row yields, since AutoRefresh
        ' then stays False.
        Assert.Equal("N", Site.Value(New Site("CLERK1").GetText(), "hdnPageAutoRefresh"))
    End Sub

    <Fact>
    Public Sub Alerts_KeepTheSessionAliveAtTheHospitalsInterval()
        Try
            ' An interval of 5 minutes times 60000 gives the 300000 ms expected in the Alerts
            ' script; the postback check shows the interval survives in view state.
            Site.Sql("UPDATE hospital SET userloginvalidityintervel = 5")
            Dim browser As New Site("NURSE1")
            Dim page As String = browser.GetText()
            Dim ping As String = "$.post('/UIComponents/KeepAlive.aspx?Module=CA'); }, 300000);"
            Assert.Contains(ping, page)
            Assert.Contains(ping, browser.PostBack(page, "btnChangeDoctor", New Dictionary(Of String, String)))
            ' GetStringAsync throws on a non-success status, so this call fails the test if
            ' KeepAlive.aspx answers with an error.
            browser.GetText("UIComponents/KeepAlive.aspx?Module=CA")
        Finally
            Site.Sql("UPDATE hospital SET userloginvalidityintervel = 20")
        End Try
    End Sub

    <Fact>
    Public Sub Errors_AreLoggedAndThePageStillRenders()
        ' Only the text added after this length is examined, so entries from earlier tests do not
        ' count.
        Dim logged As Integer = Site.Log().Length
        Try
            ' Renaming both tables makes the hospital and menu queries fail; the page must still
            ' end with </html> and log each failing method.
            Site.Sql("ALTER TABLE hospital RENAME TO hospital_gone; ALTER TABLE usermenu RENAME TO usermenu_gone")
            Assert.EndsWith("</html>" & vbCrLf, New Site("NURSE1").GetText())
            Dim log As String = Site.Log().Substring(logged)
            Assert.Contains("Method : FillHospitalInfo", log)
            Assert.Contains("Method : LoadMenu", log)
            Assert.Contains("Method : LoadSpecificMenu", log)
        Finally
            Site.Sql("ALTER TABLE hospital_gone RENAME TO hospital; ALTER TABLE usermenu_gone RENAME TO usermenu")
        End Try
    End Sub
End Class
