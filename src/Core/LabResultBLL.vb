Imports Cylaza.Sysatro.CAS.Domain
Imports Npgsql

Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>The lab result data of the approved-result cancellation page.</summary>
    Public Class LabResultBLL
        ''' <summary>The lab's two parameter flags for the hospital; empty flags when the lab has none.</summary>
        Public Function GetLabParameter(hoCode As String, lbCode As String) As LABParameterSettingDTO
            ' The DTO's initializers start both flags as "", so with no matching row the caller
            ' gets empty strings, not Nothing.
            Dim setting As New LABParameterSettingDTO
            Dim rows As DataTable = Query("SELECT show_cancel_reason, enable_srvceno_search FROM lab_parameter " &
                                          "WHERE mh_code = @ho AND lb_code = @lab", Param("ho", hoCode), Param("lab", lbCode))
            ' Only the first row is read, and the query has no ORDER BY.
            If rows.Rows.Count > 0 Then
                ' ToString turns a NULL column (DBNull) into "", the same value the page sees when
                ' the row is missing.
                setting.ShowCancelReason = rows.Rows(0)("show_cancel_reason").ToString
                setting.EnableSrvceNosearch = rows.Rows(0)("enable_srvceno_search").ToString
            End If
            Return setting
        End Function

        ''' <summary>The lab code of the hospital's outlet, or "" when it has none.</summary>
        Public Function GetLabOutLet(hoCode As String) As String
            Dim rows As DataTable = Query("SELECT lb_code FROM lab_outlet WHERE mh_code = @ho", Param("ho", hoCode))
            ' With no outlet row the result is "", not Nothing.
            Return If(rows.Rows.Count > 0, rows.Rows(0)("lb_code").ToString, "")
        End Function

        ''' <summary>The cancel reasons of the master: RS_CODE, RSC_DESC.</summary>
        Public Function GetLabCancelReasonMaster() As DataTable
            ' The aliases are quoted because PostgreSQL folds unquoted names to lower case;
            ' quoting keeps the upper-case column names in the DataTable.
            Return Query("SELECT rs_code AS ""RS_CODE"", rsc_desc AS ""RSC_DESC"" FROM lab_cancel_reason ORDER BY rsc_desc")
        End Function

        ''' <summary>The hospitals, MH_CODE and MHC_DESC: the one whose code is the filter, or all for an empty filter.</summary>
        Public Function GetMultiHospitals(filter As String) As DataTable
            ' filter & "" turns Nothing into "", and then @filter = '' is true for every row. For
            ' example, filter "H1" returns only H1's row, while Nothing or "" returns every
            ' hospital sorted by description.
            Return Query("SELECT mh_code AS ""MH_CODE"", mhc_desc AS ""MHC_DESC"" FROM multi_hospital " &
                         "WHERE @filter = '' OR mh_code = @filter ORDER BY mhc_desc", Param("filter", filter & ""))
        End Function

        ''' <summary>
        ''' The approved (final-checked) results of bills dated from fromDate to toDate, both days
        ''' whole; each other filter narrows the rows when it is given and is ignored when empty.
        ''' </summary>
        Public Function GetApprovedResult(fromDate As DateTime, toDate As DateTime, billNo As String, ptNo As String, clinic As String, patType As String, lbCode As String, serviceNo As String) As DataTable
            ' The upper bound is exclusive and set to midnight after toDate, so toDate's whole day
            ' is included. For example, fromDate day 1 at 10:00 and toDate day 3 at 09:00 give
            ' bmd_date >= day 1 00:00 and < day 4 00:00. Each optional filter is passed as text &
            ' "", so Nothing becomes "" and its (@x = '' OR ...) clause passes every row. The
            ' inner joins drop a result that lacks a bill, patient or procedure row. sp.pdc_desc
            ' is returned twice, as Subprocedure and as pdc_desc.
            Return Query("SELECT bm.pt_no AS ""pt_no"", pt.ptc_name AS ""ptc_name"", bm.bm_no AS ""bm_no"", bm.bmd_date AS ""bmd_date"", " &
                         "mp.pdc_desc AS ""mainProcedure"", sp.pdc_desc AS ""Subprocedure"", sp.pdc_desc AS ""pdc_desc"", " &
                         "tr.tsc_resulthide AS ""tsc_resulthide"", tr.tsc_normtype AS ""TSC_NORMTYPE"", tr.tsc_result AS ""TSC_RESULT"", " &
                         "tr.tsn_result AS ""TSN_RESULT"", tr.tsc_units AS ""TSC_UNITS"", tr.tsc_normal AS ""TSC_NORMAL"", " &
                         "tr.tsn_from_norm AS ""TSN_FROM_NORM"", tr.tsn_to_norm AS ""TSN_TO_NORM"", bs.bmc_cnt AS ""BMC_CNT"", " &
                         "bs.bmc_slno AS ""BMC_SLNO"", bs.pd_code AS ""PD_CODE"", tr.tsc_pdcodesub AS ""TSC_PDCODESUB"", " &
                         "tr.tsc_prepuscode AS ""TSC_PREPUSCODE"", tr.tsd_entdate AS ""TSD_ENTDATE"", tr.tsc_checkuscode AS ""TSC_CHEKUSCODE"", " &
                         "tr.tsd_checkdate AS ""TSD_CHECKDATE"", tr.tsc_fcheckuscode AS ""TSC_FCHECKUSCODE"", tr.tsd_fcheckdate AS ""TSD_FCHECKDATE"", " &
                         "tr.panic_from AS ""PANIC_FROM"", tr.panic_to AS ""PANIC_TO"" " &
                         "FROM test_result tr JOIN bill_service bs ON bs.bmc_cnt = tr.bmc_cnt JOIN bill_master bm ON bm.bm_no = bs.bm_no " &
                         "JOIN patient pt ON pt.pt_no = bm.pt_no JOIN procedure_master mp ON mp.pd_code = bs.pd_code " &
                         "JOIN procedure_master sp ON sp.pd_code = tr.tsc_pdcodesub " &
                         "WHERE tr.tsc_fcheckuscode IS NOT NULL AND tr.tsd_fcheckdate IS NOT NULL " &
                         "AND bm.bmd_date >= @from AND bm.bmd_date < @to " &
                         "AND (@bill = '' OR bm.bm_no = @bill) AND (@pt = '' OR bm.pt_no = @pt) " &
                         "AND (@clinic = '' OR bm.mh_code = @clinic) AND (@type = '' OR bm.bmc_pattype = @type) " &
                         "AND (@lab = '' OR bs.lb_code = @lab) AND (@service = '' OR bs.bmc_cnt = @service) " &
                         "ORDER BY bm.bmd_date, bm.bm_no, bs.bmc_slno, tr.tsc_pdcodesub",
                         Param("from", fromDate.Date), Param("to", toDate.Date.AddDays(1)),
                         Param("bill", billNo & ""), Param("pt", ptNo & ""), Param("clinic", clinic & ""),
                         Param("type", patType & ""), Param("lab", lbCode & ""), Param("service", serviceNo & ""))
        End Function

        ''' <summary>
        ''' In one transaction, records each cancellation and takes the approval off its result.
        ''' False, with nothing kept, when a result is no longer approved.
        ''' </summary>
        Public Function SaveApprovedResultCancelation(cancellations As List(Of ApprovedResultCancelationDTO)) As Boolean
            ' All inserts and updates of the list run on this one transaction. If an exception is
            ' thrown partway, Commit is never reached and nothing is committed.
            Using connection As NpgsqlConnection = Connect(), transaction As NpgsqlTransaction = connection.BeginTransaction()
                ' An empty list runs no command, commits and returns True.
                For Each c As ApprovedResultCancelationDTO In cancellations
                    ' New commands are made for each item, so parameters never build up across
                    ' items.
                    Using insert As New NpgsqlCommand("INSERT INTO result_cancellation (bm_no, bmd_date, bmc_cnt, bmc_slno, pt_no, pd_code, " &
                            "tsc_pdcodesub, before_cancel_result, tsc_result, tsn_result, tsc_prepuscode, tsd_entdate, tsc_checkuscode, " &
                            "tsd_checkdate, tsc_fcheckuscode, tsd_fcheckdate, tsc_normal, tsn_from_norm, tsn_to_norm, panic_from, panic_to, " &
                            "cancel_reason, us_code, mh_code, cancel_date) VALUES (@bm, @date, @cnt, @slno, @pt, @pd, @sub, @before, " &
                            "@tsc, @tsn, @prep, @ent, @check, @checkdate, @fcheck, @fcheckdate, @normal, @from, @to, @panicfrom, @panicto, " &
                            "@reason, @user, @ho, now())", connection, transaction),
                          update As New NpgsqlCommand("UPDATE test_result SET tsc_checkuscode = NULL, tsd_checkdate = NULL, " &
                            "tsc_fcheckuscode = NULL, tsd_fcheckdate = NULL WHERE bmc_cnt = @cnt AND tsc_pdcodesub = @sub " &
                            "AND tsc_fcheckuscode IS NOT NULL", connection, transaction)
                        ' Param sends any Nothing property, such as a missing date, as NULL.
                        insert.Parameters.AddRange({Param("bm", c.BmNo), Param("date", c.BillDate), Param("cnt", c.BmcCnt),
                            Param("slno", c.BmcSlno), Param("pt", c.Pt_No), Param("pd", c.Pd_Code), Param("sub", c.Pd_CodeSub),
                            Param("before", c.BofreCancelationResultVal), Param("tsc", c.TscResult), Param("tsn", c.TsnResult),
                            Param("prep", c.TSC_PREPUSCODE), Param("ent", c.TSD_ENTDATE), Param("check", c.TSC_CHECKUSCODE),
                            Param("checkdate", c.TSD_CHECKDATE), Param("fcheck", c.TSC_FCHECKUSCODE), Param("fcheckdate", c.TSD_FCHECKDATE),
                            Param("normal", c.TSC_NORMAL), Param("from", c.TSN_FROM_NORM), Param("to", c.TSN_TO_NORM),
                            Param("panicfrom", c.PANIC_FROM), Param("panicto", c.PANIC_TO), Param("reason", c.CancelReason),
                            Param("user", c.UserCode), Param("ho", c.MultiHospitalCode)})
                        ' The history row is written before the result is changed; if the update
                        ' below fails, the rollback removes this insert too.
                        insert.ExecuteNonQuery()
                        update.Parameters.AddRange({Param("cnt", c.BmcCnt), Param("sub", c.Pd_CodeSub)})
                        ' The update matches only while tsc_fcheckuscode is still set, so a result
                        ' un-approved since the search matches 0 rows. Any count other than 1
                        ' undoes the whole list. For example, with three items where the second
                        ' has lost its approval, the first pair and the second insert have already
                        ' run, the update returns 0, everything is rolled back, and the method
                        ' returns False.
                        If update.ExecuteNonQuery() <> 1 Then
                            transaction.Rollback()
                            Return False
                        End If
                    End Using
                Next
                ' Commit is reached only after every item's update changed exactly one row.
                transaction.Commit()
                Return True
            End Using
        End Function
    End Class
End Namespace
