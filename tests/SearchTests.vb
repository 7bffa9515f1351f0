Imports Xunit

''' <summary>Searching approved results by bill#, patient ID and service#.</summary>
Public Class SearchTests
    ''' <summary>
    ''' Bill search with no mode chosen. Ids typed into fields and shown in rows carry the lab.Id
    ''' prefix, as the fields set below and the expected cells show.
    ''' </summary>
    <Fact>
    Public Sub ByBillListsTheBillsApprovedResultsAsTheyAreShown()
        Using lab As New LabData()
            ' At 36 characters this name is longer than the 30 the name column keeps, so the cell
            ' shows the first 30 plus "...".
            Dim name As String = "Alexandra Catherine Montgomery-Smith"
            ' Today at 14:05:09, which must show in 12-hour form as "02:05:09 PM" after the date.
            lab.AddBill("B1", "P1", name, DateTime.Today.AddHours(14).AddMinutes(5).AddSeconds(9))
            lab.AddResult("B1", "S1", "GLU", "N", "5.4")
            lab.AddResult("B1", "S2", "CUL", "C", "Positive")
            ' This result is unapproved and B2 below is another bill, so neither may appear among
            ' the rows.
            lab.AddResult("B1", "S3", "URE", "N", "4.1", approved:=False)
            lab.AddBill("B2", "P1", name, DateTime.Now)
            lab.AddResult("B2", "S4", "GLU", "N", "6.1")
            Dim page = PageSession.SignIn(lab.Id, "U1", lab.Id)
            page.SetField("txtBillNo", lab.Id & "B1")

            page.Click("btnSearch")

            Dim rows = page.Rows()
            ' Only S1 and S2 qualify, giving two rows numbered 1 and 2 in the first cell.
            Assert.Equal(2, rows.Count)
            Assert.Equal({"1", lab.Id & "P1", name.Substring(0, 30) & "...", lab.Id & "B1", OpenPageTests.Today & " 02:05:09 PM",
                          "Biochemistry", "GLU", "GLU", "5.4", "mmol/L", "3.5-5.0"}, rows(0).Take(11))
            ' Columns 7, 8 and 10 of the culture row hold the test code, its result and the range
            ' cell.
            Assert.Equal({"2", "CUL", "Positive", "Negative"}, {rows(1)(0), rows(1)(7), rows(1)(8), rows(1)(10)})
            ' The full name stays in the title attribute, so nothing is lost by the truncation.
            Assert.Contains("title=' " & name & "'", page.Html)
            ' A search with results must also register these scripts for the page.
            Assert.Contains("$('#btnUpdaetResult').removeAttr('disabled');", page.Scripts)
            Assert.Contains("SetDatatable();", page.Scripts)
            Assert.Contains("FrDate();ToDate();", page.Scripts)
        End Using
    End Sub

    <Fact>
    Public Sub ByPatientKeepsToTheDatesClinicAndPatientType()
        Using lab As New LabData()
            ' Adds a second clinic whose id is lab.Id followed by X, so B4 can be placed outside
            ' the selected clinic.
            lab.Execute("INSERT INTO multi_hospital VALUES (@id || 'X', 'Other clinic')")
            lab.AddBill("B1", "P1", "Ann Lee", DateTime.Today.AddHours(23).AddMinutes(59))
            lab.AddResult("B1", "S1", "GLU", "N", "5.4")
            ' Differs from B1 only by being one minute before today, so the date filter alone
            ' drops it.
            lab.AddBill("B2", "P1", "Ann Lee", DateTime.Today.AddMinutes(-1))
            lab.AddResult("B2", "S2", "GLU", "N", "5.5")
            ' Each bill from here breaks exactly one filter: patient type, clinic, then patient,
            ' leaving B1 as the only row.
            lab.AddBill("B3", "P1", "Ann Lee", DateTime.Now, patientType:="I")
            lab.AddResult("B3", "S3", "GLU", "N", "5.6")
            lab.AddBill("B4", "P1", "Ann Lee", DateTime.Now, hospital:=lab.Id & "X")
            lab.AddResult("B4", "S4", "GLU", "N", "5.7")
            lab.AddBill("B5", "P2", "Bob Ray", DateTime.Now)
            lab.AddResult("B5", "S5", "GLU", "N", "5.8")
            Dim page = PageSession.SignIn(lab.Id, "U1", lab.Id)
            page.SetField("cmbWiseSelection", "PW")
            page.SetField("txtPtNo", lab.Id & "P1")
            page.SetField("cmbClinic", lab.Id)
            page.SetField("cmbPatType", "C")

            page.Click("btnSearch")

            ' Column 3 holds the bill number.
            Assert.Equal({lab.Id & "B1"}, page.Rows().Select(Function(r) r(3)))
        End Using
    End Sub

    <Fact>
    Public Sub ByServiceListsThatServicesResultsOnly()
        ' The service-number search is turned on through this setting for this lab.
        Using lab As New LabData(enableServiceNoSearch:="Y")
            lab.AddBill("B1", "P1", "Ann Lee", DateTime.Now)
            lab.AddResult("B1", "S1", "GLU", "N", "5.4")
            lab.AddResult("B1", "S2", "CUL", "C", "Positive")
            Dim page = PageSession.SignIn(lab.Id, "U1", lab.Id)
            page.SetField("cmbWiseSelection", "SR")
            page.SetField("txtserviceno", lab.Id & "S2")

            page.Click("btnSearch")

            ' Column 7 is the test code, so only the CUL result of S2 may come back.
            Assert.Equal({"CUL"}, page.Rows().Select(Function(r) r(7)))
        End Using
    End Sub

    <Fact>
    Public Sub AnEmptyBillNumberWarnsAndListsNothing()
        Using lab As New LabData()
            Dim page = PageSession.SignIn(lab.Id, "U1", lab.Id)

            ' No mode or bill number is set, so the default bill search runs with an empty bill#.
            page.Click("btnSearch")

            Assert.Contains("ShowError('Warning','Please enter bill#');", page.Scripts)
            Assert.Empty(page.Rows())
        End Using
    End Sub

    <Fact>
    Public Sub AHiddenResultShowsOnlyToAUserWithTheRight()
        Using lab As New LabData()
            lab.AddBill("B1", "P1", "Ann Lee", DateTime.Now)
            lab.AddResult("B1", "S1", "HB", "N", "13.2", hidden:="Y")
            lab.Grant("U2", "ALLOW_TO_VIEW_HIDDEN_RESU")
            ' Each user, with the hidden-result flag and the result cell expected for them.
            For Each user In {New With {.Code = "U1", .Right = "0", .Result = "<img id='img' src='Img/HideResult.png' />"},
                              New With {.Code = "U2", .Right = "1", .Result = "13.2"}}
                Dim page = PageSession.SignIn(lab.Id, user.Code, lab.Id)
                ' The page reports the right as "1" or "0" in a hidden field before any search.
                Assert.Equal(user.Right, page.Fields("hidHideResultRight"))
                page.SetField("txtBillNo", lab.Id & "B1")

                page.Click("btnSearch")

                ' Without the right, the result cell holds an image instead of the value.
                Assert.Equal(user.Result, page.Rows()(0)(8))
            Next
        End Using
    End Sub
End Class
