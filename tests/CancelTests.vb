Imports Xunit

''' <summary>Cancelling the approval of ticked results with a reason.</summary>
Public Class CancelTests
    ''' <summary>
    ''' Makes services S1 to Sn on one bill, each with an approved numeric result "i.5" of test Ti.
    ''' It signs in with the test's id as both hospital and lab code, and searches by the bill
    ''' number, prefixed as LabData stores it.
    ''' </summary>
    Private Shared Function SearchBill(lab As LabData, services As Integer) As PageSession
        lab.AddBill("B1", "P1", "Ann Lee", DateTime.Now)
        For i As Integer = 1 To services
            lab.AddResult("B1", "S" & i, "T" & i, "N", i & ".5")
        Next
        Dim page = PageSession.SignIn(lab.Id, "U1", lab.Id)
        page.SetField("txtBillNo", lab.Id & "B1")
        page.Click("btnSearch")
        ' The search must show one row per service before a test goes on, so later row serials
        ' line up with S1, S2 and so on.
        Assert.Equal(services, page.Rows().Count)
        Return page
    End Function

    <Fact>
    Public Sub TickedResultsAreCancelledWithTheReasonAndLeaveTheList()
        ' With showCancelReason "Y" the page offers the reason dropdown, whose option values are
        ' the prefixed reason codes.
        Using lab As New LabData(showCancelReason:="Y")
            lab.AddCancelReason("R1", "Wrong sample")
            lab.AddCancelReason("R2", "Entry error")
            Dim page = SearchBill(lab, 3)
            ' Ticking rows 1 and 3 leaves row 2, so only T2 should remain in the list after the
            ' save.
            page.Tick(1)
            page.Tick(3)
            page.SetField("ddlCancelreason", lab.Id & "R2")

            page.Click("btnUpdaetResult")

            Assert.Contains("ShowError('Info','Selected result cancelled ');", page.Scripts)
            ' Cell 7 of a row holds the sub-test name.
            Assert.Equal({"T2"}, page.Rows().Select(Function(r) r(7)))
            Assert.Equal(2, lab.Count("result_cancellation WHERE mh_code = @id AND cancel_reason = 'Entry error' AND us_code = 'U1'"))
            ' Traces S3 through the save: the bill, patient and service keys carry the prefix, and
            ' the result and check values are copied from the row AddResult made.
            Assert.Equal(1, lab.Count("result_cancellation WHERE mh_code = @id AND bmc_cnt = @id || 'S3' AND bm_no = @id || 'B1' " &
                                      "AND pt_no = @id || 'P1' AND before_cancel_result = 'T3:3.5' AND tsn_result = '3.5' " &
                                      "AND tsd_checkdate = '2026-01-02 14:05:09' AND tsc_fcheckuscode = 'FCHK' AND tsn_to_norm = '5.0'"))
            ' Only the two ticked results lose both their check and final-check codes; S2 keeps
            ' its codes.
            Assert.Equal(2, lab.Count("test_result WHERE bmc_cnt LIKE @id || '%' AND tsc_fcheckuscode IS NULL AND tsc_checkuscode IS NULL"))
            ' After the save, the dropdown is back on "0", still lists the reasons, and has
            ' exactly one "--Select--" entry.
            Assert.Equal("0", page.Fields("ddlCancelreason"))
            Assert.Contains("Entry error", page.OptionTexts("ddlCancelreason"))
            Assert.Equal(1, page.OptionTexts("ddlCancelreason").Where(Function(t) t = "--Select--").Count())
        End Using
    End Sub

    <Fact>
    Public Sub AnEmptyMandatoryReasonSavesNothing()
        Using lab As New LabData()
            ' The lab's flag is left at "N", so the reason is a text box, and it is posted empty.
            lab.SetReasonMandatory(True)
            Dim page = SearchBill(lab, 1)
            page.Tick(1)

            page.Click("btnUpdaetResult")

            Assert.Contains("ShowError('Warning','Please enter cancel reason');", page.Scripts)
            Assert.Equal(0, lab.Count("result_cancellation WHERE mh_code = @id"))
        End Using
    End Sub

    <Fact>
    Public Sub NoTickedResultSavesNothing()
        Using lab As New LabData()
            Dim page = SearchBill(lab, 1)
            ' The reason is filled in but nothing is ticked, so the missing selection alone blocks
            ' the save.
            page.SetField("txtCancelReason", "Wrong sample")

            page.Click("btnUpdaetResult")

            Assert.Contains("ShowError('Warning','Please select any result');", page.Scripts)
            Assert.Equal(0, lab.Count("result_cancellation WHERE mh_code = @id"))
        End Using
    End Sub

    <Fact>
    Public Sub AResultNoLongerApprovedFailsTheWholeSave()
        Using lab As New LabData()
            Dim page = SearchBill(lab, 2)
            ' The approval is removed after the search, so the page still shows and posts S2. The
            ' save's update then matches 0 rows for S2 and rolls back S1 as well.
            lab.Execute("UPDATE test_result SET tsc_fcheckuscode = NULL WHERE bmc_cnt = @id || 'S2'")
            page.Tick(1)
            page.Tick(2)
            page.SetField("txtCancelReason", "Wrong sample")

            page.Click("btnUpdaetResult")

            Assert.Contains("ShowError('Warning','Error on save  ');", page.Scripts)
            Assert.Equal(0, lab.Count("result_cancellation WHERE mh_code = @id"))
            Assert.Equal(1, lab.Count("test_result WHERE bmc_cnt = @id || 'S1' AND tsc_fcheckuscode IS NOT NULL"))
        End Using
    End Sub
End Class
