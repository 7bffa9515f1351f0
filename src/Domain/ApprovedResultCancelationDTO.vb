Namespace Cylaza.Sysatro.CAS.Domain
    ''' <summary>One approved result whose approval is cancelled, as the page posts it back.</summary>
    Public Class ApprovedResultCancelationDTO
        ''' <summary>
        ''' Nullable, so a missing date reaches the INSERT as NULL through Param.
        ''' </summary>
        Public Property BillDate As Nullable(Of DateTime)
        ''' <summary>
        ''' Together with Pd_CodeSub, this picks the single test_result row whose approval the save
        ''' removes.
        ''' </summary>
        Public Property BmcCnt As String
        Public Property BmcSlno As String
        Public Property Pt_No As String
        Public Property BmNo As String
        ''' <summary>
        ''' Stored as before_cancel_result. In the tests it holds the test code and result joined by
        ''' a colon, such as "T3:3.5".
        ''' </summary>
        Public Property BofreCancelationResultVal As String
        Public Property Pd_Code As String
        Public Property Pd_CodeSub As String
        Public Property TscResult As String
        Public Property TsnResult As String
        Public Property TSC_PREPUSCODE As String
        Public Property TSD_ENTDATE As Nullable(Of DateTime)
        Public Property TSC_CHECKUSCODE As String
        Public Property TSD_CHECKDATE As Nullable(Of DateTime)
        Public Property TSC_FCHECKUSCODE As String
        Public Property TSD_FCHECKDATE As Nullable(Of DateTime)
        Public Property TSC_NORMAL As String
        Public Property TSN_FROM_NORM As String
        Public Property TSN_TO_NORM As String
        Public Property PANIC_FROM As String
        Public Property PANIC_TO As String
        ''' <summary>
        ''' Stored as text in cancel_reason. The tests expect the reason's description here ("Entry
        ''' error"), not its code.
        ''' </summary>
        Public Property CancelReason As String
        Public Property UserCode As String
        ''' <summary>
        ''' Stored as mh_code in result_cancellation.
        ''' </summary>
        Public Property MultiHospitalCode As String
    End Class
End Namespace
