' Builds the server-side control tree of the OT booking status report page and connects it to the
' code-behind class it inherits. FrameworkInitialize first points the page at a shared string
' resource. It then calls __BuildControlTree, which adds a slice of leading markup, then the form,
' then the closing tags. The form builder nests the filter panel builder, and that panel builder
' nests the builders for the two date boxes, the theatre list, the detail checkbox and the Show
' button. Each builder stores its control in the matching inherited field, so Page_Load and
' LoadTheatres can read and fill it. The string resource and the file dependency list are shared
' by all instances and are filled once, by the first constructor call.
Namespace ASP
    Public Class theatre_otbookingstatusreport_aspx
        Inherits Global.Theatre_OTBookingStatusReport

        ''' <summary>
        ''' Set by the first constructor run, so later instances skip reading the resource and
        ''' building the dependency list again.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the page's static markup. After FrameworkInitialize sets the pointer,
        ''' CreateResourceBasedLiteralControl calls cut slices of it by offset and length.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped list of the markup path and the code-behind path, added to each instance's
        ''' dependencies in FrameworkInitialize.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/Theatre/OTBookingStatusReport.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' An upper bound of 1 gives two slots: one for the markup file and one for its
                ' code-behind.
                Dim dependencies(1) As String
                dependencies(0) = "~/Theatre/OTBookingStatusReport.aspx"
                dependencies(1) = "~/Theatre/OTBookingStatusReport.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
        End Sub

        ''' <summary>
        ''' False means handlers are not bound by method name. The code-behind's Page_Load runs only
        ''' through its Handles Me.Load clause, so it is not wired a second time.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlscripmanager1() As System.Web.UI.ScriptManager
            Dim ctrl As New System.Web.UI.ScriptManager()
            ' Assigning the inherited field before returning is what lets the code-behind reach
            ' the control; every builder below follows the same pattern.
            scripmanager1 = ctrl
            ctrl.ID = "scripmanager1"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtFrom() As System.Web.UI.HtmlControls.HtmlInputText
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputText()
            txtFrom = ctrl
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "Search")
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
            ' Read-only stops typing, so the value comes from the NewCal picker in ddmmyyyy order.
            ' This matches the dd/MM/yyyy that Page_Load writes and GetBookingStatus parses.
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "")
            ctrl.ID = "txtFrom"
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 100px;")
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("onfocus", "javascript:NewCal('txtFrom','ddmmyyyy')")
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("data-info", "From date of booking")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtTo() As System.Web.UI.HtmlControls.HtmlInputText
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputText()
            txtTo = ctrl
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "Search")
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "")
            ctrl.ID = "txtTo"
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 100px;")
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("onfocus", "javascript:NewCal('txtTo','ddmmyyyy')")
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("data-info", "To date of booking")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlcmbTheatre() As System.Web.UI.HtmlControls.HtmlSelect
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlSelect()
            ' Created with no options; LoadTheatres fills it on the first request.
            cmbTheatre = ctrl
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 180px;")
            ctrl.ID = "cmbTheatre"
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("data-info", "Theatre name")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlchkDetailedReport() As System.Web.UI.HtmlControls.HtmlInputCheckBox
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputCheckBox()
            chkDetailedReport = ctrl
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.ID = "chkDetailedReport"
            ' Starts checked, so a detailed report is requested unless the user clears the box.
            ctrl.Checked = True
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnShow() As System.Web.UI.HtmlControls.HtmlInputButton
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputButton()
            btnShow = ctrl
            ' A plain button does not submit the form. Clicking it only runs the
            ' LoadBookingStatusDetails client function, so no postback reaches Page_Load.
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnShow"
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "NewButton")
            ctrl.Value = "Show"
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("onclick", "LoadBookingStatusDetails();")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlPatinetoutcontainer() As System.Web.UI.HtmlControls.HtmlGenericControl
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("div")
            Patinetoutcontainer = ctrl
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "LGBorder")
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "background-color: rgb(240, 240, 240);width:100%;box-sizing:border-box;padding:6px !important;margin-top:-1px;height:50px;color:Black")
            ctrl.ID = "Patinetoutcontainer"
            Dim parser As System.Web.UI.IParserAccessor = ctrl
            ' Content is added in document order: a resource slice, then each control between
            ' literal fragments that close and open the table cells around it, then a final
            ' resource slice. The slices run back to back, from 0 to 305 here and from 305 to 861
            ' at the end.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 305, True))
            parser.AddParsedSubObject(__BuildControltxtFrom())
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                        <label id=""Label1"">" & vbCrLf & "                        </td>" & vbCrLf & "                        <td>" & vbCrLf & "                            To</label>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(__BuildControltxtTo())
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    </td>" & vbCrLf & "                    <td style=""font-weight: bold"">" & vbCrLf & "                        <label id=""Label7"">" & vbCrLf & "                            Theatre</label>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(__BuildControlcmbTheatre())
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    </td>" & vbCrLf & "                    <td align=""left"" style=""font-weight: bold"">" & vbCrLf & "                        "))
            parser.AddParsedSubObject(__BuildControlchkDetailedReport())
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl("<label" & vbCrLf & "                            id=""lblDetail"" for=""chkDetail"">Detailed Report</label>" & vbCrLf & "                    </td>" & vbCrLf & "                    <td>       "))
            parser.AddParsedSubObject(__BuildControlbtnShow())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(305, 556, True))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlform1() As System.Web.UI.HtmlControls.HtmlForm
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlForm()
            form1 = ctrl
            ctrl.ID = "form1"
            Dim parser As System.Web.UI.IParserAccessor = ctrl
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "      "))
            parser.AddParsedSubObject(__BuildControlscripmanager1())
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "    <div id=""SummaryDiv"" style=""width: 100%; box-sizing: border-box; border-style:solid;padding:2px !important"">" & vbCrLf & "        <div class=""TitleDisplay"">" & vbCrLf & "            OT BOOKING STATUS REPORT" & vbCrLf & "        </div>" & vbCrLf & "        "))
            parser.AddParsedSubObject(__BuildControlPatinetoutcontainer())
            ' Takes 261 characters from offset 861, ending at 1122, which is where the page-level
            ' slice starts.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(861, 261, True))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(__ctrl As theatre_otbookingstatusreport_aspx)
            ' Culture is set before any child control is created.
            InitializeCulture()
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            ' The 9317-character leading slice starting at offset 1122 comes before the form; the
            ' closing body and html tags come after it.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1122, 9317, True))
            parser.AddParsedSubObject(__BuildControlform1())
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' Must come before building the tree, because every resource-based literal reads
            ' through this pointer.
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation, so later reads of form and query values are checked for
            ' markup.
            Me.Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' Fixed value returned for this page type.
            Return 1602433266
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
