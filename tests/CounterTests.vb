''' <summary>
''' Checks the counter requests of CAAjaxRequest.aspx. The counter list for hospital H1 serializes
''' as an array of Code/Name objects in counter_name order. Choosing C2 returns its name, and the
''' next home page carries it in its head script and its label. C3, which belongs to another
''' hospital, gets an empty answer and leaves the session's counter empty.
''' </summary>
Public Class CounterTests
    <Fact>
    Public Sub CounterList_HoldsTheHospitalsCountersOnly()
        Assert.Equal("[{""Code"":""C1"",""Name"":""Main Counter""},{""Code"":""C2"",""Name"":""Triage Desk""}]",
                     New Site("NURSE1").GetText("casualty/CAAjaxRequest.aspx?ReqType=CA_LoadCACounter&MHCODE=H1"))
    End Sub

    <Fact>
    Public Sub ChosenCounter_ComesBackInTheHeadScriptAndLabel()
        Dim browser As New Site("NURSE1")
        Assert.Equal("Triage Desk", browser.GetText("casualty/CAAjaxRequest.aspx?ReqType=CA_SetCACounter&CounterCode=C2"))
        Dim page As String = browser.GetText()
        Assert.Contains("if ('Triage Desk'.length != 0) {", page)
        Assert.Contains("if ('C2'.length == 0 || 'C2' != Countercode) {", page)
        Assert.Equal("Triage Desk", Site.Text(page, "lblCounterName"))
    End Sub

    <Fact>
    Public Sub ChosenCounter_OfAnotherHospitalIsRefused()
        Dim browser As New Site("NURSE1")
        Assert.Equal("", browser.GetText("casualty/CAAjaxRequest.aspx?ReqType=CA_SetCACounter&CounterCode=C3"))
        Assert.Contains("if (''.length == 0 || '' != Countercode) {", browser.GetText())
    End Sub
End Class
