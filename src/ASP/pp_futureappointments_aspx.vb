' Builds the control tree for the future-appointments page and turns each appointment row into a
' card. FrameworkInitialize points the page at a shared string resource and then calls
' __BuildControlTree, which nests the form, script manager, progress indicator and update panel.
' The panel's content template holds the patient, doctor and hospital filters, four page-level
' hidden fields, a no-data message, the appointment repeater and two parallel sets of detail
' labels. Static markup between controls comes either from inline literals or from contiguous
' slices of that resource. Each repeater item's DataBinding handlers read columns such as
' Ptd_datetime, Status and RPC_SLNO from the row to fill in text, hidden values, badges and button
' visibility.
Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Partial Public Class pp_futureappointments_aspx
        Inherits Global.PPortal_FutureAppointments
        Implements System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Shared by every instance of the page. The first constructor sets it after loading the
        ''' two shared objects below, so later constructors skip reading the resource and building
        ''' the dependency list again.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the page's static markup as one resource. FrameworkInitialize hands it to
        ''' SetStringResourcePointer so that CreateResourceBasedLiteralControl can cut slices out of
        ''' it by offset and length.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped list of the markup file and its code-behind path. It is added to each instance
        ''' in FrameworkInitialize so the page depends on both files.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            ' Set before any control is built, because relative URLs such as ../img/nophoto.png
            ' are resolved against this path's folder.
            Me.AppRelativeVirtualPath = "~/PP/FutureAppointments.aspx"
            ' Only the first instance pays for reading the resource and building the dependency
            ' array. The flag is assigned last, after both shared objects are in place.
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' New String(1) declares the upper bound rather than the length, so the array has
                ' exactly two slots: the .aspx file and its .vb code-behind.
                Dim dependencies As String() = New String(1) {}
                dependencies(0) = "~/PP/FutureAppointments.aspx"
                dependencies(1) = "~/PP/FutureAppointments.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' Sets the current request's timeout in seconds. It sits outside the first-instance
            ' block because it belongs to each request, not to shared state, so it runs on every
            ' construction.
            Me.Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False turns off name-based wiring of handlers such as Page_Load. Any
        ''' code-behind handler must be attached with a Handles clause or AddHandler to run at all.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' The script manager is added to the form ahead of the progress control and the update
        ''' panel, which both need a ScriptManager that appears before them in the tree to run
        ''' partial-page postbacks.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim ctrl As ScriptManager = New ScriptManager()
            ' The protected field is assigned before the control is returned so code-behind can
            ' reach it by name. Every builder that stores a field follows this same pattern.
            Me.ScriptManager1 = ctrl
            ctrl.ID = "ScriptManager1"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl("                    " & vbCrLf & "            <div class=""divLoadStatus"" style=""top: 40px"">" & vbCrLf & "                Loading..." & vbCrLf & "            </div>               " & vbCrLf & "        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdateProgress1() As UpdateProgress
            Dim ctrl As UpdateProgress = New UpdateProgress()
            Me.UpdateProgress1 = ctrl
            ' This stores only a delegate to __BuildControl__control2. The progress control
            ' instantiates the template itself when it builds its children.
            ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control2))
            ctrl.ID = "UpdateProgress1"
            ' Ties the indicator to UpdatePanel1, so only postbacks raised from that panel show
            ' the Loading block.
            ctrl.AssociatedUpdatePanelID = "UpdatePanel1"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlcmbPatient() As DropDownList
            Dim ctrl As DropDownList = New DropDownList()
            Me.cmbPatient = ctrl
            ctrl.TemplateControl = Me
            ' Applies the page's style-sheet theme skin for DropDownList, if one exists, before
            ' the ID and attributes below are set.
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "cmbPatient"
            ' Written through IAttributeAccessor as a raw HTML attribute rather than through the
            ' CssClass property.
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "input_option")
            ' Every selection change posts the form back. Because the list sits inside
            ' UpdatePanel1's template, that postback runs as a partial update of the panel.
            ctrl.AutoPostBack = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlcmbDoctor() As DropDownList
            Dim ctrl As DropDownList = New DropDownList()
            Me.cmbDoctor = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "cmbDoctor"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "input_option")
            ' Same setup as cmbPatient: a change of doctor also posts back through the panel.
            ctrl.AutoPostBack = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlcmbHospital() As DropDownList
            Dim ctrl As DropDownList = New DropDownList()
            Me.cmbHospital = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "cmbHospital"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "input_option")
            ctrl.AutoPostBack = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivHospital() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            ' Keeping the hospital filter in its own server-side div gives one control that shows
            ' or hides the whole label-and-list block.
            Me.divHospital = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "option_box")
            ctrl.ID = "divHospital"
            Dim hospitalList As DropDownList
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            ' Children render in the order they are added: the label paragraph, then the list,
            ' then trailing whitespace.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <p>" & vbCrLf & "                            Hospital" & vbCrLf & "                        </p>" & vbCrLf & "                        "))
            hospitalList = Me.__BuildControlcmbHospital()
            parser.AddParsedSubObject(hospitalList)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidbkslno() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ' Page-level hidden inputs round-trip their Value through the posted form, so a value
            ' written to one on the client or the server comes back on the next postback.
            Me.hidbkslno = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' The same ID is reused inside each repeater item by __BuildControl__control7.
            ' RepeaterItem is a naming container, so the IDs never collide, and the hidbkslno
            ' field always refers to this page-level input.
            ctrl.ID = "hidbkslno"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidsessioncode() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ' Page-level counterpart of the per-card hidsessioncode input. Only this one is stored
            ' in a field.
            Me.hidsessioncode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidsessioncode"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidToken() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ' Page-level counterpart of the per-card hidToken input. Only this one is stored in a
            ' field.
            Me.hidToken = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidToken"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidPatientNumber() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ' No per-card input shares this ID. The cards carry their patient number in hidptno
            ' instead.
            Me.hidPatientNumber = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidPatientNumber"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivNoData() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            ' Its visibility is not tied to the repeater's row count here. The message renders
            ' unless this div's Visible property is set to False.
            Me.divNoData = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divNoData"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: center;font-size: 16px;color: gray;")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl("No future appointments!"))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control4(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl("                             " & vbCrLf & "                            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As DataBoundLiteralControl
            ' A DataBoundLiteralControl renders its static and bound parts alternately: static 0,
            ' bound 0, static 1. Here that is the card opening and the App Date label, then the
            ' date, then whitespace. Each use in this file passes one more static part than bound
            ' parts.
            Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                               <div class=""ViewCard"">" & vbCrLf & "                         <div class=""Item"">" & vbCrLf & "                                <div class=""ItemLabel"">" & vbCrLf & "                                    App Date" & vbCrLf & "                                </div>" & vbCrLf & "                                <div class=""ItemValue"">" & vbCrLf & "                                    ")
            ctrl.SetStaticString(1, vbCrLf & "                                    ")
            ' The bound slot stays empty until the repeater's DataBind raises DataBinding for this
            ' item.
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control6
            Return ctrl
        End Function

        ''' <summary>
        ''' DataBinder.Eval with a format string returns an empty string for a null or DBNull value,
        ''' so a row without Ptd_datetime shows a blank date. The slash in dd/MM/yyyy is replaced by
        ''' the current culture's date separator.
        ''' </summary>
        Public Sub __DataBind__control6(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            ' BindingContainer is the RepeaterItem that holds the literal. The cast assumes the
            ' control is built only inside rptList's item template.
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, Convert.ToString(DataBinder.Eval(container.DataItem, "Ptd_datetime", "{0:dd/MM/yyyy}"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ' Carries the row's BK_SLNO inside each card. It is never stored in a field, so
            ' code-behind can reach it only through FindControl on a RepeaterItem.
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidbkslno"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control7
            Return ctrl
        End Function

        Public Sub __DataBinding__control7(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' DataItem("BK_SLNO") is a late-bound default-property call, so each row object must
            ' accept a column name as its indexer. Convert.ToString turns DBNull into an empty
            ' string.
            target.Value = Convert.ToString(container.DataItem("BK_SLNO"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As DataBoundLiteralControl
            ' Bound slot 0 holds the time and slot 1 the session name. They sit between the App
            ' Time and Session label markup, which comes from static parts 0 and 1.
            Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(3, 2)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                </div>" & vbCrLf & "                            </div>" & vbCrLf & "                          <div class=""Item clsAppTime"" >" & vbCrLf & "                                <div class=""ItemLabel"">" & vbCrLf & "                                    App Time" & vbCrLf & "                                </div>" & vbCrLf & "                                <div class=""ItemValue"">" & vbCrLf & "                                   ")
            ctrl.SetStaticString(1, vbCrLf & "                                </div>" & vbCrLf & "                            </div>" & vbCrLf & vbCrLf & "                             <div class=""Item"">" & vbCrLf & "                                <div class=""ItemLabel"">" & vbCrLf & "                                    Session" & vbCrLf & "                                </div>" & vbCrLf & "                                <div class=""ItemValue"">" & vbCrLf & "                                  ")
            ctrl.SetStaticString(2, vbCrLf & "                               ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control8
            Return ctrl
        End Function

        Public Sub __DataBind__control8(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' hh is the two-digit 12-hour clock and tt the current culture's AM/PM designator, so
            ' 14:05 becomes 02:05 followed by the PM designator. Under a culture with an empty
            ' designator, only 02:05 is printed.
            target.SetDataBoundString(0, Convert.ToString(DataBinder.Eval(container.DataItem, "Ptd_datetime", "{0:hh:mm tt}"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, Convert.ToString(container.DataItem("SESSIONNAME"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' Per-card copy of SESSIONCODE. As with the booking serial, the naming container keeps
            ' this ID separate from the page-level input.
            ctrl.ID = "hidsessioncode"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control9
            Return ctrl
        End Function

        Public Sub __DataBinding__control9(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' A missing SESSIONCODE yields an empty Value, because Convert.ToString maps DBNull to
            ' an empty string.
            target.Value = Convert.ToString(container.DataItem("SESSIONCODE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' Holds the same TOKEN column that __BuildControl__control11 prints, so the hidden
            ' value and the visible token always match for a row.
            ctrl.ID = "hidToken"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control10
            Return ctrl
        End Function

        Public Sub __DataBinding__control10(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("TOKEN"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As DataBoundLiteralControl
            ' Three bound slots (token, doctor name and patient name) sit between four static
            ' parts carrying the Token, Doctor and Patient Name label markup.
            Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(4, 3)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                </div>" & vbCrLf & "                            </div>" & vbCrLf & vbCrLf & "                             <div class=""Item"">" & vbCrLf & "                                <div class=""ItemLabel"">" & vbCrLf & "                                    Token" & vbCrLf & "                                </div>" & vbCrLf & "                                <div class=""ItemValue"">" & vbCrLf & "                                   ")
            ' DOC_NAME is printed right after a fixed Dr. prefix in this static part, so a name
            ' stored with its own title would show the title twice.
            ctrl.SetStaticString(1, vbCrLf & "                                </div>" & vbCrLf & "                            </div>" & vbCrLf & vbCrLf & "                             <div class=""Item"">" & vbCrLf & "                                <div class=""ItemLabel"">" & vbCrLf & "                                    Doctor" & vbCrLf & "                                </div>" & vbCrLf & "                                <div class=""ItemValue"">" & vbCrLf & "                                   Dr." & vbCrLf & "                                ")
            ctrl.SetStaticString(2, vbCrLf & "                                </div>" & vbCrLf & "                            </div>" & vbCrLf & "                            <div class=""Item"">" & vbCrLf & "                                <div class=""ItemLabel"">" & vbCrLf & "                                    Patient Name" & vbCrLf & "                                </div>" & vbCrLf & "                                <div class=""ItemValue"">" & vbCrLf & "                                 ")
            ctrl.SetStaticString(3, vbCrLf & "                                  ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control11
            Return ctrl
        End Function

        Public Sub __DataBind__control11(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Each value is written into the HTML as it stands, with no encoding added in this
            ' method.
            target.SetDataBoundString(0, Convert.ToString(container.DataItem("TOKEN"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, Convert.ToString(container.DataItem("DOC_NAME"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(2, Convert.ToString(container.DataItem("PatientName"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' The per-card patient number uses the ID hidptno, while the page-level field is
            ' hidPatientNumber, so the two are reached by different names.
            ctrl.ID = "hidptno"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control12
            Return ctrl
        End Function

        Public Sub __DataBinding__control12(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("PT_NO"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As DataBoundLiteralControl
            ' Five bound slots each hold either a badge span or an empty string. Slots 0 to 3 each
            ' test Status against one exact value, so at most one of them is non-empty per row.
            ' Slot 4 depends only on RPC_SLNO and can appear alongside them.
            Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(6, 5)
            ctrl.TemplateControl = Me
            ' The static parts first close the Patient Name item, then open CardFooter and its
            ' first ItemValue column, which holds the badges and the Cancel button.
            ctrl.SetStaticString(0, vbCrLf & "                                </div>" & vbCrLf & "                            </div>                      " & vbCrLf & "                             <div class=""CardFooter"">&nbsp;" & vbCrLf & "                                 <div class=""ItemValue"">" & vbCrLf & "                                   ")
            ctrl.SetStaticString(1, vbCrLf & "                                        ")
            ctrl.SetStaticString(2, vbCrLf & "                                        ")
            ctrl.SetStaticString(3, vbCrLf & "                                        ")
            ctrl.SetStaticString(4, vbCrLf & "                                        ")
            ctrl.SetStaticString(5, vbCrLf & "                                </div>" & vbCrLf & "                                 <div class=""ItemValue""  style=""float:right;"">" & vbCrLf & "                                 ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control13
            Return ctrl
        End Function

        Public Sub __DataBind__control13(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' A row whose Status is Pending is shown with the label Confirmed. A Status outside
            ' the four tested values produces no status badge at all.
            target.SetDataBoundString(0, Convert.ToString(If(container.DataItem("Status") = "Pending", "<span class='Legend LGBorder Pending'><b>Confirmed</b></span>", ""), CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, Convert.ToString(If(container.DataItem("Status") = "Cancelled", "<span class='Legend LGBorder Cancel'><b>Cancelled</b></span>", ""), CultureInfo.CurrentCulture))
            target.SetDataBoundString(2, Convert.ToString(If(container.DataItem("Status") = "Not Visited", "<span class='Legend LGBorder Present'><b>Not Visited</b></span>", ""), CultureInfo.CurrentCulture))
            target.SetDataBoundString(3, Convert.ToString(If(container.DataItem("Status") = "Visited", "<span class='Legend LGBorder Visit'><b>Visited</b></span>", ""), CultureInfo.CurrentCulture))
            ' The P badge appears for any RPC_SLNO other than exactly N, for example 17 or an
            ' empty string.
            target.SetDataBoundString(4, Convert.ToString(If(container.DataItem("RPC_SLNO") <> "N", "<span class='Legend LGBorder Present'><b>P</b></span>", ""), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "ActionButton cancel")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "")
            ' A plain server div with no server click handler attached in this file. Any action on
            ' it has to come from elsewhere, such as client script.
            ctrl.ID = "btnupdatecontact"
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            Cancel &nbsp;<img src=""img/No.png"" width=""24"" alt="""" />" & vbCrLf & "                                        "))
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control14
            Return ctrl
        End Function

        Public Sub __DataBinding__control14(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlGenericControl = CType(sender, HtmlGenericControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' The test yields the text false or true, which CBool then parses. With Status Pending
            ' and RPC_SLNO N, all three tests are false, so the div is visible. With Visited, or
            ' with Pending and RPC_SLNO 12, it is hidden. Or evaluates all three comparisons, and
            ' a hidden div is not rendered at all.
            target.Visible = CBool(If(CBool(container.DataItem("Status") = "Cancelled" Or container.DataItem("Status") = "Visited" Or container.DataItem("RPC_SLNO") <> "N"), "false", "true"))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "ActionButton")
            ' Each card gets its own btnPrint; the RepeaterItem naming container keeps the IDs
            ' distinct.
            ctrl.ID = "btnPrint"
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            Print" & vbCrLf & "                                    <img src=""img/print.png"" alt="""" width=""24"">" & vbCrLf & "                                        "))
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control15
            Return ctrl
        End Function

        Public Sub __DataBinding__control15(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlGenericControl = CType(sender, HtmlGenericControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' The booking serial and LH_CODE are written as data-serailno and data-hopital
            ' attributes. Anything that reads them must use those exact spellings.
            CType(target, IAttributeAccessor).SetAttribute("data-serailno", Convert.ToString(container.DataItem("BK_SLNO"), CultureInfo.CurrentCulture))
            CType(target, IAttributeAccessor).SetAttribute("data-hopital", Convert.ToString(container.DataItem("LH_CODE"), CultureInfo.CurrentCulture))
            ' Print stays visible for every status except Cancelled, including Visited rows that
            ' have lost their Cancel button.
            target.Visible = CBool(If(container.DataItem("Status") = "Cancelled", "false", "true"))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control5(ByVal __ctrl As Control)
            Dim dateLiteral As DataBoundLiteralControl = Me.__BuildControl__control6()
            Dim printButton As HtmlGenericControl
            Dim bookingHidden As HtmlInputHidden
            Dim timeLiteral As DataBoundLiteralControl
            Dim sessionHidden As HtmlInputHidden
            Dim tokenHidden As HtmlInputHidden
            Dim detailLiteral As DataBoundLiteralControl
            Dim patientHidden As HtmlInputHidden
            Dim statusLiteral As DataBoundLiteralControl
            Dim cancelButton As HtmlGenericControl
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(dateLiteral)
            bookingHidden = Me.__BuildControl__control7()
            parser.AddParsedSubObject(bookingHidden)
            timeLiteral = Me.__BuildControl__control8()
            parser.AddParsedSubObject(timeLiteral)
            sessionHidden = Me.__BuildControl__control9()
            parser.AddParsedSubObject(sessionHidden)
            ' Whitespace only; it separates the session hidden input from the token hidden input.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                               "))
            tokenHidden = Me.__BuildControl__control10()
            parser.AddParsedSubObject(tokenHidden)
            detailLiteral = Me.__BuildControl__control11()
            parser.AddParsedSubObject(detailLiteral)
            patientHidden = Me.__BuildControl__control12()
            parser.AddParsedSubObject(patientHidden)
            statusLiteral = Me.__BuildControl__control13()
            parser.AddParsedSubObject(statusLiteral)
            cancelButton = Me.__BuildControl__control14()
            parser.AddParsedSubObject(cancelButton)
            ' Closes the badge-and-Cancel column and opens the right-floated column that holds
            ' Print.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </div> " & vbCrLf & "                                <div class=""ItemValue"" style=""float:right;"">" & vbCrLf & "                                "))
            printButton = Me.__BuildControl__control15()
            parser.AddParsedSubObject(printButton)
            ' Closes the Print column, CardFooter and the ViewCard div opened by the first bound
            ' literal.
            parser.AddParsedSubObject(New LiteralControl("   " & vbCrLf & "                                </div> " & vbCrLf & "                            </div>" & vbCrLf & "                        </div>                             " & vbCrLf & "                            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control16(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl("                                " & vbCrLf & "                            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlrptList() As Repeater
            ' rptList renders nothing until DataBind is called on it. At that point each row runs
            ' the item template and then its DataBinding handlers.
            Dim ctrl As Repeater = New Repeater()
            Me.rptList = ctrl
            ctrl.TemplateControl = Me
            ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control4))
            ' No alternating template is set, so every row, odd or even, uses this item template.
            ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control5))
            ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control16))
            ctrl.ID = "rptList"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlimgPhot() As HtmlImage
            Dim ctrl As HtmlImage = New HtmlImage()
            ' The Src path is resolved against the page's folder ~/PP/, so ../img/nophoto.png
            ' points to ~/img/nophoto.png. The card icons use plain img/No.png markup, which the
            ' browser resolves relative to the page URL instead.
            Me.imgPhot = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "imgPhot"
            ctrl.Src = "../img/nophoto.png"
            ctrl.Alt = ""
            ' Rendered as a width attribute of 100 pixels. The image height is left to the
            ' browser.
            ctrl.Width = 100
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblAppPatient() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblAppPatient = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "lblAppPatient"
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblAppDoctor() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblAppDoctor = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "lblAppDoctor"
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblAppSpeciality() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblAppSpeciality = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "lblAppSpeciality"
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblAppDate() As HtmlGenericControl
            ' A span with no children, so it renders empty until its content is assigned.
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.lblAppDate = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "lblAppDate"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblAppTime() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.lblAppTime = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "lblAppTime"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlimgConfphoto() As HtmlImage
            Dim ctrl As HtmlImage = New HtmlImage()
            ' Same default picture and width as imgPhot, for the second detail block.
            Me.imgConfphoto = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "imgConfphoto"
            ctrl.Src = "../img/nophoto.png"
            ctrl.Alt = ""
            ctrl.Width = 100
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblConfptname() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblConfptname = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "lblConfptname"
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblConfdoc() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblConfdoc = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "lblConfdoc"
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblConfspeciality() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblConfspeciality = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "lblConfspeciality"
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlspnConfappDate() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.spnConfappDate = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "spnConfappDate"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlspnConSlottime() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.spnConSlottime = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "spnConSlottime"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtndummy() As HtmlInputButton
            ' Hidden with display:none, so it never shows on screen but still renders with its
            ' client ID. No server handler is attached to it in this file.
            Dim ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btndummy = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btndummy"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtndummy1() As HtmlInputButton
            Dim ctrl As HtmlInputButton = New HtmlInputButton()
            ' A second hidden button built the same way as btndummy.
            Me.btndummy1 = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btndummy1"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control3(ByVal __ctrl As Control)
            Dim patientList As DropDownList
            Dim photoImage As HtmlImage
            Dim appPatientLabel, appDoctorLabel, appSpecialityLabel, appDateSpan, appTimeSpan As HtmlGenericControl
            Dim confPhotoImage As HtmlImage
            Dim confPatientLabel, confDoctorLabel, confSpecialityLabel As HtmlGenericControl
            Dim doctorList As DropDownList
            Dim confDateSpan, confSlotSpan As HtmlGenericControl
            Dim dummyButton, dummyButton1 As HtmlInputButton
            Dim hospitalDiv As HtmlGenericControl
            Dim bookingHidden, sessionHidden, tokenHidden, patientNumberHidden As HtmlInputHidden
            Dim noDataDiv As HtmlGenericControl
            Dim appointmentList As Repeater
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' Offsets and lengths are character positions in the shared resource. The third
            ' argument states that the slice is ASCII-only text.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 261, True))
            patientList = Me.__BuildControlcmbPatient()
            parser.AddParsedSubObject(patientList)
            ' Closes the patient filter box and opens the Doctor box, ready for cmbDoctor.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    <!--option_box-->" & vbCrLf & "                    <div class=""option_box"">" & vbCrLf & "                        <p>" & vbCrLf & "                            Doctor" & vbCrLf & "                        </p>" & vbCrLf & "                        "))
            doctorList = Me.__BuildControlcmbDoctor()
            parser.AddParsedSubObject(doctorList)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    "))
            hospitalDiv = Me.__BuildControldivHospital()
            parser.AddParsedSubObject(hospitalDiv)
            ' Starts at 261, right where the first slice ended, and is followed by the four
            ' page-level hidden inputs.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(261, 314, True))
            bookingHidden = Me.__BuildControlhidbkslno()
            parser.AddParsedSubObject(bookingHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            sessionHidden = Me.__BuildControlhidsessioncode()
            parser.AddParsedSubObject(sessionHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            tokenHidden = Me.__BuildControlhidToken()
            parser.AddParsedSubObject(tokenHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            patientNumberHidden = Me.__BuildControlhidPatientNumber()
            parser.AddParsedSubObject(patientNumberHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                    <div class=""CardContainer"">" & vbCrLf & "                        "))
            noDataDiv = Me.__BuildControldivNoData()
            ' The no-data div is added before the repeater, so when both render, the message
            ' appears above the cards.
            parser.AddParsedSubObject(noDataDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            appointmentList = Me.__BuildControlrptList()
            parser.AddParsedSubObject(appointmentList)
            ' Starts at 575 (261 + 314) and separates the card list from the first detail block's
            ' photo.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(575, 377, True))
            photoImage = Me.__BuildControlimgPhot()
            parser.AddParsedSubObject(photoImage)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(952, 374, True))
            appPatientLabel = Me.__BuildControllblAppPatient()
            parser.AddParsedSubObject(appPatientLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1326, 444, True))
            appDoctorLabel = Me.__BuildControllblAppDoctor()
            parser.AddParsedSubObject(appDoctorLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </p>" & vbCrLf & "                        </div>" & vbCrLf & "                        <div class=""dp_text"">" & vbCrLf & "                            <p>" & vbCrLf & "                                "))
            appSpecialityLabel = Me.__BuildControllblAppSpeciality()
            parser.AddParsedSubObject(appSpecialityLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1770, 342, True))
            appDateSpan = Me.__BuildControllblAppDate()
            parser.AddParsedSubObject(appDateSpan)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2112, 276, True))
            appTimeSpan = Me.__BuildControllblAppTime()
            parser.AddParsedSubObject(appTimeSpan)
            ' The largest slice in the panel, 1368 characters from 2388 to 3756, lies between the
            ' two detail blocks.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2388, 1368, True))
            confPhotoImage = Me.__BuildControlimgConfphoto()
            parser.AddParsedSubObject(confPhotoImage)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3756, 374, True))
            confPatientLabel = Me.__BuildControllblConfptname()
            parser.AddParsedSubObject(confPatientLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4130, 444, True))
            confDoctorLabel = Me.__BuildControllblConfdoc()
            parser.AddParsedSubObject(confDoctorLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </p>" & vbCrLf & "                        </div>" & vbCrLf & "                        <div class=""dp_text"">" & vbCrLf & "                            <p>" & vbCrLf & "                                "))
            confSpecialityLabel = Me.__BuildControllblConfspeciality()
            parser.AddParsedSubObject(confSpecialityLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4574, 342, True))
            confDateSpan = Me.__BuildControlspnConfappDate()
            parser.AddParsedSubObject(confDateSpan)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4916, 276, True))
            confSlotSpan = Me.__BuildControlspnConSlottime()
            parser.AddParsedSubObject(confSlotSpan)
            ' The last slice in the panel ends at 6072 and is followed by the two hidden buttons.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5192, 880, True))
            dummyButton = Me.__BuildControlbtndummy()
            parser.AddParsedSubObject(dummyButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            dummyButton1 = Me.__BuildControlbtndummy1()
            parser.AddParsedSubObject(dummyButton1)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim ctrl As UpdatePanel = New UpdatePanel()
            Me.UpdatePanel1 = ctrl
            ' Only a delegate is stored here. The panel instantiates __BuildControl__control3 into
            ' its content container when it builds its children.
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control3))
            ctrl.ID = "UpdatePanel1"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlfrmFutureAppointments() As HtmlForm
            ' The single server form. The script manager, progress indicator and panel are added
            ' in that order so the ScriptManager precedes both controls that need it.
            Dim ctrl As HtmlForm = New HtmlForm()
            Me.frmFutureAppointments = ctrl
            ctrl.ID = "frmFutureAppointments"
            Dim scriptManager As ScriptManager
            Dim progress As UpdateProgress
            Dim panel As UpdatePanel
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            scriptManager = Me.__BuildControlScriptManager1()
            parser.AddParsedSubObject(scriptManager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            progress = Me.__BuildControlUpdateProgress1()
            parser.AddParsedSubObject(progress)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            panel = Me.__BuildControlUpdatePanel1()
            parser.AddParsedSubObject(panel)
            ' Closes the form content after the panel with a static comment marker and whitespace.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "        <!--confirmation_popup-->" & vbCrLf & "    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As pp_futureappointments_aspx)
            ' InitializeCulture runs before any control is built, so any culture it sets is
            ' already in place when cards later format their date and time.
            Me.InitializeCulture()
            Dim form As HtmlForm
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' The slice at 6072, 3897 characters long and ending at 9969, holds the markup before
            ' the form. The closing body and html tags come from an inline literal instead.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6072, 3897, True))
            form = Me.__BuildControlfrmFutureAppointments()
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' The pointer must be set before __BuildControlTree, because every
            ' CreateResourceBasedLiteralControl call reads from it. Swapping these two lines would
            ' leave the slices with no resource to read.
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            ' Adds the shared dependency list built by the first constructor to this instance.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation for form, query-string and cookie values. The check runs
            ' when each collection is first read.
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' Returns the same constant on every call; the value is not derived from any field at
            ' run time.
            Return 309696990
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            ' Hands the request to the base handler, which runs the page lifecycle:
            ' FrameworkInitialize first, then init, load, binding and rendering.
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
