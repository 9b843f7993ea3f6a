' Builds the complete control tree of a settings page in code: the HTML head, then one server form
' holding a script manager and an update panel. The panel's template lays out outlet, pharmacy,
' counter, intake and output drop-downs, a series of option checkboxes, an hours box and a save
' button. FrameworkInitialize drives the build: it points the page at a shared string resource,
' then __BuildControlTree calls the head and form builders, and these call the smaller per-control
' builders in document order, placing each control between literal markup. Each builder also
' stores its control in the matching page member, so code that reads those members works on the
' instance that is rendered. The string resource and the dependency list are loaded by the first
' instance to be constructed and reused by every later one.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    ''' <summary>
    ''' Page class served for ~/NS/NSSettings.aspx. It inherits its members and behaviour from
    ''' NS_NSSettings and adds only the construction of the markup. Because it implements
    ''' IRequiresSessionState, ASP.NET gives each request it handles read and write access to
    ''' session state.
    ''' </summary>
    Public Class ns_nssettings_aspx
        Inherits NS_NSSettings
        Implements System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Set to True by the constructor only after both shared fields below have been assigned.
        ''' While it is False, each new instance loads them again.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Handle to the page's string resource block. FrameworkInitialize passes it to
        ''' SetStringResourcePointer, so each later CreateResourceBasedLiteralControl call can cut a
        ''' piece of markup out of the block by offset and length.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped list of the .aspx and .vb paths this page depends on. FrameworkInitialize
        ''' registers it with ASP.NET's dependency tracking on every request.
        ''' </summary>
        Private Shared __fileDependencies As Object

        ''' <summary>
        ''' Runs once per page object, and ASP.NET creates a new one for each request. The virtual
        ''' path is therefore set every time, while reading the resource and wrapping the
        ''' dependencies happen only while __initialized is still False.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Sub New()
            ' App-relative path of the markup this class serves. Relative URLs such as
            ' ../Img/favicon.ico resolve against its folder, ~/NS/.
            Me.AppRelativeVirtualPath = "~/NS/NSSettings.aspx"
            ' If ReadStringResource or GetWrappedFileDependencies throws, the flag is never set,
            ' so the next instance repeats the whole block instead of keeping half-filled shared
            ' fields.
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' Dim dependencies(1) gives an upper bound of 1, so the array has exactly two
                ' slots, 0 and 1, one for each file.
                Dim dependencies(1) As String
                dependencies(0) = "~/NS/NSSettings.aspx"
                dependencies(1) = "~/NS/NSSettings.aspx.vb"
                ' The two paths are wrapped into one object that AddWrappedFileDependencies
                ' accepts in FrameworkInitialize.
                __fileDependencies = GetWrappedFileDependencies(dependencies)
                ' Set last, so a True value always means both shared fields above have already
                ' been assigned by this block.
                __initialized = True
            End If
        End Sub

        ''' <summary>
        ''' Returning False turns off auto event wiring. Methods named like Page_Load are not bound
        ''' to page events by name, so any handler the page relies on has to be attached explicitly,
        ''' for example with Handles.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Builds the &lt;title&gt; element. Its only child is the literal title text, and the
        ''' trailing CRLF and spaces are kept exactly as they appear in the markup.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlTitle() As HtmlTitle
            Dim pageTitle As New HtmlTitle()
            ' Children are added through IParserAccessor.AddParsedSubObject, the same entry point
            ' the page parser uses, so the title takes the literal as its text content.
            Dim parser As IParserAccessor = pageTitle
            parser.AddParsedSubObject(New LiteralControl("Ellíder NS :: Settings >> Easy to Use Web EMR for your clinical requirements." & vbCrLf & "    "))
            Return pageTitle
        End Function

        ''' <summary>
        ''' Favicon link. HtmlLink has a typed Href but no rel property, so rel goes in as a raw
        ''' attribute through IAttributeAccessor.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlFaviconLink() As HtmlLink
            Dim link As New HtmlLink()
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "shortcut icon")
            ' From the page folder ~/NS/, the ../ step climbs one level, so this points at
            ' ~/Img/favicon.ico.
            link.Href = "../Img/favicon.ico"
            Return link
        End Function

        ''' <summary>
        ''' Main stylesheet. From ~/NS/ its href resolves to ~/css/EMRStyle.css. It is added to the
        ''' head before the patient-record sheet.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlStyleLink() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRStyle.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        ''' <summary>
        ''' Patient-record stylesheet, added after EMRStyle.css. Where rules in the two sheets have
        ''' equal specificity, the rule in this later sheet wins.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlPatientRecordLink() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../CSS/EMRPatientRecord.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        ''' <summary>
        ''' jQuery UI theme stylesheet. It has no type attribute, which browsers accept for a link
        ''' with rel stylesheet. It is the last stylesheet in the head, so it is applied after both
        ''' site sheets.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlJQueryUILink() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return link
        End Function

        ''' <summary>
        ''' Assembles the head in a fixed order: title, favicon, the three stylesheets, then one
        ''' resource literal. Because the resource text comes last, anything in it is parsed after
        ''' all the links.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlHead() As HtmlHead
            ' HtmlHead with the tag name head. Once it is in the page tree it becomes Page.Header,
            ' through which Page.Title and header style registration work.
            Dim head As New HtmlHead("head")
            Dim pageTitle As HtmlTitle = __BuildControlTitle()
            Dim parser As IParserAccessor = head
            parser.AddParsedSubObject(pageTitle)
            Dim faviconLink As HtmlLink = __BuildControlFaviconLink()
            parser.AddParsedSubObject(faviconLink)
            Dim styleLink As HtmlLink = __BuildControlStyleLink()
            parser.AddParsedSubObject(styleLink)
            Dim patientRecordLink As HtmlLink = __BuildControlPatientRecordLink()
            parser.AddParsedSubObject(patientRecordLink)
            Dim jqueryUILink As HtmlLink = __BuildControlJQueryUILink()
            parser.AddParsedSubObject(jqueryUILink)
            ' Literal cut from the string resource at offset 0 with length 8655; True marks the
            ' text as ASCII-only. The first resource slice in the settings template starts at
            ' 8655, so the slices lie end to end in the block.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 8655, True))
            Return head
        End Function

        ''' <summary>
        ''' Builds the ScriptManager that the update panel depends on. The form builder adds it to
        ''' the tree before the panel.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim manager As New ScriptManager()
            ' The member is assigned before ID is set, so ScriptManager1 already refers to this
            ' instance while the builder finishes configuring it.
            ScriptManager1 = manager
            manager.ID = "ScriptManager1"
            Return manager
        End Function

        ''' <summary>
        ''' Placeholder entry for DdlOutLet. Only Text is set, so ListItem.Value falls back to the
        ''' text, and a post that leaves the placeholder selected sends "--Select--" as the value.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlOutLetSelectItem() As ListItem
            Dim item As New ListItem()
            item.Text = "--Select--"
            Return item
        End Function

        ''' <summary>
        ''' Seeds the list with the placeholder alone, so the list this builder produces holds
        ''' exactly one item.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControlDdlOutLetItems(items As ListItemCollection)
            Dim selectItem As ListItem = __BuildControlDdlOutLetSelectItem()
            items.Add(selectItem)
        End Sub

        ''' <summary>
        ''' Builds the outlet drop-down that sits inside the General Settings heading. It is floated
        ''' right at 20% width and carries the classes chooseCombo and Mandatory.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlOutLet() As DropDownList
            Dim list As New DropDownList()
            ' Each builder first stores its control in the matching member, which this class does
            ' not declare and so takes from NS_NSSettings. Code that reads DdlOutLet then sees the
            ' same instance that is rendered. If a builder ran twice, the member would be
            ' repointed at the newer control.
            DdlOutLet = list
            ' TemplateControl = Me ties the control to this page for URL resolution and other
            ' template lookups. Controls made inside the update panel template sit under the panel
            ' rather than directly under the page.
            list.TemplateControl = Me
            ' Applies any matching skin from the page's StyleSheetTheme. It runs before ID and
            ' attributes are set, so values written afterwards override what the skin supplied.
            list.ApplyStyleSheetSkin(Me)
            list.ID = "DdlOutLet"
            ' Raw HTML attribute set through IAttributeAccessor and rendered as written. The
            ' list's look comes from these class names rather than from the CssClass property.
            DirectCast(list, IAttributeAccessor).SetAttribute("class", "chooseCombo Mandatory")
            DirectCast(list, IAttributeAccessor).SetAttribute("Style", "width: 20%; float: right")
            ' The placeholder is added before the list is returned, so it is item 0. A
            ' DropDownList with items and no explicit selection reports SelectedIndex 0, so the
            ' placeholder starts out selected.
            __BuildControlDdlOutLetItems(list.Items)
            Return list
        End Function

        ''' <summary>
        ''' Label for the outlet list. Its for attribute names the server ID DdlOutLet, which
        ''' matches the rendered id only while the list's client ID equals its server ID.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControllblOutLet() As HtmlGenericControl
            ' HtmlGenericControl("label") renders a <label> tag that has no typed properties, so
            ' for and style have to be set as raw attributes.
            Dim labelControl As New HtmlGenericControl("label")
            lblOutLet = labelControl
            labelControl.TemplateControl = Me
            DirectCast(labelControl, IAttributeAccessor).SetAttribute("for", "DdlOutLet")
            labelControl.ID = "lblOutLet"
            DirectCast(labelControl, IAttributeAccessor).SetAttribute("style", "float: right;color:black;font-size:13px; margin-right: 10px;")
            Dim parser As IParserAccessor = labelControl
            ' The caption text is wrapped in the CRLF and indentation of the markup. HTML
            ' collapses this whitespace, so the label shows just OUTLET.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                OUTLET" & vbCrLf & "                            "))
            Return labelControl
        End Function

        ''' <summary>
        ''' Hidden input of type button. It does not submit the form on its own, and display: none
        ''' keeps it off screen, so a user cannot click it and only script can trigger it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnChangeOutletSetting() As HtmlInputButton
            Dim inputButton As New HtmlInputButton()
            btnChangeOutletSetting = inputButton
            inputButton.TemplateControl = Me
            ' HtmlInputButton() already uses type button. Setting it again as an attribute keeps
            ' the rendered type explicit.
            DirectCast(inputButton, IAttributeAccessor).SetAttribute("type", "button")
            inputButton.ID = "btnChangeOutletSetting"
            ' Inline display: none hides the button without removing it, so it still renders with
            ' its id and is reachable from script.
            DirectCast(inputButton, IAttributeAccessor).SetAttribute("style", "display: none")
            Return inputButton
        End Function

        ''' <summary>
        ''' First of the option checkboxes. Each one is a bare HtmlInputCheckBox with an ID and no
        ''' text of its own; the markup around it comes from the template. On postback its state is
        ''' read through the Checked property.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlchkShowSignificentData() As HtmlInputCheckBox
            Dim box As New HtmlInputCheckBox()
            chkShowSignificentData = box
            box.TemplateControl = Me
            ' The type attribute is checkbox, which is the same type the HtmlInputCheckBox
            ' constructor already chose.
            DirectCast(box, IAttributeAccessor).SetAttribute("type", "checkbox")
            box.ID = "chkShowSignificentData"
            Return box
        End Function

        ''' <summary>
        ''' Same checkbox pattern, bound to chkHideDrugScheduleColumn.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlchkHideDrugScheduleColumn() As HtmlInputCheckBox
            Dim box As New HtmlInputCheckBox()
            chkHideDrugScheduleColumn = box
            box.TemplateControl = Me
            DirectCast(box, IAttributeAccessor).SetAttribute("type", "checkbox")
            box.ID = "chkHideDrugScheduleColumn"
            Return box
        End Function

        ''' <summary>
        ''' Same checkbox pattern, bound to chkVrblOrdrEyewitness.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlchkVrblOrdrEyewitness() As HtmlInputCheckBox
            Dim box As New HtmlInputCheckBox()
            chkVrblOrdrEyewitness = box
            box.TemplateControl = Me
            DirectCast(box, IAttributeAccessor).SetAttribute("type", "checkbox")
            box.ID = "chkVrblOrdrEyewitness"
            Return box
        End Function

        ''' <summary>
        ''' Same checkbox pattern, bound to chkDischargePatients.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlchkDischargePatients() As HtmlInputCheckBox
            Dim box As New HtmlInputCheckBox()
            chkDischargePatients = box
            box.TemplateControl = Me
            DirectCast(box, IAttributeAccessor).SetAttribute("type", "checkbox")
            box.ID = "chkDischargePatients"
            Return box
        End Function

        ''' <summary>
        ''' Same checkbox pattern, bound to chkZeroStockMedicines.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlchkZeroStockMedicines() As HtmlInputCheckBox
            Dim box As New HtmlInputCheckBox()
            chkZeroStockMedicines = box
            box.TemplateControl = Me
            DirectCast(box, IAttributeAccessor).SetAttribute("type", "checkbox")
            box.ID = "chkZeroStockMedicines"
            Return box
        End Function

        ''' <summary>
        ''' Same checkbox pattern, bound to chkAutoVerification.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlchkAutoVerification() As HtmlInputCheckBox
            Dim box As New HtmlInputCheckBox()
            chkAutoVerification = box
            box.TemplateControl = Me
            DirectCast(box, IAttributeAccessor).SetAttribute("type", "checkbox")
            box.ID = "chkAutoVerification"
            Return box
        End Function

        ''' <summary>
        ''' Same checkbox pattern, bound to chkBladder.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlchkBladder() As HtmlInputCheckBox
            Dim box As New HtmlInputCheckBox()
            chkBladder = box
            box.TemplateControl = Me
            DirectCast(box, IAttributeAccessor).SetAttribute("type", "checkbox")
            box.ID = "chkBladder"
            Return box
        End Function

        ''' <summary>
        ''' Same checkbox pattern, bound to chkLabtype.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlchkLabtype() As HtmlInputCheckBox
            Dim box As New HtmlInputCheckBox()
            chkLabtype = box
            box.TemplateControl = Me
            DirectCast(box, IAttributeAccessor).SetAttribute("type", "checkbox")
            box.ID = "chkLabtype"
            Return box
        End Function

        ''' <summary>
        ''' Same pattern as the other checkboxes, with one difference: an inline style.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlchkPathologyType() As HtmlInputCheckBox
            Dim box As New HtmlInputCheckBox()
            chkPathologyType = box
            box.TemplateControl = Me
            DirectCast(box, IAttributeAccessor).SetAttribute("type", "checkbox")
            box.ID = "chkPathologyType"
            ' Among the checkboxes, only this one carries an inline style: a left margin of 1.7%
            ' of its containing block's width, for example about 14px in an 800px container.
            DirectCast(box, IAttributeAccessor).SetAttribute("style", "margin-left: 1.7%;")
            Return box
        End Function

        ''' <summary>
        ''' Hours box for the entry-date limit. The only checks on its input are the length cap and
        ''' a key filter, and both run in the browser.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltxtLmtEntryDateHours() As HtmlInputText
            Dim hoursInput As New HtmlInputText()
            txtLmtEntryDateHours = hoursInput
            hoursInput.TemplateControl = Me
            DirectCast(hoursInput, IAttributeAccessor).SetAttribute("type", "text")
            hoursInput.ID = "txtLmtEntryDateHours"
            ' The handler returns numPlusOnly(event). When that call returns false the browser
            ' drops the key press, but text that is pasted or posted directly is not filtered, so
            ' server code still sees whatever arrives.
            DirectCast(hoursInput, IAttributeAccessor).SetAttribute("onkeypress", "return numPlusOnly(event);")
            DirectCast(hoursInput, IAttributeAccessor).SetAttribute("style", "width: 3%; margin-left: 0%;")
            ' Renders maxlength="3", so the browser accepts at most three characters; for digits
            ' that allows values up to 999. The cap exists only in the browser.
            hoursInput.MaxLength = 3
            ' The placeholder only shows 0 while the box is empty; it is not a value. An untouched
            ' box posts an empty string, so Value reads "" and not "0".
            DirectCast(hoursInput, IAttributeAccessor).SetAttribute("placeholder", "0")
            ' autocomplete off stops the browser from offering earlier entries for this box.
            DirectCast(hoursInput, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return hoursInput
        End Function

        ''' <summary>
        ''' Tax-code list, 280 pixels wide and pulled left by a negative margin. Unlike the outlet
        ''' lists it gets no placeholder item, so it renders empty unless items are added to it at
        ''' run time.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlTaxCode() As DropDownList
            Dim list As New DropDownList()
            DdlTaxCode = list
            list.TemplateControl = Me
            list.ApplyStyleSheetSkin(Me)
            list.ID = "DdlTaxCode"
            DirectCast(list, IAttributeAccessor).SetAttribute("title", "Tax Code For This Medicine")
            ' Unit(280.0R, UnitType.Pixel) renders as width:280px in the element's style.
            list.Width = New Unit(280.0R, UnitType.Pixel)
            list.ToolTip = "Tax Code"
            ' margin-left: -25% shifts the list left by a quarter of its containing block's width,
            ' for example 200px inside an 800px cell.
            DirectCast(list, IAttributeAccessor).SetAttribute("Style", "margin-left: -25%;")
            Return list
        End Function

        ''' <summary>
        ''' Manufacturer list, built the same way as DdlTaxCode: 280px wide, the same negative
        ''' margin, and no items.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlManufacture() As DropDownList
            Dim list As New DropDownList()
            DdlManufacture = list
            list.TemplateControl = Me
            list.ApplyStyleSheetSkin(Me)
            list.ID = "DdlManufacture"
            DirectCast(list, IAttributeAccessor).SetAttribute("title", "Manufacture Code for this Medicine ")
            list.Width = New Unit(280.0R, UnitType.Pixel)
            list.ToolTip = "manufacture"
            DirectCast(list, IAttributeAccessor).SetAttribute("Style", "margin-left: -25%;")
            Return list
        End Function

        ''' <summary>
        ''' Same checkbox pattern, bound to chkDefaultPharmacy.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlchkDefaultPharmacy() As HtmlInputCheckBox
            Dim box As New HtmlInputCheckBox()
            chkDefaultPharmacy = box
            box.TemplateControl = Me
            DirectCast(box, IAttributeAccessor).SetAttribute("type", "checkbox")
            box.ID = "chkDefaultPharmacy"
            Return box
        End Function

        ''' <summary>
        ''' Same checkbox pattern, bound to chkBlockBillAfterverify.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlchkBlockBillAfterverify() As HtmlInputCheckBox
            Dim box As New HtmlInputCheckBox()
            chkBlockBillAfterverify = box
            box.TemplateControl = Me
            DirectCast(box, IAttributeAccessor).SetAttribute("type", "checkbox")
            box.ID = "chkBlockBillAfterverify"
            Return box
        End Function

        ''' <summary>
        ''' Same checkbox pattern, bound to chkSchMedRefund.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlchkSchMedRefund() As HtmlInputCheckBox
            Dim box As New HtmlInputCheckBox()
            chkSchMedRefund = box
            box.TemplateControl = Me
            DirectCast(box, IAttributeAccessor).SetAttribute("type", "checkbox")
            box.ID = "chkSchMedRefund"
            Return box
        End Function

        ''' <summary>
        ''' Same checkbox pattern, bound to chkBillDisc.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlchkBillDisc() As HtmlInputCheckBox
            Dim box As New HtmlInputCheckBox()
            chkBillDisc = box
            box.TemplateControl = Me
            DirectCast(box, IAttributeAccessor).SetAttribute("type", "checkbox")
            box.ID = "chkBillDisc"
            Return box
        End Function

        ''' <summary>
        ''' Same checkbox pattern, bound to chkPharmReqOnSchedule.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlchkPharmReqOnSchedule() As HtmlInputCheckBox
            Dim box As New HtmlInputCheckBox()
            chkPharmReqOnSchedule = box
            box.TemplateControl = Me
            DirectCast(box, IAttributeAccessor).SetAttribute("type", "checkbox")
            box.ID = "chkPharmReqOnSchedule"
            Return box
        End Function

        ''' <summary>
        ''' Same checkbox pattern, bound to chkEnableSampRejNotify.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlchkEnableSampRejNotify() As HtmlInputCheckBox
            Dim box As New HtmlInputCheckBox()
            chkEnableSampRejNotify = box
            box.TemplateControl = Me
            DirectCast(box, IAttributeAccessor).SetAttribute("type", "checkbox")
            box.ID = "chkEnableSampRejNotify"
            Return box
        End Function

        ''' <summary>
        ''' Same placeholder as the outlet list: one "--Select--" entry whose value equals its text.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlddlPharmacySelectItem() As ListItem
            Dim item As New ListItem()
            item.Text = "--Select--"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlddlPharmacyItems(items As ListItemCollection)
            Dim selectItem As ListItem = __BuildControlddlPharmacySelectItem()
            items.Add(selectItem)
        End Sub

        ''' <summary>
        ''' Pharmacy list, a fixed 240px wide with the chooseCombo class, seeded only with the
        ''' placeholder.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlddlPharmacy() As DropDownList
            Dim list As New DropDownList()
            ddlPharmacy = list
            list.TemplateControl = Me
            list.ApplyStyleSheetSkin(Me)
            list.ID = "ddlPharmacy"
            DirectCast(list, IAttributeAccessor).SetAttribute("class", "chooseCombo")
            DirectCast(list, IAttributeAccessor).SetAttribute("Style", "width: 240px;")
            __BuildControlddlPharmacyItems(list.Items)
            Return list
        End Function

        ''' <summary>
        ''' Caption labels from here on are built like lblOutLet: a server-side &lt;label&gt;, a raw
        ''' for attribute and text padded with markup whitespace. They set no inline style.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlLabel4() As HtmlGenericControl
            Dim labelControl As New HtmlGenericControl("label")
            Label4 = labelControl
            labelControl.TemplateControl = Me
            DirectCast(labelControl, IAttributeAccessor).SetAttribute("for", "DdlLabCounter")
            labelControl.ID = "Label4"
            Dim parser As IParserAccessor = labelControl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            Bill Outlet" & vbCrLf & "                                        "))
            Return labelControl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlBilOutletSelectItem() As ListItem
            Dim item As New ListItem()
            item.Text = "--Select--"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlDdlBilOutletItems(items As ListItemCollection)
            Dim selectItem As ListItem = __BuildControlDdlBilOutletSelectItem()
            items.Add(selectItem)
        End Sub

        ''' <summary>
        ''' Bill-outlet list, sized at 70% of its table cell rather than at the fixed 240px of the
        ''' pharmacy lists, and seeded with the placeholder.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlBilOutlet() As DropDownList
            Dim list As New DropDownList()
            DdlBilOutlet = list
            list.TemplateControl = Me
            list.ApplyStyleSheetSkin(Me)
            list.ID = "DdlBilOutlet"
            DirectCast(list, IAttributeAccessor).SetAttribute("class", "chooseCombo")
            DirectCast(list, IAttributeAccessor).SetAttribute("Style", "width: 70%;")
            __BuildControlDdlBilOutletItems(list.Items)
            Return list
        End Function

        ''' <summary>
        ''' Caption for the pharmacy-outlet list; its for attribute names DdlPhOutlet.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlLabel3() As HtmlGenericControl
            Dim labelControl As New HtmlGenericControl("label")
            Label3 = labelControl
            labelControl.TemplateControl = Me
            labelControl.ID = "Label3"
            DirectCast(labelControl, IAttributeAccessor).SetAttribute("for", "DdlPhOutlet")
            Dim parser As IParserAccessor = labelControl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            Pharmacy Outlet" & vbCrLf & "                                        "))
            Return labelControl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlPhOutletSelectItem() As ListItem
            Dim item As New ListItem()
            item.Text = "--Select--"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlDdlPhOutletItems(items As ListItemCollection)
            Dim selectItem As ListItem = __BuildControlDdlPhOutletSelectItem()
            items.Add(selectItem)
        End Sub

        ''' <summary>
        ''' Pharmacy-outlet list: 240px wide, chooseCombo class, placeholder only.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlPhOutlet() As DropDownList
            Dim list As New DropDownList()
            DdlPhOutlet = list
            list.TemplateControl = Me
            list.ApplyStyleSheetSkin(Me)
            list.ID = "DdlPhOutlet"
            DirectCast(list, IAttributeAccessor).SetAttribute("class", "chooseCombo")
            DirectCast(list, IAttributeAccessor).SetAttribute("Style", "width: 240px;")
            __BuildControlDdlPhOutletItems(list.Items)
            Return list
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLabel1() As HtmlGenericControl
            Dim labelControl As New HtmlGenericControl("label")
            Label1 = labelControl
            labelControl.TemplateControl = Me
            labelControl.ID = "Label1"
            DirectCast(labelControl, IAttributeAccessor).SetAttribute("for", "DdlLabCounter")
            Dim parser As IParserAccessor = labelControl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            Bill Counter" & vbCrLf & "                                        "))
            Return labelControl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlLabCounterSelectItem() As ListItem
            Dim item As New ListItem()
            item.Text = "--Select--"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlDdlLabCounterItems(items As ListItemCollection)
            Dim selectItem As ListItem = __BuildControlDdlLabCounterSelectItem()
            items.Add(selectItem)
        End Sub

        ''' <summary>
        ''' Counter list, 70% of its cell wide like DdlBilOutlet, with the placeholder as its only
        ''' item.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlLabCounter() As DropDownList
            Dim list As New DropDownList()
            DdlLabCounter = list
            list.TemplateControl = Me
            list.ApplyStyleSheetSkin(Me)
            list.ID = "DdlLabCounter"
            DirectCast(list, IAttributeAccessor).SetAttribute("class", "chooseCombo")
            DirectCast(list, IAttributeAccessor).SetAttribute("Style", "width: 70%;")
            __BuildControlDdlLabCounterItems(list.Items)
            Return list
        End Function

        ''' <summary>
        ''' Caption for the pharmacy-counter list; its for attribute names DdlPhCounter.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlLabel2() As HtmlGenericControl
            Dim labelControl As New HtmlGenericControl("label")
            Label2 = labelControl
            labelControl.TemplateControl = Me
            DirectCast(labelControl, IAttributeAccessor).SetAttribute("for", "DdlPhCounter")
            labelControl.ID = "Label2"
            Dim parser As IParserAccessor = labelControl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            Pharmacy Counter" & vbCrLf & "                                        "))
            Return labelControl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlPhCounterSelectItem() As ListItem
            Dim item As New ListItem()
            item.Text = "--Select--"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlDdlPhCounterItems(items As ListItemCollection)
            Dim selectItem As ListItem = __BuildControlDdlPhCounterSelectItem()
            items.Add(selectItem)
        End Sub

        ''' <summary>
        ''' Pharmacy-counter list, built the same way as the other 240px lists.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlPhCounter() As DropDownList
            Dim list As New DropDownList()
            DdlPhCounter = list
            list.TemplateControl = Me
            list.ApplyStyleSheetSkin(Me)
            list.ID = "DdlPhCounter"
            DirectCast(list, IAttributeAccessor).SetAttribute("class", "chooseCombo")
            DirectCast(list, IAttributeAccessor).SetAttribute("Style", "width: 240px;")
            __BuildControlDdlPhCounterItems(list.Items)
            Return list
        End Function

        ''' <summary>
        ''' Caption for the default refund pharmacy list; its for attribute names
        ''' DdlDefaultPhOutlet.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlLabel5() As HtmlGenericControl
            Dim labelControl As New HtmlGenericControl("label")
            Label5 = labelControl
            labelControl.TemplateControl = Me
            labelControl.ID = "Label5"
            DirectCast(labelControl, IAttributeAccessor).SetAttribute("for", "DdlDefaultPhOutlet")
            Dim parser As IParserAccessor = labelControl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            Default Refund Pharmacy" & vbCrLf & "                                        "))
            Return labelControl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlDefaultPhOutletSelectItem() As ListItem
            Dim item As New ListItem()
            item.Text = "--Select--"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlDdlDefaultPhOutletItems(items As ListItemCollection)
            Dim selectItem As ListItem = __BuildControlDdlDefaultPhOutletSelectItem()
            items.Add(selectItem)
        End Sub

        ''' <summary>
        ''' Default refund pharmacy list, placeholder only and 240px wide.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlDefaultPhOutlet() As DropDownList
            Dim list As New DropDownList()
            DdlDefaultPhOutlet = list
            list.TemplateControl = Me
            list.ApplyStyleSheetSkin(Me)
            list.ID = "DdlDefaultPhOutlet"
            DirectCast(list, IAttributeAccessor).SetAttribute("class", "chooseCombo")
            DirectCast(list, IAttributeAccessor).SetAttribute("Style", "width: 240px;")
            __BuildControlDdlDefaultPhOutletItems(list.Items)
            Return list
        End Function

        ''' <summary>
        ''' The three intake lists and four output lists share one shape: chooseCombo class, 100% of
        ''' their cell's width, and a single placeholder item. Only the ID and the member they are
        ''' stored in differ.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlIntake1SelectItem() As ListItem
            Dim item As New ListItem()
            item.Text = "--Select--"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlDdlIntake1Items(items As ListItemCollection)
            Dim selectItem As ListItem = __BuildControlDdlIntake1SelectItem()
            items.Add(selectItem)
        End Sub

        ''' <summary>
        ''' First intake list. Its cell width comes entirely from the surrounding table, because the
        ''' list fills 100% of it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlIntake1() As DropDownList
            Dim list As New DropDownList()
            DdlIntake1 = list
            list.TemplateControl = Me
            list.ApplyStyleSheetSkin(Me)
            list.ID = "DdlIntake1"
            DirectCast(list, IAttributeAccessor).SetAttribute("class", "chooseCombo")
            DirectCast(list, IAttributeAccessor).SetAttribute("Style", "width: 100%;")
            __BuildControlDdlIntake1Items(list.Items)
            Return list
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlIntake2SelectItem() As ListItem
            Dim item As New ListItem()
            item.Text = "--Select--"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlDdlIntake2Items(items As ListItemCollection)
            Dim selectItem As ListItem = __BuildControlDdlIntake2SelectItem()
            items.Add(selectItem)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlIntake2() As DropDownList
            Dim list As New DropDownList()
            DdlIntake2 = list
            list.TemplateControl = Me
            list.ApplyStyleSheetSkin(Me)
            list.ID = "DdlIntake2"
            DirectCast(list, IAttributeAccessor).SetAttribute("class", "chooseCombo")
            DirectCast(list, IAttributeAccessor).SetAttribute("Style", "width: 100%;")
            __BuildControlDdlIntake2Items(list.Items)
            Return list
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlIntake3SelectItem() As ListItem
            Dim item As New ListItem()
            item.Text = "--Select--"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlDdlIntake3Items(items As ListItemCollection)
            Dim selectItem As ListItem = __BuildControlDdlIntake3SelectItem()
            items.Add(selectItem)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlIntake3() As DropDownList
            Dim list As New DropDownList()
            DdlIntake3 = list
            list.TemplateControl = Me
            list.ApplyStyleSheetSkin(Me)
            list.ID = "DdlIntake3"
            DirectCast(list, IAttributeAccessor).SetAttribute("class", "chooseCombo")
            DirectCast(list, IAttributeAccessor).SetAttribute("Style", "width: 100%;")
            __BuildControlDdlIntake3Items(list.Items)
            Return list
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlOutPut1SelectItem() As ListItem
            Dim item As New ListItem()
            item.Text = "--Select--"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlDdlOutPut1Items(items As ListItemCollection)
            Dim selectItem As ListItem = __BuildControlDdlOutPut1SelectItem()
            items.Add(selectItem)
        End Sub

        ''' <summary>
        ''' First of the four output lists. The builders for DdlOutPut2 to DdlOutPut4 below differ
        ''' from this one only in ID and member.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlOutPut1() As DropDownList
            Dim list As New DropDownList()
            DdlOutPut1 = list
            list.TemplateControl = Me
            list.ApplyStyleSheetSkin(Me)
            list.ID = "DdlOutPut1"
            DirectCast(list, IAttributeAccessor).SetAttribute("class", "chooseCombo")
            DirectCast(list, IAttributeAccessor).SetAttribute("Style", "width: 100%;")
            __BuildControlDdlOutPut1Items(list.Items)
            Return list
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlOutPut2SelectItem() As ListItem
            Dim item As New ListItem()
            item.Text = "--Select--"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlDdlOutPut2Items(items As ListItemCollection)
            Dim selectItem As ListItem = __BuildControlDdlOutPut2SelectItem()
            items.Add(selectItem)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlOutPut2() As DropDownList
            Dim list As New DropDownList()
            DdlOutPut2 = list
            list.TemplateControl = Me
            list.ApplyStyleSheetSkin(Me)
            list.ID = "DdlOutPut2"
            DirectCast(list, IAttributeAccessor).SetAttribute("class", "chooseCombo")
            DirectCast(list, IAttributeAccessor).SetAttribute("Style", "width: 100%;")
            __BuildControlDdlOutPut2Items(list.Items)
            Return list
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlOutPut3SelectItem() As ListItem
            Dim item As New ListItem()
            item.Text = "--Select--"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlDdlOutPut3Items(items As ListItemCollection)
            Dim selectItem As ListItem = __BuildControlDdlOutPut3SelectItem()
            items.Add(selectItem)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlOutPut3() As DropDownList
            Dim list As New DropDownList()
            DdlOutPut3 = list
            list.TemplateControl = Me
            list.ApplyStyleSheetSkin(Me)
            list.ID = "DdlOutPut3"
            DirectCast(list, IAttributeAccessor).SetAttribute("class", "chooseCombo")
            DirectCast(list, IAttributeAccessor).SetAttribute("Style", "width: 100%;")
            __BuildControlDdlOutPut3Items(list.Items)
            Return list
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlOutPut4SelectItem() As ListItem
            Dim item As New ListItem()
            item.Text = "--Select--"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlDdlOutPut4Items(items As ListItemCollection)
            Dim selectItem As ListItem = __BuildControlDdlOutPut4SelectItem()
            items.Add(selectItem)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlOutPut4() As DropDownList
            Dim list As New DropDownList()
            DdlOutPut4 = list
            list.TemplateControl = Me
            list.ApplyStyleSheetSkin(Me)
            list.ID = "DdlOutPut4"
            DirectCast(list, IAttributeAccessor).SetAttribute("class", "chooseCombo")
            DirectCast(list, IAttributeAccessor).SetAttribute("Style", "width: 100%;")
            __BuildControlDdlOutPut4Items(list.Items)
            Return list
        End Function

        ''' <summary>
        ''' Save button rendered as a &lt;button&gt; element whose content is the literal text. In
        ''' HTML, a &lt;button&gt; without a type attribute submits its form when clicked.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnSettingSave() As HtmlButton
            Dim saveButton As New HtmlButton()
            btnSettingSave = saveButton
            saveButton.TemplateControl = Me
            saveButton.ID = "btnSettingSave"
            ' accesskey S gives the browser shortcut that the button text advertises as Alt+S.
            DirectCast(saveButton, IAttributeAccessor).SetAttribute("accesskey", "S")
            DirectCast(saveButton, IAttributeAccessor).SetAttribute("class", "NewButton")
            DirectCast(saveButton, IAttributeAccessor).SetAttribute("style", "width: 100px;")
            Dim parser As IParserAccessor = saveButton
            ' The literal is the button's inner content, so the CRLF and spaces before Save[Alt+S]
            ' become part of the rendered label and collapse to a single space.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            Save[Alt+S]"))
            Return saveButton
        End Function

        ''' <summary>
        ''' Fills the update panel's content container. The CompiledTemplateBuilder calls it when
        ''' the panel instantiates its template, so every member assigned in here stays Nothing
        ''' until then. Controls and literals are added strictly in document order, which is also
        ''' the order they render in.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControlSettingsTemplate(container As Control)
            Dim parser As IParserAccessor = container
            ' Opens divSettings and the General Settings heading. Only CRLF literals come before
            ' DdlOutLet, its label and the hidden button, so all three render inside the
            ' still-open h3 after the heading text.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div id=""divSettings"" style=""margin-top: 35px; width: 100%;box-sizing:border-box"">" & vbCrLf & "                        <h3 class=""TabStyle"" style=""margin-top: -30px"">General Settings" & vbCrLf & "                        "))
            Dim outLetList As DropDownList = __BuildControlDdlOutLet()
            parser.AddParsedSubObject(outLetList)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim outLetLabel As HtmlGenericControl = __BuildControllblOutLet()
            parser.AddParsedSubObject(outLetLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim changeOutletButton As HtmlInputButton = __BuildControlbtnChangeOutletSetting()
            parser.AddParsedSubObject(changeOutletButton)
            ' From here the resource slices are contiguous. This one covers offsets 8655 to 9050,
            ' and the next starts at 8655 + 396 = 9051. A control can be inserted between two
            ' slices only at a point where one slice ends and the next begins.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(8655, 396, True))
            Dim showSignificentData As HtmlInputCheckBox = __BuildControlchkShowSignificentData()
            parser.AddParsedSubObject(showSignificentData)
            ' Slice 9051 + 377 = 9428, the start of the next slice. The same chaining holds for
            ' each checkbox that follows.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(9051, 377, True))
            Dim hideDrugScheduleColumn As HtmlInputCheckBox = __BuildControlchkHideDrugScheduleColumn()
            parser.AddParsedSubObject(hideDrugScheduleColumn)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(9428, 384, True))
            Dim verbalOrderEyewitness As HtmlInputCheckBox = __BuildControlchkVrblOrdrEyewitness()
            parser.AddParsedSubObject(verbalOrderEyewitness)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(9812, 408, True))
            Dim dischargePatients As HtmlInputCheckBox = __BuildControlchkDischargePatients()
            parser.AddParsedSubObject(dischargePatients)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10220, 409, True))
            Dim zeroStockMedicines As HtmlInputCheckBox = __BuildControlchkZeroStockMedicines()
            parser.AddParsedSubObject(zeroStockMedicines)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10629, 417, True))
            Dim autoVerification As HtmlInputCheckBox = __BuildControlchkAutoVerification()
            parser.AddParsedSubObject(autoVerification)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11046, 393, True))
            Dim bladder As HtmlInputCheckBox = __BuildControlchkBladder()
            parser.AddParsedSubObject(bladder)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11439, 388, True))
            Dim labType As HtmlInputCheckBox = __BuildControlchkLabtype()
            parser.AddParsedSubObject(labType)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11827, 388, True))
            Dim pathologyType As HtmlInputCheckBox = __BuildControlchkPathologyType()
            parser.AddParsedSubObject(pathologyType)
            ' This slice is longer than those between the checkboxes, 557 characters from 12215 to
            ' 12771, and it leads into the hours box.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12215, 557, True))
            Dim entryDateHours As HtmlInputText = __BuildControltxtLmtEntryDateHours()
            parser.AddParsedSubObject(entryDateHours)
            ' Slice 12772 + 539 = 13311, which is exactly where the slice before DdlManufacture
            ' begins.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12772, 539, True))
            Dim taxCodeList As DropDownList = __BuildControlDdlTaxCode()
            parser.AddParsedSubObject(taxCodeList)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(13311, 523, True))
            Dim manufactureList As DropDownList = __BuildControlDdlManufacture()
            parser.AddParsedSubObject(manufactureList)
            ' Inline markup stands in for a resource slice here. It closes the cell and row
            ' holding DdlManufacture and opens a new row and cell for chkDefaultPharmacy. The next
            ' resource offset, 13834, equals 13311 + 523, so this inline text takes no space in
            ' the resource block.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        " & vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                                <tr>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
            Dim defaultPharmacy As HtmlInputCheckBox = __BuildControlchkDefaultPharmacy()
            parser.AddParsedSubObject(defaultPharmacy)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(13834, 394, True))
            Dim blockBillAfterVerify As HtmlInputCheckBox = __BuildControlchkBlockBillAfterverify()
            parser.AddParsedSubObject(blockBillAfterVerify)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(14228, 395, True))
            Dim scheduleMedicineRefund As HtmlInputCheckBox = __BuildControlchkSchMedRefund()
            parser.AddParsedSubObject(scheduleMedicineRefund)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(14623, 400, True))
            Dim billDiscount As HtmlInputCheckBox = __BuildControlchkBillDisc()
            parser.AddParsedSubObject(billDiscount)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15023, 368, True))
            Dim pharmacyOnSchedule As HtmlInputCheckBox = __BuildControlchkPharmReqOnSchedule()
            parser.AddParsedSubObject(pharmacyOnSchedule)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15391, 405, True))
            Dim sampleRejectionNotify As HtmlInputCheckBox = __BuildControlchkEnableSampRejNotify()
            parser.AddParsedSubObject(sampleRejectionNotify)
            ' A 610-character slice, offsets 15796 to 16405, separates chkEnableSampRejNotify from
            ' ddlPharmacy. The 870-character slice after the pharmacy list then runs to 17275.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15796, 610, True))
            Dim pharmacyList As DropDownList = __BuildControlddlPharmacy()
            parser.AddParsedSubObject(pharmacyList)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(16406, 870, True))
            Dim billOutletLabel As HtmlGenericControl = __BuildControlLabel4()
            parser.AddParsedSubObject(billOutletLabel)
            ' The short separators are inline strings. Each closes one cell and opens the next, so
            ' every caption and list sits in its own <td>, with the bill-outlet list in a style5
            ' cell.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td class=""style5"">" & vbCrLf & "                                        "))
            Dim billOutletList As DropDownList = __BuildControlDdlBilOutlet()
            parser.AddParsedSubObject(billOutletList)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
            Dim pharmacyOutletLabel As HtmlGenericControl = __BuildControlLabel3()
            parser.AddParsedSubObject(pharmacyOutletLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
            Dim pharmacyOutletList As DropDownList = __BuildControlDdlPhOutlet()
            parser.AddParsedSubObject(pharmacyOutletList)
            ' Ends the outlet row and opens the counter row. The bill-counter caption goes into a
            ' style1 cell.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & vbCrLf & "                                </tr>" & vbCrLf & "                                <tr>" & vbCrLf & "                                    <td class=""style1"">" & vbCrLf & "                                        "))
            Dim billCounterLabel As HtmlGenericControl = __BuildControlLabel1()
            parser.AddParsedSubObject(billCounterLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td class=""style5"">" & vbCrLf & "                                        "))
            Dim labCounterList As DropDownList = __BuildControlDdlLabCounter()
            parser.AddParsedSubObject(labCounterList)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 120px;"">" & vbCrLf & "                                        "))
            Dim pharmacyCounterLabel As HtmlGenericControl = __BuildControlLabel2()
            parser.AddParsedSubObject(pharmacyCounterLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
            Dim pharmacyCounterList As DropDownList = __BuildControlDdlPhCounter()
            parser.AddParsedSubObject(pharmacyCounterList)
            ' Slice 17276 + 318 = 17594, the offset of the large slice that precedes the intake
            ' lists.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(17276, 318, True))
            Dim refundPharmacyLabel As HtmlGenericControl = __BuildControlLabel5()
            parser.AddParsedSubObject(refundPharmacyLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
            Dim refundPharmacyList As DropDownList = __BuildControlDdlDefaultPhOutlet()
            parser.AddParsedSubObject(refundPharmacyList)
            ' Largest slice in the template: 1576 characters from offset 17594, ending at 19169.
            ' DdlIntake1 follows it, and the next slice starts at 17594 + 1576 = 19170.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(17594, 1576, True))
            Dim intake1List As DropDownList = __BuildControlDdlIntake1()
            parser.AddParsedSubObject(intake1List)
            ' Each intake and output list gets its own auto-style3 cell with a light grey
            ' background. The cells for the second and third intake lists are right-aligned, and
            ' the output cells are not.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td align=""right"" class=""auto-style3"" style=""background-color: #F5F5F5;"">" & vbCrLf & "                                                "))
            Dim intake2List As DropDownList = __BuildControlDdlIntake2()
            parser.AddParsedSubObject(intake2List)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td align=""right"" class=""auto-style3"" style=""background-color: #F5F5F5;"">" & vbCrLf & "                                                "))
            Dim intake3List As DropDownList = __BuildControlDdlIntake3()
            parser.AddParsedSubObject(intake3List)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td class=""auto-style3"" style=""background-color: #F5F5F5;"">" & vbCrLf & "                                                "))
            Dim output1List As DropDownList = __BuildControlDdlOutPut1()
            parser.AddParsedSubObject(output1List)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td class=""auto-style3"" style=""background-color: #F5F5F5;"">" & vbCrLf & "                                                "))
            Dim output2List As DropDownList = __BuildControlDdlOutPut2()
            parser.AddParsedSubObject(output2List)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td class=""auto-style3"" style=""background-color: #F5F5F5;"">" & vbCrLf & "                                                "))
            Dim output3List As DropDownList = __BuildControlDdlOutPut3()
            parser.AddParsedSubObject(output3List)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td class=""auto-style3"" style=""background-color: #F5F5F5;"">" & vbCrLf & "                                                "))
            Dim output4List As DropDownList = __BuildControlDdlOutPut4()
            parser.AddParsedSubObject(output4List)
            ' Slice 19170 + 607 = 19777, the offset at which the form builder takes its first
            ' literal. The form's slice therefore follows directly on the template's last one.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(19170, 607, True))
            Dim saveButton As HtmlButton = __BuildControlbtnSettingSave()
            parser.AddParsedSubObject(saveButton)
            ' The Close button is plain markup, not a server control: no member refers to it, and
            ' server code cannot read or change it. Its accesskey O matches the Alt+O in its text.
            ' As a <button> without a type inside the form, a click submits the form unless script
            ' stops it.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <button id=""btnSettingClose"" accesskey=""O""  class=""NewButton"" style=""width: 100px;margin-right:20px;"">" & vbCrLf & "                            Close[Alt+O]</button>" & vbCrLf & "                    </div>" & vbCrLf & vbCrLf & "                "))
        End Sub

        ''' <summary>
        ''' Wraps the settings template in an UpdatePanel, so postbacks from controls inside it can
        ''' be processed as partial-page updates through ScriptManager1.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel3() As UpdatePanel
            Dim panelControl As New UpdatePanel()
            UpdatePanel3 = panelControl
            ' The template is stored here, not run. CompiledTemplateBuilder calls
            ' __BuildControlSettingsTemplate with the panel's content container when the panel
            ' needs its content, and only then are the settings members filled.
            panelControl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControlSettingsTemplate))
            panelControl.ID = "UpdatePanel3"
            ' Mono's UpdatePanel is no IAttributeAccessor: the cast through Object lets it pass.
            TryCast(CObj(panelControl), IAttributeAccessor)?.SetAttribute("style", "width: 100%;")
            Return panelControl
        End Function

        ''' <summary>
        ''' Builds the page's single server form. It adds, in order: a resource literal, the
        ''' ScriptManager, the error and clear divs, then the update panel.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim formControl As New HtmlForm()
            form1 = formControl
            formControl.ID = "form1"
            Dim parser As IParserAccessor = formControl
            ' First slice inside the form, 393 characters starting at 19777, the offset where the
            ' template's last slice ended.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(19777, 393, True))
            ' ScriptManager is added ahead of the UpdatePanel. An UpdatePanel needs a
            ' ScriptManager on the page by the time it initializes, so this order must be kept.
            Dim manager As ScriptManager = __BuildControlScriptManager1()
            parser.AddParsedSubObject(manager)
            ' divErrorMessage is plain markup with an empty style attribute. Server code cannot
            ' reach it, so only client script can put text into it.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div id=""divErrorMessage"" style="""">" & vbCrLf & "            </div>" & vbCrLf & "            " & vbCrLf & "            <div class=""Clear"">" & vbCrLf & "            </div>" & vbCrLf & "            "))
            Dim panelControl As UpdatePanel = __BuildControlUpdatePanel3()
            parser.AddParsedSubObject(panelControl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "    "))
            Return formControl
        End Function

        ''' <summary>
        ''' Builds the top-level tree in document order: the doctype and &lt;html&gt; literal, the
        ''' head, the &lt;body&gt; literal, the form and the closing literal. Everything is added
        ''' directly to the page passed as container.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(container As ns_nssettings_aspx)
            ' InitializeCulture runs before any control is created. A culture set in an override
            ' of it therefore already applies while the controls and literals are built.
            InitializeCulture()
            Dim parser As IParserAccessor = container
            ' The doctype and the opening html tag are a plain literal and carry no server state.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            Dim head As HtmlHead = __BuildControlHead()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            Dim formControl As HtmlForm = __BuildControlform1()
            parser.AddParsedSubObject(formControl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        ''' <summary>
        ''' Called by ASP.NET before the page lifecycle starts, to build the page. The order of the
        ''' steps inside it matters.
        ''' </summary>
        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            ' Base initialisation runs first, so the page is set up before any control is added to
            ' it.
            MyBase.FrameworkInitialize()
            ' The resource pointer must be set before __BuildControlTree, because every
            ' CreateResourceBasedLiteralControl call reads from it. Offset 0 makes each slice
            ' offset count from the start of the block.
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            ' Registers the two file dependencies that the constructor captured in the shared
            ' field.
            AddWrappedFileDependencies(__fileDependencies)
            ' ValidateInput turns on request validation for form, query-string and cookie values.
            ' Each collection is checked when it is first read, and input that looks dangerous
            ' raises HttpRequestValidationException at that point.
            Request.ValidateInput()
        End Sub

        ''' <summary>
        ''' Returns a constant, the same for every instance of this page type. ASP.NET uses it to
        ''' identify the page type, for example when checking view state.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 388448191
        End Function

        ''' <summary>
        ''' Passes the request straight to the base page handling. That handling runs the page
        ''' lifecycle, which includes the FrameworkInitialize step above.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
