Imports System.Globalization
Imports System.Net
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Opening the page: sign-in, the hospitals, the lab's settings, the user's rights, Clear.</summary>
Public Class OpenPageTests
    ''' <summary>
    ''' dd/MM/yyyy in the invariant culture, the form the page's date boxes are expected to hold.
    ''' </summary>
    Friend Shared ReadOnly Today As String = DateTime.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)

    <Fact>
    Public Sub WithoutSessionThePageSendsToSignIn()
        ' Redirects are not followed, so the test sees the 302 itself rather than the sign-in
        ' form.
        Dim response = New PageSession(followRedirects:=False).Open(PageSession.PagePath)
        Assert.Equal(HttpStatusCode.Found, response.StatusCode)
        ' "~/Login.aspx" resolves against the application root.
        Assert.Equal("/Login.aspx", response.Headers.Location.OriginalString)
    End Sub

    <Fact>
    Public Sub OpensWithHospitalsTodaysDatesServiceModeAndMandatoryReasonDropdown()
        Using lab As New LabData(showCancelReason:="Y", enableServiceNoSearch:="Y")
            lab.AddCancelReason("R1", "Wrong sample")
            lab.SetReasonMandatory(True)
            Dim page = PageSession.SignIn(lab.Id, "U1", lab.Id)

            ' The load script must not report a failure.
            Assert.DoesNotContain("Loading failed", page.Scripts)
            Assert.Contains(lab.Id & " hospital", page.OptionTexts("cmbClinic"))
            Assert.Equal(Today, page.Fields("txtFrmDate"))
            Assert.Equal(Today, page.Fields("txtToDate"))
            ' Bill mode, "BW", is the default; the Service# option appears because
            ' enableServiceNoSearch is "Y".
            Assert.Equal("BW", page.Fields("cmbWiseSelection"))
            Assert.Equal({"Bill# Wise", "Patient ID Wise", "Service# Wise"}, page.OptionTexts("cmbWiseSelection"))
            Assert.Equal("--Select--", page.OptionTexts("ddlCancelreason")(0))
            Assert.Contains("Wrong sample", page.OptionTexts("ddlCancelreason"))
            ' With showCancelReason "Y", the dropdown replaces the text box, and the mandatory row
            ' gives it the Mandatory class.
            Assert.False(page.Fields.ContainsKey("txtCancelReason"))
            Assert.Matches("<select name=""ddlCancelreason""[^>]*class=""Mandatory""", page.Html)
            ' "0" because this test grants U1 no menu rights.
            Assert.Equal("0", page.Fields("hidHideResultRight"))
        End Using
    End Sub

    <Fact>
    Public Sub WithTheLabsFlagsOffOffersNoServiceModeAndAPlainReasonTextBox()
        Using lab As New LabData(showCancelReason:="N", enableServiceNoSearch:="N")
            ' Removes any mandatory row for the test's duration, so the text box must not carry
            ' the Mandatory class.
            lab.SetReasonMandatory(False)
            Dim page = PageSession.SignIn(lab.Id, "U1", lab.Id)

            Assert.Equal({"Bill# Wise", "Patient ID Wise"}, page.OptionTexts("cmbWiseSelection"))
            ' With the flag "N", the page renders no reason dropdown at all.
            Assert.False(page.Options.ContainsKey("ddlCancelreason"))
            Assert.True(page.Fields.ContainsKey("txtCancelReason"))
            Assert.DoesNotMatch("<input name=""txtCancelReason""[^>]*Mandatory", page.Html)
        End Using
    End Sub

    <Fact>
    Public Sub ASessionWithoutLabCodeTakesTheOutletsLab()
        Using lab As New LabData(enableServiceNoSearch:="Y")
            ' No LbCode is put in the session. Service mode still appears because the lab comes
            ' from the outlet row the constructor added, whose lab code is the id.
            Dim page = PageSession.SignIn(lab.Id, "U1")

            Assert.Contains("Service# Wise", page.OptionTexts("cmbWiseSelection"))
        End Using
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheListAndFieldsAndGoesBackToTodayInBillMode()
        Using lab As New LabData(enableServiceNoSearch:="Y")
            lab.AddBill("B1", "P1", "Ann Lee", DateTime.Now)
            lab.AddResult("B1", "S1", "GLU", "N", "5.4")
            Dim page = PageSession.SignIn(lab.Id, "U1", lab.Id)
            ' The from date is moved two days back, so Clear has to restore it to Today.
            page.SetField("txtFrmDate", DateTime.Now.AddDays(-2).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture))
            page.SetField("txtBillNo", lab.Id & "B1")
            page.Click("btnSearch")
            Assert.Single(page.Rows())
            ' Switches to "SR" mode and fills every search box, so Clear has to reset each one and
            ' the mode.
            page.SetField("cmbWiseSelection", "SR")
            page.SetField("txtPtNo", lab.Id & "P1")
            page.SetField("txtserviceno", lab.Id & "S1")

            page.Click("btnCancel")

            Assert.Empty(page.Rows())
            Assert.Equal("", page.Fields("txtBillNo"))
            Assert.Equal("", page.Fields("txtPtNo"))
            Assert.Equal("", page.Fields("txtserviceno"))
            Assert.Equal(Today, page.Fields("txtFrmDate"))
            Assert.Equal(Today, page.Fields("txtToDate"))
            Assert.Equal("BW", page.Fields("cmbWiseSelection"))
        End Using
    End Sub
End Class
