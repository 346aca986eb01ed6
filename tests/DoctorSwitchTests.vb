''' <summary>
''' Checks the doctor switch on the home page: the list of marked doctors, and the btnChangeDoctor
''' postback with hdnDocCode changed. Each test signs in through its own Site, so session state does
''' not carry over between tests. A changed doctor is checked twice: in the postback's answer, and
''' again in a fresh GET, which shows that the choice is kept in the session.
''' </summary>
Public Class DoctorSwitchTests
    <Fact>
    Public Sub DoctorList_HasAllThenTheMarkedDoctorsByName()
        Dim page As String = New Site("NURSE1").GetText()
        Assert.Contains("<ul> <li data-docode='All'><a>All</a></li><li data-docode=D01><a href='#'  class='Active'  >Dr. Anita Rao</a></li>" &
                        "<li data-docode=D02><a href='#'  >Dr. Binoy Thomas</a></li><li data-docode=D03><a href='#'  >Dr. Chitra Menon</a></li></ul>", page)
    End Sub

    <Fact>
    Public Sub DoctorList_IsEmptyWithoutSeveralMarkedDoctors()
        ' CLERK1 gets an empty divDocSel, with nothing inside it.
        Assert.Contains("<div id=""divDocSel"" class=""LGShadow"" style=""left: 9px; border-left: 2px solid red;""></div>", New Site("CLERK1").GetText())
    End Sub

    <Fact>
    Public Sub ChangeDoctor_ShowsThatDoctorAndKeepsItInTheSession()
        Dim browser As New Site("NURSE1")
        Dim page As String = browser.PostBack(browser.GetText(), "btnChangeDoctor", New Dictionary(Of String, String) From {{"hdnDocCode", "D02"}})
        Assert.Equal("Dr. Binoy Thomas", Site.Text(page, "lblDocName"))
        Assert.Equal("General Surgery", Site.Text(page, "lblDocSpeciality"))
        page = browser.GetText()
        Assert.Equal("D02", Site.Value(page, "hdnDocCode"))
        Assert.Equal("Dr. Binoy Thomas", Site.Text(page, "lblDocName"))
    End Sub

    <Fact>
    Public Sub ChangeDoctor_ToAllShowsAll()
        Dim browser As New Site("NURSE1")
        ' "All" is a value of its own rather than a doctor code: the name label reads All and the
        ' speciality stays blank.
        Dim page As String = browser.PostBack(browser.GetText(), "btnChangeDoctor", New Dictionary(Of String, String) From {{"hdnDocCode", "All"}})
        Assert.Equal("All", Site.Text(page, "lblDocName"))
        Assert.Equal("", Site.Text(page, "lblDocSpeciality"))
    End Sub
End Class
