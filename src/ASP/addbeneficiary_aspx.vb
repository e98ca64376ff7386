' Builds the server control tree for the add-beneficiary page on top of the AddBeneficiary class,
' which binds the source-account list. The constructor reads a shared string resource and
' file-dependency list once per type. FrameworkInitialize then points the page at that resource
' and calls __BuildControlTree, which sets the master page and theme and registers
' __BuildControlContent1 as the content for the CPH_HelpDesk placeholder. That content nests two
' panels: one holds the account, branch, beneficiary and amount inputs with their validators and
' buttons, and the other holds the beneficiary grid. Each control is stored in its inherited field
' as it is built, so the page's own code works with these same instances.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()> _
    Public Class addbeneficiary_aspx
        Inherits Global.AddBeneficiary

        ''' <summary>
        ''' Shared by all instances: the first constructor fills __stringResource and
        ''' __fileDependencies and then sets this flag, so later instances skip that work.
        ''' </summary>
        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/AddBeneficiary.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' An upper bound of 7 gives eight slots, indices 0 to 7: the page, the master
                ' page, two user controls, the code file of each of those three, and the page's
                ' own code file.
                Dim dependencies(7) As String
                dependencies(0) = "~/AddBeneficiary.aspx"
                dependencies(1) = "~/HelpDesk.master"
                dependencies(2) = "~/HelpDesk.master.vb"
                dependencies(3) = "~/UserControls/HorizontalMenu.ascx"
                dependencies(4) = "~/UserControls/HorizontalMenu.ascx.vb"
                dependencies(5) = "~/UserControls/VerticalMenu.ascx"
                dependencies(6) = "~/UserControls/VerticalMenu.ascx.vb"
                dependencies(7) = "~/AddBeneficiary.aspx.vb"
                __fileDependencies = GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' Sits outside the one-time block, so it runs for every page instance, not only the
            ' first.
            Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False turns off name-based wiring of Page_ methods; Page_Load in
        ''' AddBeneficiary still runs because it declares Handles Me.Load.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControluxFromAcc() As DropDownList
            Dim ctrl As New DropDownList()
            ' The field is assigned before any settings, so the uxFromAcc that Page_Load binds is
            ' this exact control.
            uxFromAcc = ctrl
            ' Applies any style sheet skin first, so the properties set on the following lines
            ' override skin values.
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxFromAcc"
            ctrl.Width = New Unit(140.0, UnitType.Pixel)
            ' Page_Load binds session table 1 to this list, so that table needs a
            ' FullAccountNumber column; each item shows and submits the same full account number.
            ctrl.DataValueField = "FullAccountNumber"
            ctrl.DataTextField = "FullAccountNumber"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControluxBalance() As Label
            Dim ctrl As New Label()
            uxBalance = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxBalance"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControluxBranch() As DropDownList
            Dim ctrl As New DropDownList()
            uxBranch = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxBranch"
            ctrl.Width = New Unit(140.0, UnitType.Pixel)
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControluxBeneficiaryAccNo() As TextBox
            Dim ctrl As New TextBox()
            uxBeneficiaryAccNo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxBeneficiaryAccNo"
            ctrl.Width = New Unit(135.0, UnitType.Pixel)
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControluxReqBenAcNo() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            uxReqBenAcNo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxReqBenAcNo"
            ' Only an asterisk appears beside the empty field; no longer message text is set.
            ctrl.ErrorMessage = "*"
            ' Must match the ID given to the beneficiary account text box; renaming either one
            ' alone leaves the validator without a target.
            ctrl.ControlToValidate = "uxBeneficiaryAccNo"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControluxBeneficiaryNm() As TextBox
            Dim ctrl As New TextBox()
            uxBeneficiaryNm = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxBeneficiaryNm"
            ctrl.Width = New Unit(135.0, UnitType.Pixel)
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControluxReqBenNM() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            uxReqBenNM = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxReqBenNM"
            ctrl.ErrorMessage = "*"
            ' Tied to the uxBeneficiaryNm ID in the same way, so the name and the account number
            ' must both have text before Save passes validation.
            ctrl.ControlToValidate = "uxBeneficiaryNm"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControluxAmount() As TextBox
            Dim ctrl As New TextBox()
            uxAmount = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxAmount"
            ctrl.Width = New Unit(135.0, UnitType.Pixel)
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControluxSave() As Button
            Dim ctrl As New Button()
            uxSave = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxSave"
            ctrl.Text = "Save"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControluxCancel() As Button
            Dim ctrl As New Button()
            uxCancel = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxCancel"
            ctrl.Text = "Cancel"
            ' Lets Cancel post back with the required fields empty, while Save keeps the default
            ' and is held back by both validators.
            ctrl.CausesValidation = False
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControluxPanelBeneficiary() As Panel
            Dim ctrl As New Panel()
            uxPanelBeneficiary = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxPanelBeneficiary"
            ctrl.BorderStyle = BorderStyle.Solid
            ctrl.BorderWidth = New Unit(1.0, UnitType.Pixel)
            ' Children are appended in call order, and that order is the order in which the panel
            ' renders them.
            Dim parser As IParserAccessor = ctrl
            ' Markup chunks come from the shared string resource as (offset, length) pairs that
            ' run back to back: 0+292=292, 292+338=630, 630+327=957, 957+403=1360, 1360+358=1718,
            ' 1718+327=2045. Changing one length without shifting the later offsets would cut or
            ' repeat markup.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 292, True))
            parser.AddParsedSubObject(__BuildControluxFromAcc())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(292, 338, True))
            parser.AddParsedSubObject(__BuildControluxBalance())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(630, 327, True))
            parser.AddParsedSubObject(__BuildControluxBranch())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(957, 403, True))
            parser.AddParsedSubObject(__BuildControluxBeneficiaryAccNo())
            ' Whitespace that places the validator's asterisk right after its text box.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(__BuildControluxReqBenAcNo())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1360, 358, True))
            parser.AddParsedSubObject(__BuildControluxBeneficiaryNm())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(__BuildControluxReqBenNM())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1718, 327, True))
            parser.AddParsedSubObject(__BuildControluxAmount())
            ' Closes the amount row and opens the right-aligned row that holds the Save and Cancel
            ' buttons.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                            " & vbCrLf & "                            <tr>" & vbCrLf & "                                <td colspan=""2"" align=""right"">" & vbCrLf & "                                    "))
            parser.AddParsedSubObject(__BuildControluxSave())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    " & vbCrLf & "                                    "))
            parser.AddParsedSubObject(__BuildControluxCancel())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                        </table>" & vbCrLf & "                    "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlNameField() As BoundField
            Dim field As New BoundField()
            ' Data bound to uxBeneficiaryList needs a Name column; the same holds for
            ' BeneficiaryAcc and IFSCCode in the next two fields.
            field.DataField = "Name"
            field.HeaderText = "Name"
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlBeneficiaryAccField() As BoundField
            Dim field As New BoundField()
            field.DataField = "BeneficiaryAcc"
            field.HeaderText = "Beneficiary Account"
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlIFSCCodeField() As BoundField
            Dim field As New BoundField()
            field.DataField = "IFSCCode"
            field.HeaderText = "IFSC Code"
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControlBeneficiaryListColumns(ByVal columns As DataControlFieldCollection)
            columns.Add(__BuildControlNameField())
            columns.Add(__BuildControlBeneficiaryAccField())
            columns.Add(__BuildControlIFSCCodeField())
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControluxBeneficiaryList() As GridView
            Dim ctrl As New GridView()
            uxBeneficiaryList = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxBeneficiaryList"
            ' The fixed columns are added here; the grid's automatic column generation is left as
            ' it is.
            __BuildControlBeneficiaryListColumns(ctrl.Columns)
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControluxPanelBeneficiaryList() As Panel
            Dim ctrl As New Panel()
            uxPanelBeneficiaryList = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxPanelBeneficiaryList"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <table>" & vbCrLf & "                            <tr>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            parser.AddParsedSubObject(__BuildControluxBeneficiaryList())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                        </table>" & vbCrLf & "                    "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControlContent1(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div class=""page_title"">" & vbCrLf & "        Add New Beneficiary</div>" & vbCrLf & "    <div>" & vbCrLf & "        <table>" & vbCrLf & "            <tr>" & vbCrLf & "                <td>" & vbCrLf & "                    "))
            parser.AddParsedSubObject(__BuildControluxPanelBeneficiary())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </td>" & vbCrLf & "            </tr>" & vbCrLf & "            <tr>" & vbCrLf & "                <td>" & vbCrLf & "                    "))
            parser.AddParsedSubObject(__BuildControluxPanelBeneficiaryList())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </td>" & vbCrLf & "            </tr>" & vbCrLf & "        </table>" & vbCrLf & "    </div>" & vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControlTree(ByVal __ctrl As addbeneficiary_aspx)
            ' Set while the tree is built, before the page lifecycle runs, so the master page and
            ' theme apply from the start of the request.
            __ctrl.MasterPageFile = "~/HelpDesk.master"
            __ctrl.Title = "Untitled Page"
            __ctrl.Theme = "bank_theme1"
            InitializeCulture()
            ' The name must match a content placeholder in HelpDesk.master, or this content has
            ' nowhere to render.
            AddContentTemplate("CPH_HelpDesk", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControlContent1)))
            Dim parser As IParserAccessor = __ctrl
            ' Only a line break is added to the page directly; all visible markup goes through the
            ' content template.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' Must come before __BuildControlTree, because the resource-based literals built there
            ' read their text through this pointer.
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            ' Registers the eight paths gathered in the constructor as dependencies of this page.
            AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation, so form, query string and cookie values are checked for
            ' markup when the page reads them.
            Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Overrides Function GetTypeHashCode() As Integer
            Return 1003714687
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class

End Namespace
