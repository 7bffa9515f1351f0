Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    ''' <summary>
    ''' Builds this page's whole control tree in code. The tree is a form holding a ScriptManager
    ''' and an UpdatePanel, and the panel holds the search filters, a Repeater of result rows, the
    ''' cancel-reason inputs and two buttons. Each result row has a cancel checkbox and hidden
    ''' copies of its keys and values. The class derives from LabResult_ApprovedResultCancelation,
    ''' whose members receive the named controls. Implementing IRequiresSessionState gives each
    ''' request read and write access to session state.
    ''' </summary>
    Public Class labresult_approvedresultcancelation_aspx
        Inherits Global.LabResult_ApprovedResultCancelation
        Implements Global.System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' These are shared by every instance of the page and are set only once, behind the
        ''' __initialized flag.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds whatever ReadStringResource returned on the first construction.
        ''' FrameworkInitialize hands it to SetStringResourcePointer on every request, and every
        ''' resource-based literal cuts its text from it. It is filled in the constructor, which
        ''' always runs before FrameworkInitialize, so it is in place before any tree is built.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped form of the two dependency paths listed in the constructor. Every request
        ''' attaches this same object through AddWrappedFileDependencies once the tree is built.
        ''' </summary>
        Private Shared __fileDependencies As Object

        ''' <summary>
        ''' Runs once for each page instance, and each request gets its own instance. With Just My
        ''' Code enabled, the debugger steps over members marked DebuggerNonUserCode, so stepping
        ''' through them lands in the base class's own code.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Sub New()
            ' The base constructor runs first, so the base class is fully set up before the path
            ' and the shared fields are touched here.
            MyBase.New()
            ' The same path string appears again as the first dependency below; if the page moves,
            ' both strings have to change together.
            Me.AppRelativeVirtualPath = "~/LabResult/ApprovedResultCancelation.aspx"
            ' The string resource and file dependencies are loaded by the first instance and kept
            ' in the Shared fields for every later one.
            If Not __initialized Then
                ' Runs only on the first construction. Every later instance reuses this one
                ' resource object, so all the offsets passed to CreateResourceBasedLiteralControl
                ' are measured against the same string.
                __stringResource = Me.ReadStringResource()
                ' Listing both the markup and its code file makes a change to either one a
                ' dependency of the page.
                Dim dependencies(1) As String
                dependencies(0) = "~/LabResult/ApprovedResultCancelation.aspx"
                dependencies(1) = "~/LabResult/ApprovedResultCancelation.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                ' The flag is set only after both shared fields are assigned, so an instance that
                ' finds it True also finds both values filled in.
                __initialized = True
            End If
        End Sub

        ''' <summary>
        ''' Automatic event wiring is off. Methods such as Page_Load run only when they are attached
        ''' by a Handles clause or AddHandler; a matching name alone does nothing.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim ctrl As New ScriptManager()
            ' Each build function stores its new control in the page's matching member before
            ' configuring it, so code in the base class can reach the control by name. Controls
            ' inside the row template are not stored this way; they are reached through their
            ' RepeaterItem.
            Me.ScriptManager1 = ctrl
            ctrl.ID = "ScriptManager1"
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden flag that the row binding reads through Val. Val stops at the first character
        ''' that is not part of a number. An empty value or text such as "abc" therefore reads as 0
        ''' and keeps flagged results hidden, while "1" or "2x" reads as non-zero and shows them.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidHideResultRight() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hidHideResultRight = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidHideResultRight"
            Return ctrl
        End Function

        ''' <summary>
        ''' Second hidden field at the top of the panel. HtmlInputHidden takes its Value from the
        ''' posted form on each postback, so whatever the browser holds in this field reaches server
        ''' code as hdnCancelReasonParam.Value.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnCancelReasonParam() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnCancelReasonParam = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnCancelReasonParam"
            Return ctrl
        End Function

        ''' <summary>
        ''' Fills the UpdateProgress template with a fixed message. The markup is rendered inside
        ''' the progress control's container and stays hidden until the control's client script
        ''' shows it during an asynchronous postback.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control3(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <div class=""divLoadStatus"">" & vbCrLf & "                                Processing.. Please Wait..." & vbCrLf & "                            </div>" & vbCrLf & "                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControldivLoadMessage() As UpdateProgress
            Dim ctrl As New UpdateProgress()
            Me.divLoadMessage = ctrl
            ctrl.TemplateControl = Me
            ' No AssociatedUpdatePanelID is set, so this progress template shows during any
            ' asynchronous postback on the page.
            ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control3))
            ctrl.ID = "divLoadMessage"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtFrmDate() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtFrmDate = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "JumpFocus")
            ' Clicking the box runs the client FrDate function. Because typing is blocked, that
            ' script decides the text format of the date, so server code parsing txtFrmDate.Value
            ' has to expect the format the script writes.
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "FrDate();")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%; box-sizing: border-box")
            ctrl.ID = "txtFrmDate"
            ' Read-only inputs are still posted with the form, so dates set by FrDate and ToDate
            ' reach the server even though they cannot be typed.
            CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtToDate() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtToDate = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "JumpFocus")
            ' ToDate pairs with FrDate. Both boxes share the JumpFocus class and the full-width
            ' style, so a layout change to one normally goes to the other as well.
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "ToDate();")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%; box-sizing: border-box")
            ctrl.ID = "txtToDate"
            ' As with the from date, typing is blocked and the value is set only through ToDate;
            ' it still posts.
            CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlcmbClinic() As HtmlSelect
            ' No options are added here, so the clinic list renders empty unless items are added
            ' to cmbClinic.Items after the tree is built.
            Dim ctrl As New HtmlSelect()
            Me.cmbClinic = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "JumpFocus")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 71%; box-sizing: border-box; padding: 3px")
            ctrl.ID = "cmbClinic"
            Return ctrl
        End Function

        ''' <summary>
        ''' Also built with no options. Changing the selection runs the client OnchangeFn. No server
        ''' change handler is attached in this class, and with automatic event wiring off, a method
        ''' named after the event would not run by itself.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlcmbWiseSelection() As HtmlSelect
            Dim ctrl As New HtmlSelect()
            Me.cmbWiseSelection = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "cmbWiseSelection"
            CType(ctrl, IAttributeAccessor).SetAttribute("onchange", "OnchangeFn();")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Search")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtBillNo() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtBillNo = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ' Leaving the box runs GetBIllNumber with the input element itself as the argument, so
            ' the script works on whichever element fired the event.
            CType(ctrl, IAttributeAccessor).SetAttribute("onblur", "GetBIllNumber(this);")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 70%; box-sizing: border-box")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            ' pasteable has no meaning in HTML. The browser ignores it, and it matters only to
            ' client script that reads it. txtPtNo and txtserviceno carry it too.
            CType(ctrl, IAttributeAccessor).SetAttribute("pasteable", "true")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory JumpFocus")
            ctrl.ID = "txtBillNo"
            Return ctrl
        End Function

        ''' <summary>
        ''' The label and the input are added in markup order, so the label renders before the box.
        ''' The label's for attribute names txtBillNo as literal text, so renaming the input's ID
        ''' without changing this text breaks the pairing.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivBill() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.divBill = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divBill"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Bill")
            Dim billNo As HtmlInputText
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        <label for=""txtBillNo"">" & vbCrLf & "                                            Bill #" & vbCrLf & "                                        </label>" & vbCrLf & "                                        "))
            ' The box is created inside this builder, so it becomes a child of divBill. Hiding
            ' divBill on the server hides the box with it.
            billNo = Me.__BuildControltxtBillNo()
            parser.AddParsedSubObject(billNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtPtNo() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtPtNo = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ' Uses the same blur pattern as the bill number box: GetPatientNumber receives the
            ' element that lost focus.
            CType(ctrl, IAttributeAccessor).SetAttribute("onblur", "GetPatientNumber(this);")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 70%; box-sizing: border-box")
            CType(ctrl, IAttributeAccessor).SetAttribute("pasteable", "true")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory JumpFocus")
            ctrl.ID = "txtPtNo"
            Return ctrl
        End Function

        ''' <summary>
        ''' Service number box. Unlike the bill and patient number boxes it has no onblur hook, so
        ''' no client function runs when it loses focus.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltxtserviceno() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtserviceno = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("pasteable", "true")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 70%; box-sizing: border-box")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory JumpFocus")
            ctrl.ID = "txtserviceno"
            Return ctrl
        End Function

        ''' <summary>
        ''' Placeholder option. Its value "0" is what posts when the user leaves the type unchosen,
        ''' so a posted "0" means no type was picked.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As ListItem
            Dim item As New ListItem()
            item.Value = "0"
            item.Text = "-- Type --"
            Return item
        End Function

        ''' <summary>
        ''' Each type option posts a one-letter code, not its text. Choosing Complimentary posts "M"
        ''' and OP-Credit posts "O". Server code has to compare the posted value against these
        ''' codes, because a comparison against the display text never matches.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As ListItem
            Dim item As New ListItem()
            item.Value = "C"
            item.Text = "Cash"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As ListItem
            Dim item As New ListItem()
            item.Value = "M"
            item.Text = "Complimentary"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As ListItem
            Dim item As New ListItem()
            item.Value = "R"
            item.Text = "Credit"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As ListItem
            Dim item As New ListItem()
            item.Value = "I"
            item.Text = "Inpatient"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As ListItem
            Dim item As New ListItem()
            item.Value = "O"
            item.Text = "OP-Credit"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlcmbPatType() As HtmlSelect
            Dim ctrl As New HtmlSelect()
            Me.cmbPatType = ctrl
            ctrl.ID = "cmbPatType"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "JumpFocus")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "padding: 3px; margin: 0px; box-sizing: border-box")
            ' The option values are what the server receives. "0" is the placeholder; it is listed
            ' first, so it is the default selection.
            Dim typeItem As ListItem = Me.__BuildControl__control4()
            Dim cashItem, complimentaryItem, creditItem, inpatientItem, opCreditItem As ListItem
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(typeItem)
            cashItem = Me.__BuildControl__control5()
            parser.AddParsedSubObject(cashItem)
            complimentaryItem = Me.__BuildControl__control6()
            parser.AddParsedSubObject(complimentaryItem)
            creditItem = Me.__BuildControl__control7()
            parser.AddParsedSubObject(creditItem)
            inpatientItem = Me.__BuildControl__control8()
            parser.AddParsedSubObject(inpatientItem)
            opCreditItem = Me.__BuildControl__control9()
            parser.AddParsedSubObject(opCreditItem)
            Return ctrl
        End Function

        ''' <summary>
        ''' Wraps the type select and a label whose for attribute names cmbPatType, in the same
        ''' shape as the bill block.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivType() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.divType = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divType"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Bill")
            Dim patType As HtmlSelect
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        <label for=""cmbPatType"">" & vbCrLf & "                                            Type" & vbCrLf & "                                        </label>" & vbCrLf & "                                        "))
            ' cmbPatType is likewise created inside its wrapper, so it is a child of divType and
            ' is hidden along with it.
            patType = Me.__BuildControlcmbPatType()
            parser.AddParsedSubObject(patType)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnSearch() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            Me.btnSearch = ctrl
            ctrl.TemplateControl = Me
            ' Type "button" keeps a click from submitting the form by itself.
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            ctrl.ID = "btnSearch"
            CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "R")
            ' The access key letter and the letter in the button text are kept in step by hand.
            ' Changing accesskey to another letter would leave the label still advertising Alt+R.
            ctrl.Value = "Search[ Alt+R]"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100px;margin-top:0px;")
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click To Search List")
            Return ctrl
        End Function

        ''' <summary>
        ''' The Repeater runs this each time it creates its header, even when the bound list has no
        ''' rows. An empty search still produces the table header and the matching footer, so the
        ''' table markup stays balanced.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' The header markup is the first slice, running from 0 for 2656 characters. The slice
            ' that follows the hidden fields at the top of the panel starts at 2656.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 2656, True))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As DataBoundLiteralControl
            ' Two static strings surround one bound string, which is the row's serial number.
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                <tr>" & vbCrLf & "                                    <td style="""">" & vbCrLf & "                                        ")
            ctrl.SetStaticString(1, vbCrLf & "                                        ")
            ' The bound string stays empty until the item is data bound. This handler fills it
            ' from the item's position, not from any column of the data row.
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control12
            Return ctrl
        End Function

        Public Sub __DataBind__control12(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            ' BindingContainer is a RepeaterItem only for controls placed directly in the item
            ' template; in any other container this CType throws InvalidCastException. Every row
            ' handler below relies on the same cast.
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Serial numbers start at 1, so ItemIndex 0 shows as "1". hidSlno uses the same
            ' expression, so the number shown and the number posted always agree.
            target.SetDataBoundString(0, Convert.ToString(Container.ItemIndex + 1, CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Hidden copy of the serial number. After a postback its Value comes from what the browser
        ''' sent, not from a fresh binding.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidSlno"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control13
            Return ctrl
        End Function

        Public Sub __DataBinding__control13(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Integers convert without group separators, so the 1000th row gets "1000" under any
            ' culture.
            target.Value = Convert.ToString(Container.ItemIndex + 1, CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As DataBoundLiteralControl
            ' Fifteen static strings and fourteen bound strings alternate: static 0, bound 0,
            ' static 1, and so on through bound 13 and then static 14. Adding a cell means raising
            ' both counts by one and renumbering every later index here and in
            ' __DataBind__control14.
            Dim ctrl As New DataBoundLiteralControl(15, 14)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style="""">" & vbCrLf & "                                        ")
            ' The title attribute gets the full encoded text, and the cell gets the TrimData
            ' version of the same value. A shortened name can still be read in full as a tooltip.
            ctrl.SetStaticString(1, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style="""" title=' ")
            ' The title value sits in single quotes. HttpUtility.HtmlEncode turns an apostrophe
            ' into &#39;, so a name that contains one stays inside the attribute.
            ctrl.SetStaticString(2, "'>" & vbCrLf & "                                        ")
            ctrl.SetStaticString(3, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style="""">" & vbCrLf & "                                        ")
            ctrl.SetStaticString(4, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style="""">" & vbCrLf & "                                        ")
            ' This uses the same pattern of full text in the title and trimmed text in the cell,
            ' here and in the next two cells for mainProcedure, Subprocedure and pdc_desc in that
            ' order.
            ctrl.SetStaticString(5, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""white-space: initial;"" title='")
            ctrl.SetStaticString(6, "'>" & vbCrLf & "                                        ")
            ctrl.SetStaticString(7, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""white-space: initial;"" title='")
            ctrl.SetStaticString(8, "'>" & vbCrLf & "                                        ")
            ctrl.SetStaticString(9, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""white-space: initial;"" title='")
            ctrl.SetStaticString(10, "'>" & vbCrLf & "                                        ")
            ctrl.SetStaticString(11, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style="""">" & vbCrLf & "                                        ")
            ctrl.SetStaticString(12, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style="""">" & vbCrLf & "                                        ")
            ctrl.SetStaticString(13, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style="""">" & vbCrLf & "                                        ")
            ' The last static string leaves a cell open. The checkbox and hidden fields added
            ' after this control fill it, and the end of the item template closes it.
            ctrl.SetStaticString(14, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style="""">" & vbCrLf & "                                        ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control14
            Return ctrl
        End Function

        ''' <summary>
        ''' DataItem is typed Object, so DataItem("pt_no") is a late-bound default-member lookup
        ''' resolved at run time. Every row bound to the Repeater must expose every column named
        ''' here. A missing column throws while that row binds, and the throw stops the whole
        ''' DataBind.
        ''' </summary>
        Public Sub __DataBind__control14(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Convert.ToString turns a DBNull column into an empty string, so a missing patient
            ' number shows as an empty cell instead of failing.
            target.SetDataBoundString(0, HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("pt_no"), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(1, HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("ptc_name"), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(2, HttpUtility.HtmlEncode(Convert.ToString(Me.TrimData(Container.DataItem("ptc_name")), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(3, HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("bm_no"), CultureInfo.CurrentCulture)))
            ' CDate throws on a DBNull, so every bound row needs a bmd_date. The invariant culture
            ' keeps the AM and PM designator in English whatever the request culture is, so
            ' 14:05:09 renders as 02:05:09 PM. This is the one text cell written without
            ' HtmlEncode; the format limits it to digits, slashes, colons, a space and AM or PM.
            target.SetDataBoundString(4, Convert.ToString(CDate(Container.DataItem("bmd_date")).ToString("dd/MM/yyyy hh:mm:ss tt", CultureInfo.InvariantCulture), CultureInfo.CurrentCulture))
            target.SetDataBoundString(5, HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("mainProcedure"), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(6, HttpUtility.HtmlEncode(Convert.ToString(Me.TrimData(Container.DataItem("mainProcedure")), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(7, HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("Subprocedure"), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(8, HttpUtility.HtmlEncode(Convert.ToString(Me.TrimData(Container.DataItem("Subprocedure")), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(9, HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("pdc_desc"), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(10, HttpUtility.HtmlEncode(Convert.ToString(Me.TrimData(Container.DataItem("pdc_desc")), CultureInfo.CurrentCulture)))
            ' A result is swapped for the HideResult image only when the row's tsc_resulthide is
            ' "Y" and Val reads hidHideResultRight as zero; any non-zero number there shows the
            ' value. The image goes out as raw markup, while a shown value is HTML-encoded.
            ' TSC_NORMTYPE "C" picks TSC_RESULT and any other type picks TSN_RESULT, the same
            ' choice hidBforeCncelResult makes. hidHideResultRight is read as each row binds, so
            ' its value has to be in place before the list is bound.
            target.SetDataBoundString(11, Convert.ToString(IIf(Container.DataItem("tsc_resulthide") = "Y" And Val(hidHideResultRight.Value) = 0, "<img id='img' src='Img/HideResult.png' />", HttpUtility.HtmlEncode(Convert.ToString(IIf(Container.DataItem("TSC_NORMTYPE") = "C", Container.DataItem("TSC_RESULT"), Container.DataItem("TSN_RESULT")), CultureInfo.CurrentCulture))), CultureInfo.CurrentCulture))
            target.SetDataBoundString(12, HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("TSC_UNITS"), CultureInfo.CurrentCulture)))
            ' Tests of type "C" show the TSC_NORMAL text. Other tests join the two bounds with a
            ' hyphen, so TSN_FROM_NORM 3.5 and TSN_TO_NORM 5.0 give "3.5-5.0".
            target.SetDataBoundString(13, HttpUtility.HtmlEncode(Convert.ToString(IIf(Container.DataItem("TSC_NORMTYPE") = "C", Container.DataItem("TSC_NORMAL"), Container.DataItem("TSN_FROM_NORM") & "-" & Container.DataItem("TSN_TO_NORM")), CultureInfo.CurrentCulture)))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            ctrl.TemplateControl = Me
            ' No value attribute is set. HtmlInputCheckBox sets Checked only from whether its name
            ' appears in the posted form, so after a postback Checked reflects whether this row's
            ' box was ticked.
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "chkSub")
            ctrl.ID = "chkCancel"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidBillNo"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control16
            Return ctrl
        End Function

        Public Sub __DataBinding__control16(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' hidBillNo holds BMC_CNT. The bm_no value goes into hidBmno instead.
            target.Value = Convert.ToString(Container.DataItem("BMC_CNT"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidBillSlno"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control17
            Return ctrl
        End Function

        Public Sub __DataBinding__control17(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("BMC_SLNO"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidPatientNo"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control18
            Return ctrl
        End Function

        Public Sub __DataBinding__control18(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("pt_no"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidBillDate"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control19
            Return ctrl
        End Function

        Public Sub __DataBinding__control19(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' The hidden bill date does not use the fixed dd/MM/yyyy pattern of the visible cell.
            ' Its text is whatever Convert.ToString gives under the current culture for the value
            ' NullCheck returns, so code that parses it back must use that same culture.
            target.Value = Convert.ToString(Me.NullCheck(Container.DataItem("bmd_date")), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidBmno"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control20
            Return ctrl
        End Function

        Public Sub __DataBinding__control20(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("bm_no"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidBforeCncelResult"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control21
            Return ctrl
        End Function

        Public Sub __DataBinding__control21(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Stores "pdc_desc:result". For example, pdc_desc Glucose with TSN_RESULT 5.4 gives
            ' "Glucose:5.4". The result is picked by TSC_NORMTYPE the same way as in the displayed
            ' result cell.
            target.Value = Convert.ToString(Container.DataItem("pdc_desc") & ":" & IIf(Container.DataItem("TSC_NORMTYPE") = "C", Container.DataItem("TSC_RESULT"), Container.DataItem("TSN_RESULT")), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidPdCode"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control22
            Return ctrl
        End Function

        Public Sub __DataBinding__control22(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("PD_CODE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidSubPdCode"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control23
            Return ctrl
        End Function

        Public Sub __DataBinding__control23(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("TSC_PDCODESUB"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidTscResult"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control24
            Return ctrl
        End Function

        ''' <summary>
        ''' hidTscResult and hidTsnResult keep both raw results for every row, whatever TSC_NORMTYPE
        ''' says. The visible cell and hidBforeCncelResult carry only the result the type selects.
        ''' </summary>
        Public Sub __DataBinding__control24(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("TSC_RESULT"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidTsnResult"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control25
            Return ctrl
        End Function

        Public Sub __DataBinding__control25(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("TSN_RESULT"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidTSC_PREPUSCODE"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control26
            Return ctrl
        End Function

        Public Sub __DataBinding__control26(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("TSC_PREPUSCODE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidTSD_ENTDATE"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control27
            Return ctrl
        End Function

        Public Sub __DataBinding__control27(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' The date fields (bmd_date, TSD_ENTDATE, TSD_CHECKDATE and TSD_FCHECKDATE) go through
            ' NullCheck before conversion. The code and result fields go straight to
            ' Convert.ToString, which yields an empty string for DBNull.
            target.Value = Convert.ToString(Me.NullCheck(Container.DataItem("TSD_ENTDATE")), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidTSC_CHECKUSCODE"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control28
            Return ctrl
        End Function

        Public Sub __DataBinding__control28(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' The column is read as TSC_CHEKUSCODE, which is spelled differently from the control
            ' ID. A rename on either side has to keep the column name the data source returns.
            target.Value = Convert.ToString(Container.DataItem("TSC_CHEKUSCODE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidTSD_CHECKDATE"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control29
            Return ctrl
        End Function

        Public Sub __DataBinding__control29(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Me.NullCheck(Container.DataItem("TSD_CHECKDATE")), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control30() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidTSC_FCHECKUSCODE"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control30
            Return ctrl
        End Function

        Public Sub __DataBinding__control30(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("TSC_FCHECKUSCODE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control31() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidTSD_FCHECKDATE"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control31
            Return ctrl
        End Function

        Public Sub __DataBinding__control31(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Me.NullCheck(Container.DataItem("TSD_FCHECKDATE")), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control32() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidTSC_NORMAL"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control32
            Return ctrl
        End Function

        ''' <summary>
        ''' TSC_NORMAL, TSN_FROM_NORM and TSN_TO_NORM are posted separately and for every test type.
        ''' The range cell, by contrast, shows either the text or the joined bounds.
        ''' </summary>
        Public Sub __DataBinding__control32(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("TSC_NORMAL"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control33() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidTSN_FROM_NORM"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control33
            Return ctrl
        End Function

        Public Sub __DataBinding__control33(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("TSN_FROM_NORM"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidTSN_TO_NORM"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control34
            Return ctrl
        End Function

        Public Sub __DataBinding__control34(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("TSN_TO_NORM"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control35() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidPANIC_FROM"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control35
            Return ctrl
        End Function

        Public Sub __DataBinding__control35(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' PANIC_FROM and PANIC_TO are posted with the row but are not shown in any cell.
            target.Value = Convert.ToString(Container.DataItem("PANIC_FROM"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control36() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidPANIC_TO"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control36
            Return ctrl
        End Function

        Public Sub __DataBinding__control36(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("PANIC_TO"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Builds one result row. The serial cell comes first, then the data cells, and the last
        ''' cell holds the cancel checkbox and the hidden fields that post back the row's keys and
        ''' current values. Every row repeats the same control IDs. RepeaterItem is a naming
        ''' container, so each row's inputs get their own client IDs and names, and server code has
        ''' to reach them through the item, for example with FindControl("hidBillNo").
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(ByVal __ctrl As Control)
            Dim rowStart As DataBoundLiteralControl = Me.__BuildControl__control12()
            ' Children are added in render order, and each row has twelve cells. The first cell
            ' holds the serial number and its hidden copy. Ten data cells follow: patient number,
            ' name, bill number, date, the three procedure fields, result, units and range. The
            ' last cell holds the checkbox and twenty-one hidden fields.
            Dim slno, billNo, billSlno, patientNo, billDate, bmNo, beforeCancelResult, pdCode, subPdCode, tscResult, tsnResult, prepUsCode, entDate, checkUsCode, checkDate, fCheckUsCode, fCheckDate, normal, fromNorm, toNorm, panicFrom, panicTo As HtmlInputHidden
            Dim rowCells As DataBoundLiteralControl
            Dim cancelCheck As HtmlInputCheckBox
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(rowStart)
            slno = Me.__BuildControl__control13()
            ' hidSlno lands inside the first cell, right after the visible serial number. The next
            ' control's first static string closes that cell.
            parser.AddParsedSubObject(slno)
            rowCells = Me.__BuildControl__control14()
            parser.AddParsedSubObject(rowCells)
            ' The checkbox carries no key of its own. The row it selects is identified only by the
            ' hidden fields that follow it in the same item.
            cancelCheck = Me.__BuildControl__control15()
            parser.AddParsedSubObject(cancelCheck)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            billNo = Me.__BuildControl__control16()
            parser.AddParsedSubObject(billNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            billSlno = Me.__BuildControl__control17()
            parser.AddParsedSubObject(billSlno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            patientNo = Me.__BuildControl__control18()
            parser.AddParsedSubObject(patientNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            billDate = Me.__BuildControl__control19()
            parser.AddParsedSubObject(billDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            bmNo = Me.__BuildControl__control20()
            parser.AddParsedSubObject(bmNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            beforeCancelResult = Me.__BuildControl__control21()
            parser.AddParsedSubObject(beforeCancelResult)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            pdCode = Me.__BuildControl__control22()
            parser.AddParsedSubObject(pdCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            subPdCode = Me.__BuildControl__control23()
            parser.AddParsedSubObject(subPdCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            tscResult = Me.__BuildControl__control24()
            parser.AddParsedSubObject(tscResult)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            tsnResult = Me.__BuildControl__control25()
            parser.AddParsedSubObject(tsnResult)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            prepUsCode = Me.__BuildControl__control26()
            parser.AddParsedSubObject(prepUsCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            entDate = Me.__BuildControl__control27()
            parser.AddParsedSubObject(entDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            checkUsCode = Me.__BuildControl__control28()
            parser.AddParsedSubObject(checkUsCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            checkDate = Me.__BuildControl__control29()
            parser.AddParsedSubObject(checkDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            fCheckUsCode = Me.__BuildControl__control30()
            parser.AddParsedSubObject(fCheckUsCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            fCheckDate = Me.__BuildControl__control31()
            parser.AddParsedSubObject(fCheckDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            normal = Me.__BuildControl__control32()
            parser.AddParsedSubObject(normal)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            fromNorm = Me.__BuildControl__control33()
            parser.AddParsedSubObject(fromNorm)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            toNorm = Me.__BuildControl__control34()
            parser.AddParsedSubObject(toNorm)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            panicFrom = Me.__BuildControl__control35()
            parser.AddParsedSubObject(panicFrom)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            panicTo = Me.__BuildControl__control36()
            parser.AddParsedSubObject(panicTo)
            ' This literal closes the cell and the row opened by the serial-number control at the
            ' start of the item.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control37(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' Closes the tbody and the table. When the table markup changes, the header slice and
            ' this footer have to change together.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </tbody>" & vbCrLf & "                                </table>" & vbCrLf & "                            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlRptApprovResultList() As Repeater
            Dim ctrl As New Repeater()
            Me.RptApprovResultList = ctrl
            ctrl.TemplateControl = Me
            ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control10))
            ' The item template runs once per data row when the Repeater is bound. On a postback
            ' without a new DataBind, and with view state enabled, the Repeater recreates the same
            ' number of items from view state without raising DataBinding. The hidden fields and
            ' checkboxes in those items then take their values from the posted form.
            ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control11))
            ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control37))
            ctrl.ID = "RptApprovResultList"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtCancelReason() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtCancelReason = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtCancelReason"
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 63%;")
            ' This renders the maxlength attribute, so the browser stops typing at 50 characters.
            ctrl.MaxLength = 50
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivCancelReason() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.divCancelReason = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divCancelReason"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "CancelReason")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 37%; margin-bottom: -26px;")
            Dim cancelReason As HtmlInputText
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            ' This panel and divCancelReasonMaster below are both built and added unconditionally,
            ' and both are labelled Cancel Reason. This one holds free text and the other a
            ' drop-down; nothing in this class hides either of them.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                Cancel Reason" & vbCrLf & "                            "))
            cancelReason = Me.__BuildControltxtCancelReason()
            parser.AddParsedSubObject(cancelReason)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlddlCancelreason() As DropDownList
            ' The drop-down is built with no items, so it renders empty unless items are added to
            ' ddlCancelreason.Items after the tree is built.
            Dim ctrl As New DropDownList()
            Me.ddlCancelreason = ctrl
            ' The stylesheet skin is applied before the ID and attributes are set, so the values
            ' set below override anything the skin supplies.
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "ddlCancelreason"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 74%; padding: 1px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivCancelReasonMaster() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.divCancelReasonMaster = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divCancelReasonMaster"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "CancelReason")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 37%; margin-bottom: -26px;")
            Dim cancelReasonList As DropDownList
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                Cancel Reason" & vbCrLf & "                            "))
            cancelReasonList = Me.__BuildControlddlCancelreason()
            parser.AddParsedSubObject(cancelReasonList)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return ctrl
        End Function

        ''' <summary>
        ''' No type attribute is set, and an HTML button element without one acts as a submit
        ''' button. Clicking Save therefore submits the form unless client script stops it. The
        ''' visible text is added as a child literal, not as a Value.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnUpdaetResult() As HtmlButton
            Dim ctrl As New HtmlButton()
            Me.btnUpdaetResult = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "btnUpdaetResult"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "S")
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Save")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "min-width: 100px;height:30px;")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    Save [Alt+S]"))
            Return ctrl
        End Function

        ''' <summary>
        ''' Built the same way as Save, so the same submit default applies. The accesskey C matches
        ''' the letter advertised in its text.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnCancel() As HtmlButton
            Dim ctrl As New HtmlButton()
            Me.btnCancel = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "btnCancel"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "C")
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Cancel Result")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "min-width: 100px;height:30px;")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    Clear [Alt+C]"))
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the UpdatePanel's content in render order, alternating built controls with static
        ''' markup. The markup comes from slices of the shared string resource, cut by offset and
        ''' length, and from inline LiteralControl text. The ten resource slices here run back to
        ''' back from 2656 to 6948. The two hidden fields come first, ahead of all visible content.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As Control)
            Dim hideResultRight As HtmlInputHidden
            Dim serviceNo As HtmlInputText
            Dim typeDiv As HtmlGenericControl
            Dim searchButton As HtmlInputButton
            Dim resultList As Repeater
            Dim cancelReasonDiv, cancelReasonMasterDiv As HtmlGenericControl
            Dim updateButton, cancelButton As HtmlButton
            Dim cancelReasonParam As HtmlInputHidden
            Dim loadMessage As UpdateProgress
            Dim fromDate, toDate As HtmlInputText
            Dim clinic, wiseSelection As HtmlSelect
            Dim billDiv As HtmlGenericControl
            Dim patientNo As HtmlInputText
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            hideResultRight = Me.__BuildControlhidHideResultRight()
            parser.AddParsedSubObject(hideResultRight)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            cancelReasonParam = Me.__BuildControlhdnCancelReasonParam()
            parser.AddParsedSubObject(cancelReasonParam)
            ' Resource slices are consecutive, each starting where the last one ended. For
            ' example, 2656 + 550 = 3206 is the next offset used. A change to the static markup
            ' shifts every later offset, so these numbers only hold together with the resource
            ' they index.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2656, 550, True))
            loadMessage = Me.__BuildControldivLoadMessage()
            parser.AddParsedSubObject(loadMessage)
            ' 3206 + 784 = 3990, the offset of the slice that follows the from-date box.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3206, 784, True))
            fromDate = Me.__BuildControltxtFrmDate()
            parser.AddParsedSubObject(fromDate)
            ' 3990 + 324 = 4314, the offset of the slice that follows the to-date box.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3990, 324, True))
            toDate = Me.__BuildControltxtToDate()
            parser.AddParsedSubObject(toDate)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4314, 292, True))
            clinic = Me.__BuildControlcmbClinic()
            parser.AddParsedSubObject(clinic)
            ' Inline literals carry their own text and take no share of the resource. That is why
            ' the slice after the bill block starts at 4606, exactly 4314 + 292, even with these
            ' literals and two selects in between.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width: 12%;"">" & vbCrLf & "                                    " & vbCrLf & "                                     "))
            wiseSelection = Me.__BuildControlcmbWiseSelection()
            parser.AddParsedSubObject(wiseSelection)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width: 16%;"">" & vbCrLf & "                                    "))
            billDiv = Me.__BuildControldivBill()
            parser.AddParsedSubObject(billDiv)
            ' 4606 + 310 = 4916, where the slice after the patient number box begins.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4606, 310, True))
            patientNo = Me.__BuildControltxtPtNo()
            parser.AddParsedSubObject(patientNo)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4916, 358, True))
            serviceNo = Me.__BuildControltxtserviceno()
            parser.AddParsedSubObject(serviceNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </div>" & vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width: 17%;"">" & vbCrLf & "                                    "))
            typeDiv = Me.__BuildControldivType()
            parser.AddParsedSubObject(typeDiv)
            ' 4916 + 358 = 5274, the offset used here, and this slice ends at 5274 + 260 = 5534
            ' just before the search button.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5274, 260, True))
            searchButton = Me.__BuildControlbtnSearch()
            parser.AddParsedSubObject(searchButton)
            ' 5534 + 553 = 6087. The slices just before and just after the Repeater meet with no
            ' gap, because the table header's markup is cut from the start of the resource by the
            ' header template instead.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5534, 553, True))
            resultList = Me.__BuildControlRptApprovResultList()
            parser.AddParsedSubObject(resultList)
            ' 6087 + 381 = 6468. The literals around the cancel-reason panels and the buttons are
            ' inline, so the closing slice starts exactly there.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6087, 381, True))
            cancelReasonDiv = Me.__BuildControldivCancelReason()
            parser.AddParsedSubObject(cancelReasonDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            cancelReasonMasterDiv = Me.__BuildControldivCancelReasonMaster()
            parser.AddParsedSubObject(cancelReasonMasterDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <div style=""float: right;"">" & vbCrLf & "                                " & vbCrLf & vbCrLf & "                                "))
            updateButton = Me.__BuildControlbtnUpdaetResult()
            parser.AddParsedSubObject(updateButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & vbCrLf & "                                "))
            cancelButton = Me.__BuildControlbtnCancel()
            parser.AddParsedSubObject(cancelButton)
            ' 6468 + 480 = 6948, which ends this run of slices. The next offset used anywhere is
            ' the head slice in __BuildControlTree.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6468, 480, True))
        End Sub

        ''' <summary>
        ''' UpdateMode and ChildrenAsTriggers keep their defaults, Always and True, and no triggers
        ''' are declared. The panel therefore refreshes on every asynchronous postback, and a
        ''' postback from any control inside it is handled asynchronously.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim ctrl As New UpdatePanel()
            Me.UpdatePanel1 = ctrl
            ' Almost the whole page sits in this panel's content. Postbacks from controls inside
            ' it refresh only the panel while partial rendering is on.
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control2))
            ctrl.ID = "UpdatePanel1"
            Return ctrl
        End Function

        ''' <summary>
        ''' ScriptManager has to sit inside a server form, and this form is the one container that
        ''' holds both the ScriptManager and the UpdatePanel.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlDischargeRequest() As HtmlForm
            Dim ctrl As New HtmlForm()
            Me.DischargeRequest = ctrl
            ctrl.ID = "DischargeRequest"
            Dim scriptManager As ScriptManager
            Dim updatePanel As UpdatePanel
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            ' The ScriptManager is added before the UpdatePanel because children initialize in the
            ' order they are added. UpdatePanel and UpdateProgress need the ScriptManager to exist
            ' when they initialize.
            scriptManager = Me.__BuildControlScriptManager1()
            parser.AddParsedSubObject(scriptManager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            updatePanel = Me.__BuildControlUpdatePanel1()
            parser.AddParsedSubObject(updatePanel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <!--SummaryDiv""-->" & vbCrLf & "    "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the page's three top-level children in render order: the resource slice that
        ''' renders before the form, the form itself, and the closing body and html tags as an
        ''' inline literal.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As labresult_approvedresultcancelation_aspx)
            ' Culture is set before any control is built. The CurrentCulture conversions in the
            ' row bindings use the culture set here.
            Me.InitializeCulture()
            Dim form As HtmlForm
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' The page head is the last slice, from 6948 for 25238 characters and ending at 32186,
            ' yet it renders first. Offsets follow resource order, not render order.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6948, 25238, True))
            form = Me.__BuildControlDischargeRequest()
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        ''' <summary>
        ''' Runs at the start of each request's processing, before any life-cycle event. The whole
        ''' tree therefore exists before Init, and before posted data is loaded into the controls.
        ''' </summary>
        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' The string resource pointer has to be set before the tree is built, because every
            ' CreateResourceBasedLiteralControl call below cuts its text out of that resource by
            ' offset and length.
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            ' The shared dependency list is attached to each instance after its tree is built. A
            ' change to either listed path then counts as a change to this page.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation for this page. Posted values that look like markup, such
            ' as a cancel reason containing "<b", then raise HttpRequestValidationException.
            Me.Request.ValidateInput()
        End Sub

        ''' <summary>
        ''' Returns the same fixed value for every instance of this page type. ASP.NET uses the
        ''' page's type hash when it validates view state.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -436106174
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
