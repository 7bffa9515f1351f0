Imports Cylaza.Sysatro.CAS.Domain
Imports Cylaza.Sysatro.CAS.Core
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Reflection
Imports System.Globalization
Imports System.Web
Imports System.Data
Imports System.Web.UI.WebControls

Partial Class LabResult_ApprovedResultCancelation
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Shared helper used for the session check, date parsing, logging and queuing client script.
    ''' One instance serves every handler in a request.
    ''' </summary>
    Private _genFn As New GenFunction

    ''' <summary>
    ''' On first load, this builds the search-mode list, the default dates, the user rights, the
    ''' clinic list and the cancel-reason control chosen by the lab parameter. On postback it only
    ''' re-queues the date-picker scripts. hdnCancelReasonParam must be set before
    ''' LoadMandatoryFields runs, because that method branches on it.
    ''' </summary>
    Protected Sub Page_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' CheckSession runs before anything else, on first load and on postback alike.
        Call _genFn.CheckSession()
        If Not Page.IsPostBack Then
            Try
                FillcmbWiseSelection()
                txtBillNo.Focus()
                ' Both dates default to today in dd/MM/yyyy. btnSearch_ServerClick later parses
                ' them with this same pattern.
                txtFrmDate.Value = System.DateTime.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                txtToDate.Value = System.DateTime.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                ' With no SearchSelection value in the request, the mode is set to bill-wise.
                ' FillcmbWiseSelection has already marked BW selected in that case.
                If IsNothing(Request("SearchSelection")) Then Me.cmbWiseSelection.Value = "BW"
                ' LoadRights must run first, because the next statements read ViewState("Rights"),
                ' which it fills.
                LoadRights()
                LoadClinic()

                ' Counts the rights rows carrying the hidden-result menu id and stores the count
                ' as text, 0 when the user lacks that menu, for client script to read. If the
                ' rights table is Nothing, Select throws and control goes to the Catch below.
                Me.hidHideResultRight.Value = CType(Me.ViewState("Rights"), DataTable).Select("CMENU_UNIQUEID='ALLOW_TO_VIEW_HIDDEN_RESU'").Count

                'check cancel reason parameter set
                Dim PSetDto As New LABParameterSettingDTO
                Dim Mstrbll As New LabResultBLL
                ' Parameters are looked up by the session HoCode and LbCode as they stand.
                ' FillcmbWiseSelection, by contrast, substitutes an outlet lab code when LbCode is
                ' missing.
                PSetDto = Mstrbll.GetLabParameter(Session("HoCode"), Session("LbCode"))

                Me.hdnCancelReasonParam.Value = PSetDto.ShowCancelReason

                ' "Y" shows the master-reason drop-down. Any other value, including empty, shows
                ' the free-text reason box. The hidden field keeps this choice across postbacks,
                ' so validation and save read the same mode that was set here.
                If Me.hdnCancelReasonParam.Value = "Y" Then
                    Me.divCancelReason.Visible = False
                    Me.divCancelReasonMaster.Visible = True

                    'fill cancel reason master
                    Call FillCancelReason()
                Else

                    Me.divCancelReason.Visible = True
                    Me.divCancelReasonMaster.Visible = False

                End If

                ' Get Mandatory fields 
                LoadMandatoryFields()

                ' The Update and Cancel buttons start disabled on the client.
                ' btnSearch_ServerClick removes the attribute only when a search returns rows.
                _genFn.RunScript(Me, "$('#btnUpdaetResult').attr('disabled', 'disabled');", True)
                _genFn.RunScript(Me, "$('#btnCancel').attr('disabled', 'disabled');", True)

                _genFn.RunScript(Me, "checkAll();SetDatatable();", True)
                txtBillNo.Focus()
            Catch ex As Exception
                ' Any failure during first-load setup is logged with the method name and raw URL.
                ' The user sees one generic warning, and controls filled before the failure stay
                ' as they are.
                _genFn.AddToLogFile("Method : " & Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
                _genFn.RunScript(Me, "ShowError('Warning','Loading failed.');", True)

            End Try

        Else
            ' Re-queues the date-picker setup on every postback, since the client-side
            ' initialisation is lost when the page re-renders.
            _genFn.RunScript(Me, "FrDate();ToDate();", False)
        End If
    End Sub
    ''' <summary>
    ''' Binds ddlCancelreason to the reason master, using RS_CODE as value and RSC_DESC as text. A
    ''' "--Select--" item with value 0 is inserted at index 0 whether rows came back or not.
    ''' ValidateControls relies on that placeholder text, and a successful save resets the list to
    ''' index 0.
    ''' </summary>
    Private Sub FillCancelReason()
        Dim MstrBll As New LabResultBLL

        Try
            Dim dtCancelReasons As New DataTable

            dtCancelReasons = MstrBll.GetLabCancelReasonMaster()

            If Not IsNothing(dtCancelReasons) And dtCancelReasons.Rows.Count > 0 Then

                ddlCancelreason.DataSource = dtCancelReasons
                ddlCancelreason.DataValueField = "RS_CODE"
                ddlCancelreason.DataTextField = "RSC_DESC"
                ddlCancelreason.DataBind()
                ddlCancelreason.Items.Insert(0, New System.Web.UI.WebControls.ListItem("--Select--", "0"))
            Else
                ddlCancelreason.Items.Insert(0, New System.Web.UI.WebControls.ListItem("--Select--", "0"))

            End If

        Catch ex As Exception
            _genFn.AddToLogFile("Method : " & Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFn.RunScript(Me, "ShowError('Warning','Failed to load cancel reason from master.');", True)

        End Try

    End Sub

    ''' <summary>
    ''' Loads the user's menu rows for module "LR" and keeps them in ViewState under "Rights", so
    ''' later postbacks can read them without another query.
    ''' </summary>
    Private Sub LoadRights()
        Dim BllObj As New MenuBLL
        Dim Menudt As New DataTable

        Menudt = BllObj.GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "LR", "S", "")

        Me.ViewState("Rights") = Menudt

    End Sub
    ''' <summary>
    ''' Fills cmbClinic from GetMultiHospitals with MH_CODE as value and MHC_DESC as text. The "--
    ''' Select --" item with an empty value is added only when rows exist, so with no hospitals the
    ''' list stays empty.
    ''' </summary>
    Private Sub LoadClinic()
        Try
            Dim dtClinic As New DataTable
            Dim BtMaster As New LabResultBLL

            dtClinic = BtMaster.GetMultiHospitals("")

            Dim li As New ListItem("-- Select --", "")
            If dtClinic.Rows.Count > 0 Then
                cmbClinic.DataSource = dtClinic
                cmbClinic.DataTextField = "MHC_DESC"
                cmbClinic.DataValueField = "MH_CODE"
                cmbClinic.DataBind()
                ' btnSearch_ServerClick treats SelectedIndex > 0 as a real clinic choice because
                ' this placeholder sits at index 0.
                cmbClinic.Items.Insert(0, li)
            End If


        Catch ex As Exception
            _genFn.AddToLogFile("Method : " & Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFn.RunScript(Me, "ShowError('Warning','Failed to load hospitals.');", True)

        End Try

    End Sub

    ''' <summary>
    ''' Checks that the key box for the chosen search mode is filled, parses the date range, then
    ''' binds approved results to the repeater. Each early exit empties the repeater and shows the
    ''' input panel for its mode. The Finally block re-applies the mode's button highlight and panel
    ''' visibility on every path, early exits and exceptions included, because that client-side
    ''' state is rebuilt after each postback.
    ''' </summary>
    Protected Sub btnSearch_ServerClick(sender As Object, e As System.EventArgs) Handles btnSearch.ServerClick
        'Check the Wise

        Dim Bill_Date As DateTime

        ' Bill_Date and To_Date keep DateTime's default value when their text boxes are blank, and
        ' that value is what GetApprovedResult then receives.
        Dim To_Date As DateTime
        Dim PatientType As String
        Dim Clinic As String

        Try
            Clinic = ""
            Dim BtMaster As New LabResultBLL
            Dim dtApprovedResults As New DataTable


            ' Only the key for the active mode is checked here. All three key boxes are still
            ' passed to GetApprovedResult below, so text left in another mode's box goes along
            ' too.
            If Me.cmbWiseSelection.Value = "BW" Then
                If txtBillNo.Value.Trim.Length <= 0 Then
                    _genFn.RunScript(Me, "$('.Bill').show();$('#divPatient').hide();$('#divService').hide();", True)
                    _genFn.RunScript(Me, "ShowError('Warning','Please enter bill#');", True)
                    RptApprovResultList.DataSource = Nothing
                    RptApprovResultList.DataBind()
                    txtBillNo.Focus()
                    Exit Sub
                End If
            ElseIf Me.cmbWiseSelection.Value = "PW" Then
                If txtPtNo.Value.Trim.Length <= 0 Then
                    _genFn.RunScript(Me, "$('.Bill').hide();$('#divPatient').show();$('#divService').hide();", True)
                    _genFn.RunScript(Me, "ShowError('Warning','Please enter patient ID');", True)
                    RptApprovResultList.DataSource = Nothing
                    RptApprovResultList.DataBind()
                    txtPtNo.Focus()
                    Exit Sub
                End If
            ElseIf Me.cmbWiseSelection.Value = "SR" Then
                If txtserviceno.Value.Trim.Length <= 0 Then
                    _genFn.RunScript(Me, "$('.Bill').hide();$('#divPatient').hide();$('#divService').show();", True)
                    _genFn.RunScript(Me, "ShowError('Warning','Please enter service#');", True)
                    RptApprovResultList.DataSource = Nothing
                    RptApprovResultList.DataBind()
                    txtserviceno.Focus()
                    Exit Sub
                End If
            Else
                ' Reached for any mode value other than BW, PW or SR, such as an empty selection.
                _genFn.RunScript(Me, "ShowError('Warning','Please select either bill wise or patient wise ');", True)
                RptApprovResultList.DataSource = Nothing
                RptApprovResultList.DataBind()
                Exit Sub
            End If



            ' Index 0 is LoadClinic's placeholder, so only a later item supplies a clinic code.
            ' Otherwise an empty string is sent.
            If cmbClinic.SelectedIndex > 0 Then
                Clinic = cmbClinic.Value
            Else
                Clinic = ""
            End If
            If txtFrmDate.Value.Trim.Length > 0 Then
                ' ConvertToDate returns False for text not in dd/MM/yyyy, for example a month part
                ' of 13. The thrown exception is logged by the Catch, and the user sees "Failed to
                ' load data".
                If Not _genFn.ConvertToDate(txtFrmDate.Value.Trim, Bill_Date, "dd/MM/yyyy") Then
                    Throw New Exception("Error In From Date")
                End If
            End If
            If txtToDate.Value.Trim.Length > 0 Then
                If Not _genFn.ConvertToDate(txtToDate.Value.Trim, To_Date, "dd/MM/yyyy") Then
                    Throw New Exception("Error In tO Date")
                End If
            End If

            PatientType = ""
            ' Uses the same placeholder-at-index-0 rule as the clinic list. Without a real choice,
            ' the patient type is sent as an empty string.
            If cmbPatType.SelectedIndex > 0 Then
                PatientType = cmbPatType.Value
            End If

            ' The lab code comes straight from Session("LbCode") here, with no outlet fallback.
            dtApprovedResults = BtMaster.GetApprovedResult(Bill_Date, To_Date, _
                                                           txtBillNo.Value.Trim, _
                                                           txtPtNo.Value.Trim, Clinic, _
                                                           PatientType, Session("LbCode"), txtserviceno.Value.Trim)

            ' The action buttons are enabled only when rows exist. SetDatatable is re-run after
            ' every bind because the repeater's table is rendered again.
            If dtApprovedResults.Rows.Count > 0 Then
                RptApprovResultList.DataSource = dtApprovedResults
                RptApprovResultList.DataBind()

                _genFn.RunScript(Me, "$('#btnUpdaetResult').removeAttr('disabled');", True)
                _genFn.RunScript(Me, "$('#btnCancel').removeAttr('disabled');", True)
                _genFn.RunScript(Me, "SetDatatable();", True)

            Else
                ' Binding the empty table clears rows from an earlier search. All three key boxes
                ' are then blanked, so the next search starts from empty inputs.
                RptApprovResultList.DataSource = dtApprovedResults
                RptApprovResultList.DataBind()
                _genFn.RunScript(Me, "SetDatatable();", True)
                txtPtNo.Value = ""
                txtBillNo.Value = ""
                txtserviceno.Value = ""

            End If

        Catch ex As Exception
            _genFn.AddToLogFile("Method : " & Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFn.RunScript(Me, "ShowError('Error','Failed to load data');", True)
        Finally
            ' Any mode other than BW or PW, including an invalid one, gets the service-wise
            ' highlight and panel here.
            If Me.cmbWiseSelection.Value = "BW" Then
                _genFn.RunScript(Me, " $('.BillWise').addClass('ActiveButton');" & _
                                                 "$('.PatientWise').removeClass('ActiveButton');" & _
                                                  "$('.ServiceWise').removeClass('ActiveButton');" & _
                                                 "$('.Bill').show();$('#divPatient').hide();$('#divService').hide();", True)
            ElseIf Me.cmbWiseSelection.Value = "PW" Then
                _genFn.RunScript(Me, "  $('.BillWise').removeClass('ActiveButton'); $('.PatientWise').addClass('ActiveButton');$('.ServiceWise').removeClass('ActiveButton');$('.Bill').hide();$('#divPatient').show();$('#divService').hide();", True)
            Else
                _genFn.RunScript(Me, "  $('.BillWise').removeClass('ActiveButton'); $('.PatientWise').removeClass('ActiveButton');$('.ServiceWise').addClass('ActiveButton');$('.Bill').hide();$('#divPatient').hide();$('#divService').show();", True)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Returns the screen to its first-load state: empty repeater and key boxes, first clinic and
    ''' patient-type items, today's dates, bill-wise mode, and both action buttons disabled again.
    ''' </summary>
    Private Sub Clear()
        RptApprovResultList.DataSource = Nothing
        RptApprovResultList.DataBind()
        txtBillNo.Value = ""
        txtPtNo.Value = ""
        txtserviceno.Value = ""
        cmbClinic.SelectedIndex = 0
        cmbPatType.SelectedIndex = 0
        txtFrmDate.Value = System.DateTime.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
        txtToDate.Value = System.DateTime.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
        txtBillNo.Focus()
        Me.cmbWiseSelection.Value = "BW"
        Me.divBill.Visible = True
        Me.divType.Visible = True
        _genFn.RunScript(Me, "$('#btnUpdaetResult').attr('disabled', 'disabled');", True)
        _genFn.RunScript(Me, "$('#btnCancel').attr('disabled', 'disabled');", True)
    End Sub
    ''' <summary>
    ''' Turns each checked repeater row into a DTO built from that row's hidden fields. All DTOs go
    ''' to SaveApprovedResultCancelation in one call, and on success the reason is cleared and the
    ''' search re-run so the list refreshes. Validation runs first, and the Finally block restores
    ''' the mode panels and re-enables the button.
    ''' </summary>
    Protected Sub btnUpdaetResult_ServerClick(sender As Object, e As System.EventArgs) Handles btnUpdaetResult.ServerClick
        Dim SaveStatus As Boolean

        Dim BtMaster As LabResultBLL
        Dim lstApprovedRes As List(Of ApprovedResultCancelationDTO)
        Dim dtoApprovedRes As ApprovedResultCancelationDTO

        Dim BillDate As DateTime
        Dim TSD_CHECKDATE As DateTime
        Dim TSD_FCHECKDATE As DateTime
        Dim TSD_ENTDATE As DateTime
        ' Assigned when a hidden date is blank, so the DTO's date stays Nothing instead of
        ' DateTime's default.
        Dim empty_value As Nullable(Of DateTime) = Nothing

        Try
            ' Fails only when the reason is empty and marked mandatory for this screen. The user
            ' message is already queued by ValidateControls.
            If ValidateControls() = False Then
                Exit Sub
            End If

            BtMaster = New LabResultBLL
            lstApprovedRes = New List(Of ApprovedResultCancelationDTO)
            SaveStatus = False
            ' Disabled while the rows are processed. The Finally block re-enables it on every
            ' path, including the "Please select any result" exit.
            btnUpdaetResult.Disabled = True

            ' Rows are walked by index. A DTO is created for every row, but only checked rows are
            ' added to the list.
            For i As Integer = 0 To RptApprovResultList.Items.Count - 1
                dtoApprovedRes = New ApprovedResultCancelationDTO
                With dtoApprovedRes
                    ' The chkCancel and hid* ids must match the controls in the repeater's item
                    ' template, since FindControl looks them up by id.
                    If CType(RptApprovResultList.Items(i).FindControl("chkCancel"), HtmlInputCheckBox).Checked = True Then

                        If CType(RptApprovResultList.Items(i).FindControl("hidBillDate"), HtmlInputHidden).Value.Trim.Length > 0 Then
                            ' Hidden dates use the 12-hour pattern with seconds and AM/PM, which
                            ' is the pattern NullCheck writes. A value NullCheck rendered
                            ' therefore parses back here. Any parse failure throws before the save
                            ' call, so nothing is saved for any row.
                            If Not _genFn.ConvertToDate(CType(RptApprovResultList.Items(i).FindControl("hidBillDate"), HtmlInputHidden).Value.Trim, BillDate, "dd/MM/yyyy hh:mm:ss tt") Then
                                Throw New Exception("Erron on BillDate fromat")
                            Else
                                .BillDate = BillDate
                            End If
                        Else
                            .BillDate = empty_value
                        End If

                        .BmcCnt = CType(RptApprovResultList.Items(i).FindControl("hidBillNo"), HtmlInputHidden).Value

                        .BmcSlno = CType(RptApprovResultList.Items(i).FindControl("hidBillSlno"), HtmlInputHidden).Value
                        If Not IsDBNull(CType(RptApprovResultList.Items(i).FindControl("hidPatientNo"), HtmlInputHidden).Value) Then
                            .Pt_No = CType(RptApprovResultList.Items(i).FindControl("hidPatientNo"), HtmlInputHidden).Value
                        End If

                        .BmNo = CType(RptApprovResultList.Items(i).FindControl("hidBmno"), HtmlInputHidden).Value

                        ' Carries the row's result value as it stood before cancellation into the
                        ' save.
                        .BofreCancelationResultVal = CType(RptApprovResultList.Items(i).FindControl("hidBforeCncelResult"), HtmlInputHidden).Value

                        .Pd_Code = CType(RptApprovResultList.Items(i).FindControl("hidPdCode"), HtmlInputHidden).Value

                        .Pd_CodeSub = CType(RptApprovResultList.Items(i).FindControl("hidSubPdCode"), HtmlInputHidden).Value
                        If Not IsDBNull(CType(RptApprovResultList.Items(i).FindControl("hidTscResult"), HtmlInputHidden).Value) Then
                            .TscResult = CType(RptApprovResultList.Items(i).FindControl("hidTscResult"), HtmlInputHidden).Value
                        End If


                        If Not IsDBNull(CType(RptApprovResultList.Items(i).FindControl("hidTsnResult"), HtmlInputHidden).Value) Then
                            .TsnResult = CType(RptApprovResultList.Items(i).FindControl("hidTsnResult"), HtmlInputHidden).Value
                        End If
                        If Not IsDBNull(CType(RptApprovResultList.Items(i).FindControl("hidTSC_PREPUSCODE"), HtmlInputHidden).Value) Then
                            .TSC_PREPUSCODE = CType(RptApprovResultList.Items(i).FindControl("hidTSC_PREPUSCODE"), HtmlInputHidden).Value
                        End If
                        ' Follows the same parse-or-abort rule as BillDate: a blank value becomes
                        ' Nothing and a malformed one stops the whole save.
                        If CType(RptApprovResultList.Items(i).FindControl("hidTSD_ENTDATE"), HtmlInputHidden).Value.Trim.Length > 0 Then
                            If Not _genFn.ConvertToDate(CType(RptApprovResultList.Items(i).FindControl("hidTSD_ENTDATE"), HtmlInputHidden).Value, TSD_ENTDATE, "dd/MM/yyyy hh:mm:ss tt") Then
                                Throw New Exception("Erron on TSD_ENTDATE fromat")
                            Else
                                .TSD_ENTDATE = TSD_ENTDATE
                            End If
                        Else
                            .TSD_ENTDATE = empty_value
                        End If

                        If Not IsDBNull(CType(RptApprovResultList.Items(i).FindControl("hidTSC_CHECKUSCODE"), HtmlInputHidden).Value) Then
                            .TSC_CHECKUSCODE = CType(RptApprovResultList.Items(i).FindControl("hidTSC_CHECKUSCODE"), HtmlInputHidden).Value
                        End If
                        If CType(RptApprovResultList.Items(i).FindControl("hidTSD_CHECKDATE"), HtmlInputHidden).Value.Trim.Length > 0 Then
                            If Not _genFn.ConvertToDate(CType(RptApprovResultList.Items(i).FindControl("hidTSD_CHECKDATE"), HtmlInputHidden).Value, TSD_CHECKDATE, "dd/MM/yyyy hh:mm:ss tt") Then
                                Throw New Exception("Erron on TSD_CHECKDATE fromat")
                            Else
                                .TSD_CHECKDATE = TSD_CHECKDATE
                            End If
                        Else
                            .TSD_CHECKDATE = empty_value
                        End If

                        If Not IsDBNull(CType(RptApprovResultList.Items(i).FindControl("hidTSC_FCHECKUSCODE"), HtmlInputHidden).Value) Then
                            .TSC_FCHECKUSCODE = CType(RptApprovResultList.Items(i).FindControl("hidTSC_FCHECKUSCODE"), HtmlInputHidden).Value
                        End If
                        ' This length check uses the raw value rather than the trimmed one that
                        ' the other date checks use, so a value of only spaces is passed to
                        ' ConvertToDate.
                        If CType(RptApprovResultList.Items(i).FindControl("hidTSD_FCHECKDATE"), HtmlInputHidden).Value.Length > 0 Then
                            If Not _genFn.ConvertToDate(CType(RptApprovResultList.Items(i).FindControl("hidTSD_FCHECKDATE"), HtmlInputHidden).Value, TSD_FCHECKDATE, "dd/MM/yyyy hh:mm:ss tt") Then
                                Throw New Exception("Erron on TSD_FCHECKDATE fromat")
                            Else
                                .TSD_FCHECKDATE = TSD_FCHECKDATE
                            End If
                        Else
                            .TSD_FCHECKDATE = empty_value
                        End If


                        If Not IsDBNull(CType(RptApprovResultList.Items(i).FindControl("hidTSC_NORMAL"), HtmlInputHidden).Value) Then
                            .TSC_NORMAL = CType(RptApprovResultList.Items(i).FindControl("hidTSC_NORMAL"), HtmlInputHidden).Value
                        End If
                        If Not IsDBNull(CType(RptApprovResultList.Items(i).FindControl("hidTSN_FROM_NORM"), HtmlInputHidden).Value) Then
                            .TSN_FROM_NORM = CType(RptApprovResultList.Items(i).FindControl("hidTSN_FROM_NORM"), HtmlInputHidden).Value
                        End If
                        If Not IsDBNull(CType(RptApprovResultList.Items(i).FindControl("hidTSN_TO_NORM"), HtmlInputHidden).Value) Then
                            .TSN_TO_NORM = CType(RptApprovResultList.Items(i).FindControl("hidTSN_TO_NORM"), HtmlInputHidden).Value
                        End If


                        If Not IsDBNull(CType(RptApprovResultList.Items(i).FindControl("hidPANIC_FROM"), HtmlInputHidden).Value) Then
                            .PANIC_FROM = CType(RptApprovResultList.Items(i).FindControl("hidPANIC_FROM"), HtmlInputHidden).Value
                        End If
                        If Not IsDBNull(CType(RptApprovResultList.Items(i).FindControl("hidPANIC_TO"), HtmlInputHidden).Value) Then
                            .PANIC_TO = CType(RptApprovResultList.Items(i).FindControl("hidPANIC_TO"), HtmlInputHidden).Value
                        End If


                        ' With the master list, the item's text is stored rather than its RS_CODE
                        ' value. When the reason is optional and nothing was picked, the stored
                        ' text is "--Select--".
                        If Me.hdnCancelReasonParam.Value = "Y" Then
                            .CancelReason = ddlCancelreason.SelectedItem.Text
                        Else
                            .CancelReason = txtCancelReason.Value
                        End If
                        ' Every DTO carries the session user code and hospital code of the person
                        ' cancelling.
                        .UserCode = Session("UserCode")
                        .MultiHospitalCode = Session("HoCode")

                        lstApprovedRes.Add(dtoApprovedRes)
                    End If
                End With
            Next

            ' An empty list means no row was ticked. The save is skipped and focus moves to the
            ' header checkbox chkmain.
            If lstApprovedRes.Count > 0 Then
                SaveStatus = BtMaster.SaveApprovedResultCancelation(lstApprovedRes)
            Else
                _genFn.RunScript(Me, "ShowError('Warning','Please select any result');$('#chkmain').focus();", True)
                Exit Sub
            End If

            ' The reason is reset only after a successful save, so a failed save keeps what the
            ' user entered.
            If SaveStatus = True Then


                If Me.hdnCancelReasonParam.Value = "Y" Then
                    ddlCancelreason.SelectedIndex = 0
                Else
                    txtCancelReason.Value = String.Empty
                End If

                _genFn.RunScript(Me, "ShowError('Info','Selected result cancelled ');", True)
                ' Calls the search handler directly to reload the list with the current filters.
                ' Its own Finally queues the mode styling, and then this method's Finally runs.
                btnSearch_ServerClick(sender, e)
            Else
                _genFn.RunScript(Me, "ShowError('Warning','Error on save  ');", True)
            End If
        Catch ex As Exception
            _genFn.AddToLogFile("Method : " & Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFn.RunScript(Me, "ShowError('Warning','Error on save ');", True)

        Finally
            If Me.cmbWiseSelection.Value = "BW" Then
                Call _genFn.RunScript(Me, "$('.Bill').show();$('#divPatient').hide();$('#divService').hide();", True)
            ElseIf Me.cmbWiseSelection.Value = "PW" Then
                Call _genFn.RunScript(Me, "$('.Bill').hide();$('#divPatient').show();$('#divService').hide();", True)
            Else
                Call _genFn.RunScript(Me, "$('.Bill').hide();$('#divPatient').hide();$('#divService').show();", True)
            End If
            btnUpdaetResult.Disabled = False

        End Try

    End Sub

    ''' <summary>
    ''' Formats a date for a hidden field in the pattern btnUpdaetResult_ServerClick parses back.
    ''' DBNull gives an empty string, which the save treats as no date. Any other non-date value
    ''' makes the cast throw.
    ''' </summary>
    Public Function NullCheck(ByVal myValue As Object) As String
        If IsDBNull(myValue) Then
            Return ""
        Else
            Return CType(myValue, Date).ToString("dd/MM/yyyy hh:mm:ss tt", CultureInfo.InvariantCulture)
        End If
    End Function

    ''' <summary>
    ''' Only resets the screen through Clear; it saves nothing.
    ''' </summary>
    Protected Sub btnCancel_ServerClick(sender As Object, e As System.EventArgs) Handles btnCancel.ServerClick
        Clear()
    End Sub

    ''' <summary>
    ''' Shortens display text. DBNull gives an empty string, and a value whose trimmed length
    ''' exceeds 30 becomes its first 30 characters plus "...". For example, a 45-character value
    ''' comes back as 30 characters and "...", 33 in all. Shorter values are returned unchanged.
    ''' </summary>
    Public Function TrimData(ByVal Val As Object) As String
        If IsDBNull(Val) Then
            Return ""
        Else
            If Val.ToString.Trim.Length > 30 Then
                Return Val.ToString.Substring(0, 30) & "..."
            Else
                Return Val
            End If

        End If
    End Function

    ''' <summary>
    ''' Loads the mandatory-field rules for module "LR" into ViewState("Mandatory") for
    ''' ValidateControls. It then styles whichever reason control hdnCancelReasonParam makes active,
    ''' both on the server control and through script. When no rules come back, ViewState is set to
    ''' Nothing, which ValidateControls treats as no mandatory reason.
    ''' </summary>
    Private Sub LoadMandatoryFields()
        Try
            Dim BtMaster As New SettingsBLL
            Dim dtMandFields As New DataTable


            dtMandFields = BtMaster.GetMandatoryFieldsForModule("LR")

            If dtMandFields.Rows.Count > 0 Then
                ViewState("Mandatory") = dtMandFields

                If Me.hdnCancelReasonParam.Value = "Y" Then


                    ' The reason is required only when a rule row has screen 'APPROVED RESULT
                    ' CANCELLATION' and field TSC_REASON. Other rows for the module are ignored
                    ' here.
                    If CType(ViewState("Mandatory"), DataTable).Select("[MDC_SCREEN]='APPROVED RESULT CANCELLATION' AND [MDC_FIELD]='TSC_REASON'").Count > 0 Then
                        _genFn.RunScript(Me, "$('#ddlCancelreason').addClass('Mandatory');", True)
                        ddlCancelreason.Attributes.Add("class", "Mandatory")
                    Else
                        _genFn.RunScript(Me, "$('#ddlCancelreason').removeClass('Mandatory');", True)
                        ddlCancelreason.Attributes.Remove("Mandatory")
                    End If

                Else
                    If CType(ViewState("Mandatory"), DataTable).Select("[MDC_SCREEN]='APPROVED RESULT CANCELLATION' AND [MDC_FIELD]='TSC_REASON'").Count > 0 Then
                        _genFn.RunScript(Me, "$('#txtCancelReason').addClass('Mandatory');", True)
                        txtCancelReason.Attributes.Add("class", "Mandatory")
                    Else
                        _genFn.RunScript(Me, "$('#txtCancelReason').removeClass('Mandatory');", True)
                        txtCancelReason.Attributes.Remove("Mandatory")
                    End If

                End If

            Else
                ' Clearing the ViewState entry makes ValidateControls skip its mandatory check on
                ' later saves.
                ViewState("Mandatory") = Nothing

                If Me.hdnCancelReasonParam.Value = "Y" Then
                    _genFn.RunScript(Me, "$('#ddlCancelreason').removeClass('Mandatory');", True)
                Else
                    _genFn.RunScript(Me, "$('#txtCancelReason').removeClass('Mandatory');", True)
                End If

            End If
        Catch ex As Exception
            _genFn.RunScript(Me, "ShowError('Warning','Failed to load mandatory fields !');", True)
            _genFn.AddToLogFile("Method : " & Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try
    End Sub

    ''' <summary>
    ''' Checks only the cancel reason. It returns False when the active control is empty
    ''' ("--Select--" in the list, or blank after trimming in the text box) and the rules require
    ''' TSC_REASON for this screen. With no rules loaded, an empty reason passes. On failure it
    ''' re-runs LoadMandatoryFields so the Mandatory styling is queued again for the re-rendered
    ''' page.
    ''' </summary>
    Private Function ValidateControls() As Boolean
        If Me.hdnCancelReasonParam.Value = "Y" Then

            If ddlCancelreason.SelectedItem.Text = "--Select--" Then

                If Not IsNothing(ViewState("Mandatory")) Then
                    Dim dtMandatory As DataTable
                    dtMandatory = CType(ViewState("Mandatory"), DataTable)
                    If dtMandatory.Select("[MDC_SCREEN]='APPROVED RESULT CANCELLATION' AND [MDC_FIELD]='TSC_REASON'").Count > 0 Then
                        _genFn.RunScript(Me, "ShowError('Warning','Please select cancel reason');", True)
                        LoadMandatoryFields()
                        ddlCancelreason.Focus()
                        Return False
                    End If
                End If
            End If

        Else
            If txtCancelReason.Value.Trim.Length <= 0 Then

                If Not IsNothing(ViewState("Mandatory")) Then
                    Dim dtMandatory As DataTable
                    dtMandatory = CType(ViewState("Mandatory"), DataTable)
                    If dtMandatory.Select("[MDC_SCREEN]='APPROVED RESULT CANCELLATION' AND [MDC_FIELD]='TSC_REASON'").Count > 0 Then
                        _genFn.RunScript(Me, "ShowError('Warning','Please enter cancel reason');", True)
                        LoadMandatoryFields()
                        txtCancelReason.Focus()
                        Return False
                    End If
                End If
            End If

        End If


        Return True
    End Function

    ''' <summary>
    ''' Builds the search-mode list. Bill-wise and patient-ID-wise are always added; service-wise is
    ''' added only when EnableSrvceNosearch is "Y". The selection then comes from the
    ''' SearchSelection request value, falling back to BW.
    ''' </summary>
    Public Sub FillcmbWiseSelection()
        Try
            Dim BtMaster As New LabResultBLL
            Dim PSetDto As LABParameterSettingDTO
            Dim labCode As String = ""


            ' With no lab code in session, one is looked up from the outlet for the HoCode. If
            ' Session("HoCode") is also missing, ToString throws, the Catch logs it, and the list
            ' is left with whatever items were added.
            If IsNothing(Session("LbCode")) Then
                'Get labcode from Outlet master
                labCode = BtMaster.GetLabOutLet(Session("HoCode").ToString.Trim()).Trim
            Else
                labCode = Session("LbCode").ToString
            End If

            PSetDto = BtMaster.GetLabParameter(Session("HoCode"), labCode)
            Dim li As New ListItem("Bill# Wise", "BW")
            li.Attributes.Add("data-accesskey", "1")
            li.Attributes.Add("title", "Bill# [Alt+1]")
            cmbWiseSelection.Items.Add(li)

            li = New ListItem("Patient ID Wise", "PW")
            li.Attributes.Add("data-accesskey", "2")
            li.Attributes.Add("title", "Patient ID [Alt+2]")
            cmbWiseSelection.Items.Add(li)
            If PSetDto.EnableSrvceNosearch = "Y" Then
                li = New ListItem("Service# Wise", "SR")
                li.Attributes.Add("data-accesskey", "6")
                li.Attributes.Add("title", "Service# [Alt+3]")
                cmbWiseSelection.Items.Add(li)
            End If
            ' The request value is tested as a substring of this string, and only matching items
            ' are then searched for by value.
            Dim searchModes As String = "BW,PW,SR"
            Dim selectedItem As ListItem
            If Not IsNothing(Request("SearchSelection")) Then
                If searchModes.Contains(Request("SearchSelection")) = True Then
                    selectedItem = cmbWiseSelection.Items.FindByValue(Request("SearchSelection").Trim)
                Else
                    selectedItem = cmbWiseSelection.Items.FindByValue("BW")
                End If
            Else
                selectedItem = cmbWiseSelection.Items.FindByValue("BW")
            End If
            ' Covers a requested mode whose item was not added, such as SR when service search is
            ' off. In that case FindByValue returns Nothing and BW is selected instead.
            If IsNothing(selectedItem) Then selectedItem = cmbWiseSelection.Items.FindByValue("BW")
            selectedItem.Selected = True

        Catch ex As Exception
            _genFn.AddToLogFile("Method : " & Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub


End Class
