Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class theatre_equipmentassignments_aspx
        Inherits Global.Theatre_EquipmentAssignments
        Implements System.Web.SessionState.IRequiresSessionState

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/Theatre/EquipmentAssignments.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(1) As String
                dependencies(0) = "~/Theatre/EquipmentAssignments.aspx"
                dependencies(1) = "~/Theatre/EquipmentAssignments.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            Me.Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlTitle
            Dim title As New HtmlTitle()
            Dim parser As IParserAccessor = title
            parser.AddParsedSubObject(New LiteralControl("Theatre Equipment Assignments"))
            Return title
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRPatientRecord.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/NSStyle.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRStyle.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../CSS/jquery.datetimepicker.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../CSS/jquery-DT-pagination.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            Dim head As New HtmlHead("head")
            Dim title As HtmlTitle = __BuildControl__control3()
            Dim patientRecordLink, nsStyleLink, emrStyleLink, jqueryUiLink, dateTimePickerLink, paginationLink As HtmlLink
            Dim parser As IParserAccessor = head
            parser.AddParsedSubObject(title)
            patientRecordLink = __BuildControl__control4()
            parser.AddParsedSubObject(patientRecordLink)
            nsStyleLink = __BuildControl__control5()
            parser.AddParsedSubObject(nsStyleLink)
            emrStyleLink = __BuildControl__control6()
            parser.AddParsedSubObject(emrStyleLink)
            jqueryUiLink = __BuildControl__control7()
            parser.AddParsedSubObject(jqueryUiLink)
            dateTimePickerLink = __BuildControl__control8()
            parser.AddParsedSubObject(dateTimePickerLink)
            paginationLink = __BuildControl__control9()
            parser.AddParsedSubObject(paginationLink)
            head.SetRenderMethodDelegate(New RenderMethod(AddressOf __Render__control2))
            Return head
        End Function

        Private Sub __Render__control2(__w As HtmlTextWriter, parameterContainer As Control)
            parameterContainer.Controls(0).RenderControl(__w)
            parameterContainer.Controls(1).RenderControl(__w)
            parameterContainer.Controls(2).RenderControl(__w)
            parameterContainer.Controls(3).RenderControl(__w)
            parameterContainer.Controls(4).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 0, 457, True)
            parameterContainer.Controls(5).RenderControl(__w)
            __w.Write(vbCrLf & "    <script type=""text/javascript"" src=""../jqueryui/js/jquery.dataTables.js""></script>" & vbCrLf & "    <script src=""../jqueryui/js/jquery-DT-pagination.js"" type=""text/javascript""></script>" & vbCrLf & "    ")
            parameterContainer.Controls(6).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 457, 2757, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("Tbslno")))
            Me.WriteUTF8ResourceString(__w, 3214, 6196, True)
            __w.Write(btnSave.ClientID)
            Me.WriteUTF8ResourceString(__w, 9410, 2676, True)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlEntryDate() As HtmlGenericControl
            Dim span As New HtmlGenericControl("span")
            EntryDate = span
            span.ID = "EntryDate"
            Return span
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim manager As New ScriptManager()
            ScriptManager1 = manager
            manager.ID = "ScriptManager1"
            manager.ScriptMode = ScriptMode.Release
            Return manager
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(__ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div class=""divNormalMessage"">" & vbCrLf & "                        Processing.. Please Wait...</div>" & vbCrLf & "                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdateProgess1() As UpdateProgress
            Dim progress As New UpdateProgress()
            UpdateProgess1 = progress
            progress.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control10))
            progress.ID = "UpdateProgess1"
            Return progress
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlddlTemplate() As DropDownList
            Dim dropDown As New DropDownList()
            ddlTemplate = dropDown
            dropDown.TemplateControl = Me
            dropDown.ApplyStyleSheetSkin(Me)
            dropDown.ID = "ddlTemplate"
            dropDown.Width = New Unit(40.0R, UnitType.Percentage)
            dropDown.AutoPostBack = True
            Return dropDown
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As TextBox
            Dim textBox As New TextBox()
            textBox.TemplateControl = Me
            textBox.ApplyStyleSheetSkin(Me)
            textBox.ID = "txtEquipments"
            CType(textBox, IAttributeAccessor).SetAttribute("class", "clsDictList")
            CType(textBox, IAttributeAccessor).SetAttribute("Style", "width: 89%;")
            CType(textBox, IAttributeAccessor).SetAttribute("placeholder", "Equipments")
            CType(textBox, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return textBox
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnEquiCode"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnEqType"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As ImageButton
            Dim button As New ImageButton()
            button.TemplateControl = Me
            button.ApplyStyleSheetSkin(Me)
            button.ImageUrl = "../Img/add.png"
            CType(button, IAttributeAccessor).SetAttribute("Class", "AddButton")
            button.ID = "imgAdd"
            button.CommandName = "Add"
            button.ToolTip = "Add"
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control12(__ctrl As Control)
            Dim equipmentsBox As TextBox
            Dim equipmentCode, equipmentType As HtmlInputHidden
            Dim addButton As ImageButton
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12086, 504, True))
            equipmentsBox = __BuildControl__control13()
            parser.AddParsedSubObject(equipmentsBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
            equipmentCode = __BuildControl__control14()
            parser.AddParsedSubObject(equipmentCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
            equipmentType = __BuildControl__control15()
            parser.AddParsedSubObject(equipmentType)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
            addButton = __BuildControl__control16()
            parser.AddParsedSubObject(addButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                </td>" & vbCrLf & "                                            </tr>" & vbCrLf & "                                    "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            hidden.ID = "hdnEquipmentCode"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control18
            Return hidden
        End Function

        Public Sub __DataBinding__control18(sender As Object, e As EventArgs)
            Dim dataContainer As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            dataContainer = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(dataContainer.DataItem("EQ_CODE"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidRemoved"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control19
            Return hidden
        End Function

        Public Sub __DataBinding__control19(sender As Object, e As EventArgs)
            Dim dataContainer As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            dataContainer = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(dataContainer.DataItem("Removed"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidSaved"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control20
            Return hidden
        End Function

        Public Sub __DataBinding__control20(sender As Object, e As EventArgs)
            Dim dataContainer As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            dataContainer = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(dataContainer.DataItem("Saved"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As Label
            Dim label As New Label()
            label.TemplateControl = Me
            label.ApplyStyleSheetSkin(Me)
            label.ID = "lblEquipmentName"
            AddHandler label.DataBinding, AddressOf __DataBinding__control21
            Return label
        End Function

        Public Sub __DataBinding__control21(sender As Object, e As EventArgs)
            Dim dataContainer As RepeaterItem
            Dim target As Label = CType(sender, Label)
            dataContainer = CType(target.BindingContainer, RepeaterItem)
            target.Text = Convert.ToString(dataContainer.DataItem("EQ_NAME"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As Label
            Dim label As New Label()
            label.TemplateControl = Me
            label.ApplyStyleSheetSkin(Me)
            label.ID = "lblEqType"
            AddHandler label.DataBinding, AddressOf __DataBinding__control22
            Return label
        End Function

        Public Sub __DataBinding__control22(sender As Object, e As EventArgs)
            Dim dataContainer As RepeaterItem
            Dim target As Label = CType(sender, Label)
            dataContainer = CType(target.BindingContainer, RepeaterItem)
            target.Text = Convert.ToString(dataContainer.DataItem("EQ_TYPE"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As HiddenField
            Dim hidden As New HiddenField()
            hidden.TemplateControl = Me
            hidden.ID = "hdnPriority"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control23
            Return hidden
        End Function

        Public Sub __DataBinding__control23(sender As Object, e As EventArgs)
            Dim dataContainer As RepeaterItem
            Dim target As HiddenField = CType(sender, HiddenField)
            dataContainer = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(dataContainer.DataItem("Priority"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As ImageButton
            Dim button As New ImageButton()
            button.TemplateControl = Me
            button.ApplyStyleSheetSkin(Me)
            button.ImageUrl = "../Img/Clear.png"
            CType(button, IAttributeAccessor).SetAttribute("Class", "NewButton")
            CType(button, IAttributeAccessor).SetAttribute("style", "padding:0px;margin-top:1px")
            button.ID = "imgClose"
            button.CommandName = "Delete"
            button.ToolTip = "Delete"
            AddHandler button.DataBinding, AddressOf __DataBinding__control24
            Return button
        End Function

        Public Sub __DataBinding__control24(sender As Object, e As EventArgs)
            Dim dataContainer As RepeaterItem
            Dim target As ImageButton = CType(sender, ImageButton)
            dataContainer = CType(target.BindingContainer, RepeaterItem)
            target.CommandArgument = Convert.ToString(dataContainer.DataItem("EQ_CODE"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control17(__ctrl As Control)
            Dim equipmentCode, removed, saved As HtmlInputHidden
            Dim equipmentName, equipmentType As Label
            Dim priority As HiddenField
            Dim closeButton As ImageButton
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        <tr>" & vbCrLf & "                                            <td style=""width: 30%"">" & vbCrLf & "                                                "))
            equipmentCode = __BuildControl__control18()
            parser.AddParsedSubObject(equipmentCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            removed = __BuildControl__control19()
            parser.AddParsedSubObject(removed)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            saved = __BuildControl__control20()
            parser.AddParsedSubObject(saved)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            equipmentName = __BuildControl__control21()
            parser.AddParsedSubObject(equipmentName)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td>" & vbCrLf & "                                                "))
            equipmentType = __BuildControl__control22()
            parser.AddParsedSubObject(equipmentType)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            priority = __BuildControl__control23()
            parser.AddParsedSubObject(priority)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""width: 10%; text-align: right"">" & vbCrLf & "                                                "))
            closeButton = __BuildControl__control24()
            parser.AddParsedSubObject(closeButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                        </tr>" & vbCrLf & "                                    "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control25(__ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </table>" & vbCrLf & "                                    "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlrptEquipments() As Repeater
            Dim repeater As New Repeater()
            rptEquipments = repeater
            repeater.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control12))
            repeater.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control17))
            repeater.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control25))
            repeater.ID = "rptEquipments"
            Return repeater
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDivRepeater() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            DivRepeater = div
            div.TemplateControl = Me
            div.ID = "DivRepeater"
            CType(div, IAttributeAccessor).SetAttribute("style", "width: 100%; overflow-y: auto;box-sizing: border-box;margin-top:13px")
            Dim repeater As Repeater
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                              "))
            repeater = __BuildControlrptEquipments()
            parser.AddParsedSubObject(repeater)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return div
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnSave() As Button
            Dim button As New Button()
            btnSave = button
            button.TemplateControl = Me
            button.ApplyStyleSheetSkin(Me)
            button.ID = "btnSave"
            button.CssClass = "NewButton"
            CType(button, IAttributeAccessor).SetAttribute("Style", " position: relative; width: 100px;")
            button.Text = "Save[Alt+S]"
            button.AccessKey = "S"
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnEquipmentID() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdnEquipmentID = hidden
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnEquipmentID"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(__ctrl As Control)
            Dim templateList As DropDownList
            Dim repeaterDiv As HtmlGenericControl
            Dim saveButton As Button
            Dim equipmentId As HtmlInputHidden
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12590, 725, True))
            templateList = __BuildControlddlTemplate()
            parser.AddParsedSubObject(templateList)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                               </div>" & vbCrLf & "                               </td>" & vbCrLf & "                              </tr>" & vbCrLf & "                           </table>" & vbCrLf & "                            </div>" & vbCrLf & "                            "))
            repeaterDiv = __BuildControlDivRepeater()
            parser.AddParsedSubObject(repeaterDiv)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(13315, 449, True))
            saveButton = __BuildControlbtnSave()
            parser.AddParsedSubObject(saveButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            " & vbCrLf & "                              </td>" & vbCrLf & "                             </tr>" & vbCrLf & "                            </table>" & vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & "                    "))
            equipmentId = __BuildControlhdnEquipmentID()
            parser.AddParsedSubObject(equipmentId)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim panel As New UpdatePanel()
            UpdatePanel1 = panel
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control11))
            panel.ID = "UpdatePanel1"
            TryCast(CObj(panel), IAttributeAccessor)?.SetAttribute("AssociatedUpdatePanelID", "UpdParameter")
            TryCast(CObj(panel), IAttributeAccessor)?.SetAttribute("style", "width:100%;height:100%;box-sizing: border-box;")
            Return panel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim form As New HtmlForm()
            form1 = form
            form.ID = "form1"
            Dim manager As ScriptManager
            Dim progress As UpdateProgress
            Dim panel As UpdatePanel
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            manager = __BuildControlScriptManager1()
            parser.AddParsedSubObject(manager)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(13764, 279, True))
            progress = __BuildControlUpdateProgess1()
            parser.AddParsedSubObject(progress)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            panel = __BuildControlUpdatePanel1()
            parser.AddParsedSubObject(panel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "    "))
            Return form
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(__ctrl As theatre_equipmentassignments_aspx)
            InitializeCulture()
            Dim head As HtmlHead
            Dim entryDateSpan As HtmlGenericControl
            Dim form As HtmlForm
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            head = __BuildControl__control2()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    <div class=""TitleDisplay"">" & vbCrLf & "        Equipment Assignments"))
            entryDateSpan = __BuildControlEntryDate()
            parser.AddParsedSubObject(entryDateSpan)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    "))
            form = __BuildControlform1()
            parser.AddParsedSubObject(form)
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
            Return 206726984
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace
