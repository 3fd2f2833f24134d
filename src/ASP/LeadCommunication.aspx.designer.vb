Option Explicit On

Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    Public Class sm_leadcommunication_aspx
        Inherits Global.LeadCommunication
        Implements System.Web.SessionState.IRequiresSessionState

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/SM/LeadCommunication.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(1) As String
                dependencies(0) = "~/SM/LeadCommunication.aspx"
                dependencies(1) = "~/SM/LeadCommunication.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlMeta
            Dim meta As New HtmlMeta()
            CType(meta, IAttributeAccessor).SetAttribute("http-equiv", "Content-Type")
            meta.Content = "text/html; charset=utf-8"
            Return meta
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlMeta
            Dim meta As New HtmlMeta()
            meta.Content = "width=device-width, initial-scale=1.0, maximum-scale=1.0, user-scalable=0"
            meta.Name = "viewport"
            Return meta
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlTitle
            Dim title As New HtmlTitle()
            Dim parser As IParserAccessor = title
            parser.AddParsedSubObject(New LiteralControl("Ellíder EMR :: Settings >> Easy to Use Web EMR for your clinical requirements." & vbCrLf & "    "))
            Return title
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim link As New HtmlLink()
            CType(link, IAttributeAccessor).SetAttribute("rel", "shortcut icon")
            link.Href = "../Img/favicon.ico"
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRStyle.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../CSS/EMRPatientRecord.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            Dim head As New HtmlHead("head")
            Dim contentTypeMeta As HtmlMeta = Me.__BuildControl__control3()
            Dim viewportMeta As HtmlMeta
            Dim title As HtmlTitle
            Dim iconLink, styleLink, recordLink, jqueryLink, jqueryTypedLink As HtmlLink
            Dim parser As IParserAccessor = head
            parser.AddParsedSubObject(contentTypeMeta)
            viewportMeta = Me.__BuildControl__control4()
            parser.AddParsedSubObject(viewportMeta)
            title = Me.__BuildControl__control5()
            parser.AddParsedSubObject(title)
            iconLink = Me.__BuildControl__control6()
            parser.AddParsedSubObject(iconLink)
            styleLink = Me.__BuildControl__control7()
            parser.AddParsedSubObject(styleLink)
            recordLink = Me.__BuildControl__control8()
            parser.AddParsedSubObject(recordLink)
            jqueryLink = Me.__BuildControl__control9()
            parser.AddParsedSubObject(jqueryLink)
            jqueryTypedLink = Me.__BuildControl__control10()
            parser.AddParsedSubObject(jqueryTypedLink)
            head.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control2))
            Return head
        End Function

        Private Sub __Render__control2(__w As HtmlTextWriter, parameterContainer As Control)
            parameterContainer.Controls(0).RenderControl(__w)
            parameterContainer.Controls(1).RenderControl(__w)
            parameterContainer.Controls(2).RenderControl(__w)
            parameterContainer.Controls(3).RenderControl(__w)
            parameterContainer.Controls(4).RenderControl(__w)
            parameterContainer.Controls(5).RenderControl(__w)
            parameterContainer.Controls(6).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 0, 6, True)
            parameterContainer.Controls(7).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 6, 263, True)
            __w.Write(DateTime.Now.ToString("MM/dd/yyyy hh:mm:ss tt"))
            __w.Write("');" & vbCrLf & "            //var serverdate = '")
            __w.Write(DateTime.Now.ToString("dd/MM/yyyy"))
            Me.WriteUTF8ResourceString(__w, 269, 52, True)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim manager As New ScriptManager()
            Me.ScriptManager1 = manager
            manager.ID = "ScriptManager1"
            Return manager
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(__ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div class=""divLoadStatus"">" & vbCrLf & "                Processing.. Please Wait...</div>" & vbCrLf & "        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControldivLoadMessage() As UpdateProgress
            Dim progress As New UpdateProgress()
            Me.divLoadMessage = progress
            progress.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control11))
            progress.ID = "divLoadMessage"
            Return progress
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtLeadno() As HtmlInputText
            Dim input As New HtmlInputText()
            Me.txtLeadno = input
            input.TemplateControl = Me
            CType(input, IAttributeAccessor).SetAttribute("type", "text")
            input.ID = "txtLeadno"
            CType(input, IAttributeAccessor).SetAttribute("placeholder", "LeadNo")
            input.MaxLength = 6
            CType(input, IAttributeAccessor).SetAttribute("class", "AppSearchText")
            CType(input, IAttributeAccessor).SetAttribute("style", "width: 60%;")
            input.Disabled = True
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfmhcode() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            Me.hfmhcode = hidden
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hfmhcode"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfuserCode() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            Me.hfuserCode = hidden
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hfuserCode"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfPatientID() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            Me.hfPatientID = hidden
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hfPatientID"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidPrevSlno() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            Me.hidPrevSlno = hidden
            hidden.TemplateControl = Me
            hidden.ID = "hidPrevSlno"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidldcSlno() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            Me.hidldcSlno = hidden
            hidden.TemplateControl = Me
            hidden.ID = "hidldcSlno"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtfcnt() As HtmlInputText
            Dim input As New HtmlInputText()
            Me.txtfcnt = input
            input.TemplateControl = Me
            CType(input, IAttributeAccessor).SetAttribute("type", "text")
            input.ID = "txtfcnt"
            CType(input, IAttributeAccessor).SetAttribute("placeholder", "Communication No")
            input.MaxLength = 10
            CType(input, IAttributeAccessor).SetAttribute("class", "AppSearchText")
            CType(input, IAttributeAccessor).SetAttribute("style", "width: 60%; text-align:right;")
            input.Disabled = True
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblRegDate() As HtmlGenericControl
            Dim label As New HtmlGenericControl("label")
            Me.lblRegDate = label
            label.TemplateControl = Me
            label.ID = "lblRegDate"
            Dim parser As IParserAccessor = label
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        Date"))
            Return label
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtRegDate() As HtmlInputText
            Dim input As New HtmlInputText()
            Me.txtRegDate = input
            input.TemplateControl = Me
            CType(input, IAttributeAccessor).SetAttribute("type", "text")
            CType(input, IAttributeAccessor).SetAttribute("readonly", "readonly")
            input.ID = "txtRegDate"
            CType(input, IAttributeAccessor).SetAttribute("placeholder", "DD/MM/YYYY")
            input.MaxLength = 10
            CType(input, IAttributeAccessor).SetAttribute("class", "AppSearchText")
            CType(input, IAttributeAccessor).SetAttribute("style", "width: 40%;")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnRenRegdate() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            Me.hdnRenRegdate = hidden
            hidden.TemplateControl = Me
            hidden.ID = "hdnRenRegdate"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlcmbLeadStatus() As DropDownList
            Dim list As New DropDownList()
            Me.cmbLeadStatus = list
            list.TemplateControl = Me
            list.ApplyStyleSheetSkin(Me)
            list.ID = "cmbLeadStatus"
            CType(list, IAttributeAccessor).SetAttribute("name", "cmbLeadStatus")
            CType(list, IAttributeAccessor).SetAttribute("size", "1")
            list.CssClass = "NewText Mandatoryinpage "
            list.AutoPostBack = True
            list.Width = New Unit(50.0R, UnitType.Percentage)
            CType(list, IAttributeAccessor).SetAttribute("style", "margin-right:2%;padding:2.4px; ")
            Return list
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlcmbPurpose() As DropDownList
            Dim list As New DropDownList()
            Me.cmbPurpose = list
            list.TemplateControl = Me
            list.ApplyStyleSheetSkin(Me)
            list.ID = "cmbPurpose"
            list.CssClass = "NewText Mandatoryinpage"
            CType(list, IAttributeAccessor).SetAttribute("name", "cmbPurpose")
            CType(list, IAttributeAccessor).SetAttribute("size", "1")
            list.AutoPostBack = True
            list.Width = New Unit(50.0R, UnitType.Percentage)
            CType(list, IAttributeAccessor).SetAttribute("style", "margin-right:2%;padding:2.4px; ")
            Return list
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlcmbleadRslt() As DropDownList
            Dim list As New DropDownList()
            Me.cmbleadRslt = list
            list.TemplateControl = Me
            list.ApplyStyleSheetSkin(Me)
            list.ID = "cmbleadRslt"
            list.CssClass = "NewText Mandatoryinpage"
            CType(list, IAttributeAccessor).SetAttribute("name", "cmbleadRslt")
            CType(list, IAttributeAccessor).SetAttribute("size", "1")
            list.AutoPostBack = True
            list.Width = New Unit(50.0R, UnitType.Percentage)
            CType(list, IAttributeAccessor).SetAttribute("style", "margin-right:2%;padding:2.4px; ")
            Return list
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlcmbPrefCom() As DropDownList
            Dim list As New DropDownList()
            Me.cmbPrefCom = list
            list.TemplateControl = Me
            list.ApplyStyleSheetSkin(Me)
            list.ID = "cmbPrefCom"
            list.CssClass = "NewText Mandatoryinpage"
            CType(list, IAttributeAccessor).SetAttribute("name", "cmbPrefCom")
            CType(list, IAttributeAccessor).SetAttribute("size", "1")
            list.AutoPostBack = True
            list.Width = New Unit(50.0R, UnitType.Percentage)
            CType(list, IAttributeAccessor).SetAttribute("style", "margin-right:2%;padding:2.4px; ")
            Return list
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtdescription() As HtmlTextArea
            Dim area As New HtmlTextArea()
            Me.txtdescription = area
            area.TemplateControl = Me
            area.Name = "txtdescription"
            CType(area, IAttributeAccessor).SetAttribute("class", "NewText Mandatoryinpage")
            area.ID = "txtdescription"
            CType(area, IAttributeAccessor).SetAttribute("style", "width: 49%; height:100px;")
            CType(area, IAttributeAccessor).SetAttribute("maxlength", "500")
            CType(area, IAttributeAccessor).SetAttribute("placeholder", "Description")
            Return area
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtFollowupDate() As HtmlInputText
            Dim input As New HtmlInputText()
            Me.txtFollowupDate = input
            input.TemplateControl = Me
            CType(input, IAttributeAccessor).SetAttribute("type", "text")
            input.ID = "txtFollowupDate"
            input.Name = "txtFollowupDate"
            CType(input, IAttributeAccessor).SetAttribute("placeholder", "DD/MM/YYYY")
            CType(input, IAttributeAccessor).SetAttribute("style", "width: 10%;float:left")
            CType(input, IAttributeAccessor).SetAttribute("autocomplete", "off")
            input.MaxLength = 10
            CType(input, IAttributeAccessor).SetAttribute("class", "NewText Mandatoryinpage ")
            CType(input, IAttributeAccessor).SetAttribute("onfocus", "javascript:NewCal('txtFollowupDate','ddmmyyyy')")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtSave() As HtmlInputSubmit
            Dim button As New HtmlInputSubmit()
            Me.btSave = button
            button.TemplateControl = Me
            button.ID = "btSave"
            CType(button, IAttributeAccessor).SetAttribute("type", "submit")
            button.Value = "Save [Alt+S]"
            CType(button, IAttributeAccessor).SetAttribute("class", "NewButton nd")
            CType(button, IAttributeAccessor).SetAttribute("accesskey", "S")
            CType(button, IAttributeAccessor).SetAttribute("style", "height: 30px; min-width:100px; ")
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnRegClose() As HtmlInputSubmit
            Dim button As New HtmlInputSubmit()
            Me.btnRegClose = button
            button.TemplateControl = Me
            button.ID = "btnRegClose"
            CType(button, IAttributeAccessor).SetAttribute("type", "submit")
            CType(button, IAttributeAccessor).SetAttribute("class", "NewButton nd")
            button.Value = "Close [Alt+O]"
            CType(button, IAttributeAccessor).SetAttribute("accesskey", "O")
            CType(button, IAttributeAccessor).SetAttribute("style", "height: 30px; min-width:100px;")
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtSex() As HtmlInputButton
            Dim button As New HtmlInputButton()
            Me.btSex = button
            button.TemplateControl = Me
            button.ID = "btSex"
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            button.Value = "button"
            CType(button, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtPatientSearch() As HtmlInputButton
            Dim button As New HtmlInputButton()
            Me.btPatientSearch = button
            button.TemplateControl = Me
            button.ID = "btPatientSearch"
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            button.Value = "button"
            CType(button, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control13(__ctrl As TableItemStyle)
            __ctrl.Height = New Unit(22.0R, UnitType.Pixel)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control14(__ctrl As TableItemStyle)
            __ctrl.Height = New Unit(22.0R, UnitType.Pixel)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control15(__ctrl As PagerSettings)
            __ctrl.Mode = PagerButtons.NumericFirstLast
            __ctrl.FirstPageText = "First"
            __ctrl.NextPageText = "Next"
            __ctrl.PreviousPageText = "Prev."
            __ctrl.LastPageText = "Last"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control16(__ctrl As TableItemStyle)
            __ctrl.CssClass = "pgr"
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                        ")
            literal.SetStaticString(1, vbCrLf & "                                    ")
            AddHandler literal.DataBinding, AddressOf Me.__DataBind__control20
            Return literal
        End Function

        Public Sub __DataBind__control20(sender As Object, e As EventArgs)
            Dim dataContainer As IDataItemContainer
            Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            dataContainer = CType(literal.BindingContainer, IDataItemContainer)
            literal.SetDataBoundString(0, Convert.ToString(dataContainer.DataItemIndex + 1, CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control19(__ctrl As Control)
            Dim literal As DataBoundLiteralControl = Me.__BuildControl__control20()
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(literal)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control19), Nothing)
            field.HeaderText = "Sl#"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As BoundField
            Dim field As New BoundField()
            field.DataField = "LED_DATE"
            field.HeaderText = "Date"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As BoundField
            Dim field As New BoundField()
            field.DataField = "lcc_no"
            field.HeaderText = "Communication Count"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnldcslno"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control25
            Return hidden
        End Function

        Public Sub __DataBinding__control25(sender As Object, e As EventArgs)
            Dim dataContainer As IDataItemContainer
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            dataContainer = CType(hidden.BindingContainer, IDataItemContainer)
            hidden.Value = Convert.ToString(Me.Eval("LDC_SLNO"), CultureInfo.CurrentCulture)
            CType(hidden, IAttributeAccessor).SetAttribute("data-ldcslno", Convert.ToString(dataContainer.DataItem("LDC_SLNO"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                       <input id=""LCC_SLNO"" type=""hidden"" data-lccslno='")
            literal.SetStaticString(1, "' class=""noclass"" />" & vbCrLf & "                                        ")
            AddHandler literal.DataBinding, AddressOf Me.__DataBind__control26
            Return literal
        End Function

        Public Sub __DataBind__control26(sender As Object, e As EventArgs)
            Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            literal.SetDataBoundString(0, Convert.ToString(Me.Eval("LCC_SLNO"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As Label
            Dim descriptionLabel As New Label()
            descriptionLabel.TemplateControl = Me
            descriptionLabel.ApplyStyleSheetSkin(Me)
            descriptionLabel.ID = "CPC_DESC"
            descriptionLabel.CssClass = "spnPatientName"
            AddHandler descriptionLabel.DataBinding, AddressOf Me.__DataBinding__control27
            Return descriptionLabel
        End Function

        Public Sub __DataBinding__control27(sender As Object, e As EventArgs)
            Dim descriptionLabel As Label = CType(sender, Label)
            descriptionLabel.Text = Convert.ToString(Me.Eval("CPC_DESC"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control24(__ctrl As Control)
            Dim hidden As HtmlInputHidden
            Dim literal As DataBoundLiteralControl
            Dim descriptionLabel As Label
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl("                                        " & vbCrLf & "                                        "))
            hidden = Me.__BuildControl__control25()
            parser.AddParsedSubObject(hidden)
            literal = Me.__BuildControl__control26()
            parser.AddParsedSubObject(literal)
            descriptionLabel = Me.__BuildControl__control27()
            parser.AddParsedSubObject(descriptionLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control28(__ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control29(__ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control24), Nothing)
            field.HeaderText = "Purpose"
            Me.__BuildControl__control28(field.HeaderStyle)
            Me.__BuildControl__control29(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control30() As BoundField
            Dim field As New BoundField()
            field.DataField = "LSC_DESC"
            field.HeaderText = "Status"
            field.ItemStyle.CssClass = "Title"
            field.HeaderStyle.CssClass = "Title"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control31() As BoundField
            Dim field As New BoundField()
            field.DataField = "CRC_DESC"
            field.HeaderText = "Result"
            field.ItemStyle.CssClass = "Title"
            field.HeaderStyle.CssClass = "Title"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control32() As BoundField
            Dim field As New BoundField()
            field.DataField = "CTC_DESC"
            field.HeaderText = "Communication Mode"
            field.ItemStyle.CssClass = "Title"
            field.HeaderStyle.CssClass = "Title"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control33() As BoundField
            Dim field As New BoundField()
            field.DataField = "USERNAME"
            field.HeaderText = "User"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.CssClass = "UserName"
            field.HeaderStyle.CssClass = "UserName"
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control17(__ctrl As DataControlFieldCollection)
            Dim serialField As TemplateField = Me.__BuildControl__control18()
            __ctrl.Add(serialField)
            Dim dateField As BoundField = Me.__BuildControl__control21()
            __ctrl.Add(dateField)
            Dim countField As BoundField = Me.__BuildControl__control22()
            __ctrl.Add(countField)
            Dim purposeField As TemplateField = Me.__BuildControl__control23()
            __ctrl.Add(purposeField)
            Dim statusField As BoundField = Me.__BuildControl__control30()
            __ctrl.Add(statusField)
            Dim resultField As BoundField = Me.__BuildControl__control31()
            __ctrl.Add(resultField)
            Dim modeField As BoundField = Me.__BuildControl__control32()
            __ctrl.Add(modeField)
            Dim userField As BoundField = Me.__BuildControl__control33()
            __ctrl.Add(userField)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlgrdPatients() As GridView
            Dim grid As New GridView()
            Me.grdPatients = grid
            grid.ApplyStyleSheetSkin(Me)
            grid.ID = "grdPatients"
            grid.CssClass = "CommonTable dataTable grdPatient"
            CType(grid, IAttributeAccessor).SetAttribute("Style", "margin-top: 0px;")
            grid.BorderStyle = BorderStyle.None
            grid.CellSpacing = 0
            grid.CellPadding = 0
            grid.AllowPaging = True
            grid.AutoGenerateColumns = False
            grid.PageSize = 10
            grid.GridLines = GridLines.None
            grid.ShowHeaderWhenEmpty = True
            grid.Width = New Unit(100.0R, UnitType.Percentage)
            Me.__BuildControl__control13(grid.RowStyle)
            Me.__BuildControl__control14(grid.AlternatingRowStyle)
            Me.__BuildControl__control15(grid.PagerSettings)
            Me.__BuildControl__control16(grid.PagerStyle)
            Me.__BuildControl__control17(grid.Columns)
            Return grid
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSearchListDiv() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            Me.SearchListDiv = div
            div.TemplateControl = Me
            div.ID = "SearchListDiv"
            CType(div, IAttributeAccessor).SetAttribute("style", "margin-top: 3px; height: calc(40vh); overflow: auto; box-sizing: border-box; width: 100%; padding: 0px;")
            CType(div, IAttributeAccessor).SetAttribute("class", "LGBorder")
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(321, 25, True))
            parser.AddParsedSubObject(Me.__BuildControlgrdPatients())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return div
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control12(__ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(346, 479, True))
            parser.AddParsedSubObject(Me.__BuildControltxtLeadno())
            parser.AddParsedSubObject(New LiteralControl("  </td> <td style =""width:10%;"">&nbsp;" & vbCrLf & "                                        "))
            parser.AddParsedSubObject(Me.__BuildControlhfmhcode())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            parser.AddParsedSubObject(Me.__BuildControlhfuserCode())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                         "))
            parser.AddParsedSubObject(Me.__BuildControlhfPatientID())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            parser.AddParsedSubObject(Me.__BuildControlhidPrevSlno())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                         "))
            parser.AddParsedSubObject(Me.__BuildControlhidldcSlno())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>    " & vbCrLf & "                                  <td style=""white-space: nowrap; width: 10%"">Communication Count" & vbCrLf & "                                "))
            parser.AddParsedSubObject(Me.__BuildControltxtfcnt())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(825, 123, True))
            parser.AddParsedSubObject(Me.__BuildControllblRegDate())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControltxtRegDate())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControlhdnRenRegdate())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(948, 110, True))
            parser.AddParsedSubObject(Me.__BuildControlcmbLeadStatus())
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "                            </tr>" & vbCrLf & "                            <tr>" & vbCrLf & "                                <td>Purpose</td>" & vbCrLf & "                                <td>"))
            parser.AddParsedSubObject(Me.__BuildControlcmbPurpose())
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "                            </tr>" & vbCrLf & "                            <tr>" & vbCrLf & "                                <td>Result</td>" & vbCrLf & "                               <td>"))
            parser.AddParsedSubObject(Me.__BuildControlcmbleadRslt())
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "                            </tr>" & vbCrLf & "                            <tr>" & vbCrLf & "                                <td>Communication Mode</td>" & vbCrLf & "                                <td>"))
            parser.AddParsedSubObject(Me.__BuildControlcmbPrefCom())
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "                            </tr>" & vbCrLf & "                            <tr>" & vbCrLf & "                                <td>Remarks</td>      " & vbCrLf & "                                <td>                          " & vbCrLf & "                               "))
            parser.AddParsedSubObject(Me.__BuildControltxtdescription())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>  " & vbCrLf & "                             <tr>" & vbCrLf & "                                <td>Follow Up Communication</td>" & vbCrLf & "                                <td>"))
            parser.AddParsedSubObject(Me.__BuildControltxtFollowupDate())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1058, 314, True))
            parser.AddParsedSubObject(Me.__BuildControlbtSave())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            parser.AddParsedSubObject(Me.__BuildControlbtnRegClose())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                  "))
            parser.AddParsedSubObject(Me.__BuildControlbtSex())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                  "))
            parser.AddParsedSubObject(Me.__BuildControlbtPatientSearch())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                      " & vbCrLf & "            </div>" & vbCrLf & "            " & vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControlSearchListDiv())
            parser.AddParsedSubObject(New LiteralControl(" " & vbCrLf & "             </div>               " & vbCrLf & "            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel2() As UpdatePanel
            Dim panel As New UpdatePanel()
            Me.UpdatePanel2 = panel
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control12))
            panel.ID = "UpdatePanel2"
            Return panel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim form As New HtmlForm()
            Me.form1 = form
            form.ID = "form1"
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            parser.AddParsedSubObject(Me.__BuildControlScriptManager1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "       "))
            parser.AddParsedSubObject(Me.__BuildControldivLoadMessage())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            parser.AddParsedSubObject(Me.__BuildControlUpdatePanel2())
            parser.AddParsedSubObject(New LiteralControl(" " & vbCrLf & "    "))
            Return form
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(__ctrl As sm_leadcommunication_aspx)
            Me.InitializeCulture()
            Dim head As HtmlHead
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html>" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            head = Me.__BuildControl__control2()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    " & vbCrLf & "   " & vbCrLf & vbCrLf & "    <div id=""divMessage"" class=""divNormalMessage"" style=""display: none"">" & vbCrLf & "    </div>" & vbCrLf & "    "))
            parser.AddParsedSubObject(Me.__BuildControlform1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 1130153136
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

    End Class
End Namespace
