Imports Npgsql

''' <summary>
''' Adds a test's rows to the lab database, every key starting with a prefix of its own, and deletes
''' them again when disposed.
''' </summary>
Public Class LabData
    Implements IDisposable

    ''' <summary>
    ''' The LAB_DB environment variable overrides the built-in connection string.
    ''' </summary>
    Public Shared ReadOnly ConnectionString As String = If(Environment.GetEnvironmentVariable("LAB_DB"), "Host=127.0.0.1;Database=lab;Username=lab;Password=lab")
    Private Shared _count As Integer
    ''' <summary>The prefix of this test's keys: a hospital code, and the start of every other key.</summary>
    Public ReadOnly Id As String = "t" & (DateTime.Now.Ticks Mod 100000).ToString("00000") & Threading.Interlocked.Increment(_count)
    ''' <summary>
    ''' SQL that reverses changes made outside the prefix, run first in Dispose.
    ''' </summary>
    Private ReadOnly _undo As New List(Of String)

    ''' <summary>
    ''' Creates the hospital, an outlet whose lab code is the id, and that lab's two flags. Every
    ''' test therefore signs in with hospital and lab both equal to Id.
    ''' </summary>
    Public Sub New(Optional showCancelReason As String = "N", Optional enableServiceNoSearch As String = "N")
        Execute("INSERT INTO multi_hospital VALUES (@id, @id || ' hospital')")
        Execute("INSERT INTO lab_outlet VALUES (@id, @id)")
        Execute("INSERT INTO lab_parameter VALUES (@id, @id, @p0, @p1)", showCancelReason, enableServiceNoSearch)
    End Sub

    Public Function Execute(sql As String, ParamArray values As Object()) As Object
        Using connection As New NpgsqlConnection(ConnectionString), command As New NpgsqlCommand(sql, connection)
            connection.Open()
            command.Parameters.AddWithValue("id", Id)
            For i As Integer = 0 To values.Length - 1
                command.Parameters.AddWithValue("p" & i, If(values(i), DBNull.Value))
            Next
            Return command.ExecuteScalar()
        End Using
    End Function

    Public Function Count(sql As String, ParamArray values As Object()) As Integer
        ' Callers pass a table and its WHERE clause. count(*) comes back as a 64-bit integer,
        ' hence CInt.
        Return CInt(Execute("SELECT count(*) FROM " & sql, values))
    End Function

    Public Sub AddCancelReason(code As String, text As String)
        ' Only the code gets the prefix; the text is stored as given.
        Execute("INSERT INTO lab_cancel_reason VALUES (@id || @p0, @p1)", code, text)
    End Sub

    Public Sub Grant(userCode As String, right As String)
        Execute("INSERT INTO user_menu_right VALUES (@id, @p0, 'LR', @p1)", userCode, right)
    End Sub

    ''' <summary>Makes the cancel reason mandatory for every lab, or not, until the test ends.</summary>
    Public Sub SetReasonMandatory(mandatory As Boolean)
        Const Where As String = "mandatory_field WHERE mdc_module = 'LR' AND mdc_screen = 'APPROVED RESULT CANCELLATION' AND mdc_field = 'TSC_REASON'"
        Const Insert As String = "INSERT INTO mandatory_field VALUES ('LR', 'APPROVED RESULT CANCELLATION', 'TSC_REASON')"
        ' If the row is already in the asked state, nothing is changed or recorded. For example,
        ' True with the row present gives True = True and returns, so Dispose later leaves that
        ' row alone.
        If (Count(Where) > 0) = mandatory Then Return
        Execute(If(mandatory, Insert, "DELETE FROM " & Where))
        ' Records the opposite statement, so Dispose puts the shared row back as it was.
        _undo.Add(If(mandatory, "DELETE FROM " & Where, Insert))
    End Sub

    ''' <summary>Adds a bill of the patient (its keys get the prefix) at this test's hospital, unless another is given.</summary>
    Public Sub AddBill(billNo As String, patientNo As String, patientName As String, billDate As DateTime, Optional patientType As String = "C", Optional hospital As String = Nothing)
        ' ON CONFLICT DO NOTHING lets several bills reuse one patient.
        Execute("INSERT INTO patient VALUES (@id || @p0, @p1) ON CONFLICT DO NOTHING", patientNo, patientName)
        ' A hospital of Nothing falls back to the test's own id through COALESCE.
        Execute("INSERT INTO bill_master VALUES (@id || @p0, @p1, @id || @p2, COALESCE(@p3, @id), @p4)", billNo, billDate, patientNo, hospital, patientType)
    End Sub

    ''' <summary>
    ''' Adds a billed service with one test result, approved unless told otherwise. A numeric
    ''' result (type N) is given as text and stored as a number.
    ''' </summary>
    Public Sub AddResult(billNo As String, serviceNo As String, test As String, normType As String, result As String,
                         Optional approved As Boolean = True, Optional hidden As String = "N")
        Execute("INSERT INTO procedure_master VALUES (@id || 'MAIN', 'Biochemistry') ON CONFLICT DO NOTHING")
        Execute("INSERT INTO procedure_master VALUES (@id || @p0, @p0) ON CONFLICT DO NOTHING", test)
        ' The serial is the bill's existing service count plus one, so S1, S2 and S3 of B1 get 1,
        ' 2 and 3. These are the serials Tick relies on.
        Execute("INSERT INTO bill_service VALUES (@id || @p0, @id || @p1, (SELECT count(*) + 1 FROM bill_service WHERE bm_no = @id || @p1), @id || 'MAIN', @id)", serviceNo, billNo)
        ' Type 'C' stores the text in tsc_result; any other type casts it into tsn_result. For
        ' example, ("N", "3.5") gives tsn_result 3.5 and tsc_result NULL. With approved False the
        ' final-check code and date stay NULL, so GetApprovedResult skips the row, while the first
        ' check is still set.
        Execute("INSERT INTO test_result (bmc_cnt, tsc_pdcodesub, tsc_normtype, tsc_result, tsn_result, tsc_units, tsc_normal, " &
                "tsn_from_norm, tsn_to_norm, panic_from, panic_to, tsc_resulthide, tsc_prepuscode, tsd_entdate, tsc_checkuscode, " &
                "tsd_checkdate, tsc_fcheckuscode, tsd_fcheckdate) VALUES (@id || @p0, @id || @p1, @p2, " &
                "CASE WHEN @p2 = 'C' THEN @p3 END, CASE WHEN @p2 <> 'C' THEN @p3::numeric END, 'mmol/L', 'Negative', 3.5, 5.0, 2, 9, @p4, " &
                "'ENT', '2026-01-02 08:30:00', 'CHK', '2026-01-02 14:05:09', " &
                "CASE WHEN @p5 THEN 'FCHK' END, CASE WHEN @p5 THEN timestamp '2026-01-02 15:00:00' END)",
                serviceNo, test, normType, result, hidden, approved)
    End Sub

    ''' <summary>
    ''' The undo statements run first. The deletes then remove results and cancellations before
    ''' services, bills, patients and procedures, and hospitals last, matching the keys by their
    ''' prefix.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each sql As String In _undo
            Execute(sql)
        Next
        Execute("DELETE FROM test_result WHERE bmc_cnt LIKE @id || '%'")
        Execute("DELETE FROM result_cancellation WHERE mh_code = @id")
        Execute("DELETE FROM bill_service WHERE bm_no LIKE @id || '%'")
        Execute("DELETE FROM bill_master WHERE bm_no LIKE @id || '%'")
        Execute("DELETE FROM patient WHERE pt_no LIKE @id || '%'")
        Execute("DELETE FROM procedure_master WHERE pd_code LIKE @id || '%'")
        Execute("DELETE FROM lab_cancel_reason WHERE rs_code LIKE @id || '%'")
        Execute("DELETE FROM user_menu_right WHERE mh_code = @id")
        Execute("DELETE FROM lab_parameter WHERE mh_code = @id")
        Execute("DELETE FROM lab_outlet WHERE mh_code = @id")
        Execute("DELETE FROM multi_hospital WHERE mh_code LIKE @id || '%'")
    End Sub
End Class
