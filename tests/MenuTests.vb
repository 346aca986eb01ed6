Public Class MenuTests
    <Fact>
    Public Sub Menu_HoldsTheUsersGroupsAndItemsWithTheirUrls()
        ' The log is captured before the page is built, so the later equality check proves that
        ' rendering the menu logged nothing.
        Dim log As String = Site.Log()
        Dim browser As New Site("NURSE1")
        Dim page As String = browser.GetText()
        Assert.Contains("id=""divHomeMenu""", page)
        Assert.Contains("<label class='GroupTitle' for='ac-1'>Patient</label>", page)
        Assert.Contains("<label class='GroupTitle' for='ac-2'>Reports</label>", page)
        ' The div id is the menu id, and its data-url carries the hospital, user, module and
        ' outlet codes from the session.
        Assert.Contains("<div id='2' data-url='MenuPage.htm?Hosp=H1&User=NURSE1&Nsubmenuid=2&Submenuid=1&Module=CA&OutletCode=PH1' class='SMenu '>Triage</div>", page)
        ' A menu with a report code gets the dynamic report form in its URL, with that code as
        ' Code.
        Assert.Contains("data-url='MenuPage.htm?Form=DynReportForm&Nsubmenuid=3&Code=5&Submenuid=2&Module=CA&OutletCode=PH1&Rtype=Dynamic' class='SMenu '>", page)
        Assert.Contains("class='SMenu ExtUrl'>Ambulance Portal</div>", page)
        Assert.DoesNotContain("OP List", page)
        Assert.DoesNotContain("Ward Round", page)
        Assert.Equal(log, Site.Log())
        browser.GetText("Casualty/MenuPage.htm?Hosp=H1&User=NURSE1&Nsubmenuid=2&Submenuid=1&Module=CA&OutletCode=PH1")
    End Sub

    <Fact>
    Public Sub Menu_WithoutRightsSaysSoAndHasNoHomeMenu()
        Dim page As String = New Site("CLERK1").GetText()
        Assert.Contains("There is no menu available for you. You have no rights !", page)
        Assert.DoesNotContain("id=""divHomeMenu""", page)
    End Sub

    <Fact>
    Public Sub ToolBar_HoldsTheToolButtonMenusAlsoAfterAPostback()
        Dim browser As New Site("NURSE1")
        Dim page As String = browser.GetText()
        ' The button id joins the control's ClientID ToolBar1 with ButtonId; title and caption are
        ' both the menu name, because ShowCaption is on.
        Dim button As String = "<a id='ToolBar1_1' class='ToolButton' data-url='MenuPage.htm?Nsubmenuid=1&Submenuid=1&Module=CA&OutletCode=PH1' title='Registration'>Registration</a>"
        Assert.Contains(button, page)
        Assert.Contains("id='ToolBar1_3'", page)
        ' Only some menus become buttons: 1 and 3 do, 2 does not.
        Assert.DoesNotContain("id='ToolBar1_2'", page)
        ' The same button appears after a postback because ToolButtonList is kept in view state.
        Assert.Contains(button, browser.PostBack(page, "btnChangeDoctor", New Dictionary(Of String, String)))
    End Sub
End Class
