' The page builds and saves an ordered list of equipment for the theatre booking named by the
' Tbslno request value. On first load an empty six-column table is bound to the repeater, the
' stored assignments then replace it, and the template dropdown is filled. Add and Delete rebuild
' a DataTable from each repeater item's hidden fields and labels and rebind it, so the rendered
' controls carry the list between postbacks. hdnEquipmentID carries a comma-joined code list such
' as "0,E1,E2". Rows flagged Removed stay in the list but are hidden, so saving still sends them.
Imports System.Reflection.MethodBase
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Cylaza.Sysatro.CAS.Domain
Imports Cylaza.Sysatro.CAS.Core

Partial Class Theatre_EquipmentAssignments
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Used only by FillRepeater, to give the repeater the column schema with no rows.
    ''' </summary>
    Private _DtList As New DataTable
    Dim _genFun As New GenFunction
    Private Sub FillTemplateDdl()
        Try
            Dim dtTemplates As DataTable = (New TheaterBLL).GetEquipmentTemplateMaster()
            If Not IsNothing(dtTemplates) AndAlso dtTemplates.Rows.Count > 0 Then
                ddlTemplate.DataSource = dtTemplates
                ddlTemplate.DataValueField = "ETN_SLNO"
                ddlTemplate.DataTextField = "ETC_DESC"
                ddlTemplate.DataBind()
            End If
            ' Inserted after DataBind, so the placeholder is at index 0 even when no templates
            ' came back; its value "0" means no template chosen.
            ddlTemplate.Items.Insert(0, New WebControls.ListItem("--Select Template--", "0"))

        Catch ex As Exception
            ' Every handler here logs the method name, message and raw URL and then swallows the
            ' exception, so the page still renders.
            _genFun.AddToLogFile("Method : " & GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Binding an empty table still builds the repeater's first item, which holds the add inputs.
    ''' This must run before BindRepeaters, which rebinds only when the store returns a table.
    ''' </summary>
    Private Sub FillRepeater()
        Try
            _DtList.Columns.Add("EQ_CODE")
            _DtList.Columns.Add("EQ_NAME")
            _DtList.Columns.Add("EQ_TYPE")
            _DtList.Columns.Add("Priority")
            _DtList.Columns.Add("Removed")
            _DtList.Columns.Add("Saved")
            rptEquipments.DataSource = _DtList
            rptEquipments.DataBind()

        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    Private Sub BindRepeaters()
        Try

            ' Rows are selected by the session's HoCode and the booking number from the request.
            Dim dt As DataTable = New TheaterBLL().GetEquipmentAssignmentsByTb_Slno(Session("HoCode"), Request("Tbslno")) 'Pass Surgery slno
            If Not IsNothing(dt) Then
                rptEquipments.DataSource = dt
                rptEquipments.DataBind()
                ' Resetting to "0" before appending gives, for stored codes E1 and E2, the value
                ' "0,E1,E2".
                hdnEquipmentID.Value = 0
            End If
            ' If dt is Nothing, reading dt.Rows raises an exception that the Catch below logs, and
            ' hdnEquipmentID keeps its earlier value.
            For Each dr As DataRow In dt.Rows
                hdnEquipmentID.Value = hdnEquipmentID.Value + "," + dr("EQ_CODE")
            Next

        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try


    End Sub
    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Runs on every request, postbacks included, before any page work.
        _genFun.CheckSession()
        If Not Page.IsPostBack Then
            hdnEquipmentID.Value = 0
            FillRepeater()
            BindRepeaters()
            FillTemplateDdl()

            ' Checked only on first load; the Enabled value set here is kept in view state for
            ' later postbacks.
            Dim IsCompleted As Boolean = (New TheaterBLL).IsSurgeryCompleted(Request("Tbslno"))
            If IsCompleted = True Then
                btnSave.Enabled = False
            Else
                btnSave.Enabled = True
            End If
        End If
        ' Registered on every request, so focus returns to the template list after each postback
        ' unless a handler adds its own focus script.
        _genFun.RunScript(Me, "$('#ddlTemplate').focus();", True)
    End Sub
    Protected Sub rptEquipments_ItemCommand(source As Object, e As RepeaterCommandEventArgs) Handles rptEquipments.ItemCommand
        ' Registered before the command is handled, so it still runs when Add returns early with a
        ' warning.
        _genFun.RunScript(Me, "DrawPicker();", False)
        Dim dtGrid As New DataTable
        Dim dr As DataRow
        Dim rowEquipCode As String

        Try
            ' Same columns as FillRepeater, so the item template finds every field it binds.
            dtGrid.Columns.Add("EQ_CODE")
            dtGrid.Columns.Add("EQ_NAME")
            dtGrid.Columns.Add("EQ_TYPE")
            dtGrid.Columns.Add("Priority")
            dtGrid.Columns.Add("Removed")
            dtGrid.Columns.Add("Saved")
            Select Case e.CommandName
                Case "Add"
                    ' The add inputs (hdnEquiCode, txtEquipments, hdnEqType) are read from the
                    ' repeater's first child control, not from Items.
                    Dim Control = rptEquipments.Controls(0).Controls(0)
                    ' The hidden code, not the typed text, decides whether an equipment was
                    ' picked.
                    If CType(Control.FindControl("hdnEquiCode"), HtmlInputHidden).Value = "" Then
                        _genFun.RunScript(Me, "ShowError('Warning','Equipment Name Cannot be Blank');", False)
                        CType(Control.FindControl("txtEquipments"), TextBox).Focus()
                        Return
                    End If
                    Control = Nothing

                    With rptEquipments
                        dtGrid.Clear()
                        ' Every current item is copied, hidden removed ones included, and Priority
                        ' is renumbered by position: three items become 1, 2, 3 whatever
                        ' hdnPriority held.
                        For i As Integer = 0 To rptEquipments.Items.Count - 1
                            dr = dtGrid.NewRow()
                            dr("EQ_CODE") = CType(.Items(i).FindControl("hdnEquipmentCode"), HtmlInputHidden).Value
                            dr("EQ_NAME") = CType(.Items(i).FindControl("lblEquipmentName"), Label).Text
                            dr("EQ_TYPE") = CType(.Items(i).FindControl("lblEqType"), Label).Text
                            dr("Removed") = CType(.Items(i).FindControl("hidRemoved"), HtmlInputHidden).Value
                            dr("Saved") = CType(.Items(i).FindControl("hidSaved"), HtmlInputHidden).Value
                            dr("Priority") = i + 1
                            dtGrid.Rows.Add(dr)
                        Next
                    End With
                    Dim Control1 = rptEquipments.Controls(0).Controls(0)

                    ' Quotes are doubled for the DataTable filter syntax. A code is accepted when
                    ' absent, or when present with Removed=1; a removed E1 can thus be added again
                    ' as a second E1 row.
                    If (dtGrid.Select("EQ_CODE='" & CType(Control1.FindControl("hdnEquiCode"), HtmlInputHidden).Value.Replace("'", "''") & "'").Count() = 0) Or
                           (dtGrid.Select("EQ_CODE='" & CType(Control1.FindControl("hdnEquiCode"), HtmlInputHidden).Value.Replace("'", "''") & "' and Removed=1").Count() > 0) Then


                        dr = dtGrid.NewRow()
                        dr("EQ_CODE") = CType(Control1.FindControl("hdnEquiCode"), HtmlInputHidden).Value
                        dr("EQ_NAME") = CType(Control1.FindControl("txtEquipments"), TextBox).Text
                        dr("EQ_TYPE") = CType(Control1.FindControl("hdnEqType"), HtmlInputHidden).Value
                        dr("Removed") = 0
                        dr("Saved") = 0
                        ' Placed last: with three rows already copied, the new row gets priority
                        ' 4.
                        dr("Priority") = dtGrid.Rows.Count + 1
                        hdnEquipmentID.Value = hdnEquipmentID.Value + "," + dr("EQ_CODE")

                        dtGrid.Rows.Add(dr)
                    Else
                        _genFun.RunScript(Me, "ShowError('Warning','Equipment Already Added');", False)
                        CType(Control1.FindControl("txtEquipments"), TextBox).Focus()
                        Return
                    End If
                    Control1 = Nothing
                    _genFun.RunScript(Me, "$('#rptEquipments_txtEquipments').focus();", False)
            End Select


            ' Add either returned early or built dtGrid above; both commands end at the shared
            ' rebind below.
            Select Case e.CommandName
                Case "Delete"

                    With rptEquipments
                        dtGrid.Clear()
                        For i As Integer = 0 To rptEquipments.Items.Count - 1
                            rowEquipCode = CType(.Items(i).FindControl("hdnEquipmentCode"), HtmlInputHidden).Value
                            ' A row is dropped only when it is the deleted code and not saved; a
                            ' saved row is kept and flagged Removed, so saving can report the
                            ' removal.
                            If e.CommandArgument <> rowEquipCode Or CType(.Items(i).FindControl("hidSaved"), HtmlInputHidden).Value = 1 Then
                                dr = dtGrid.NewRow()
                                dr("EQ_NAME") = CType(.Items(i).FindControl("lblEquipmentName"), Label).Text
                                dr("EQ_TYPE") = CType(.Items(i).FindControl("lblEqType"), Label).Text
                                dr("EQ_CODE") = CType(.Items(i).FindControl("hdnEquipmentCode"), HtmlInputHidden).Value
                                ' Delete keeps each row's existing priority instead of
                                ' renumbering, so gaps such as 1, 3 can remain until the next Add.
                                dr("Priority") = CType(.Items(i).FindControl("hdnPriority"), HiddenField).Value
                                If hdnEquipmentID.Value.IndexOf(dr("EQ_CODE")) > -1 Then
                                    ' The filter drops every list element equal to the deleted
                                    ' code, whichever row is being copied.
                                    hdnEquipmentID.Value = String.Join(",", hdnEquipmentID.Value.Split(","c).Where(Function(code) code <> e.CommandArgument))
                                End If

                                If e.CommandArgument = CType(.Items(i).FindControl("hdnEquipmentCode"), HtmlInputHidden).Value Then
                                    dr("Removed") = 1
                                Else
                                    dr("Removed") = CType(.Items(i).FindControl("hidRemoved"), HtmlInputHidden).Value
                                End If

                                dr("Saved") = CType(.Items(i).FindControl("hidSaved"), HtmlInputHidden).Value
                                dtGrid.Rows.Add(dr)
                            End If
                            ' Runs for dropped rows too, so the code leaves the list even when its
                            ' row was not copied.
                            If hdnEquipmentID.Value.IndexOf(e.CommandArgument) > -1 Then
                                hdnEquipmentID.Value = String.Join(",", hdnEquipmentID.Value.Split(","c).Where(Function(code) code <> e.CommandArgument))
                            End If
                        Next
                    End With
                    _genFun.RunScript(Me, "$('#rptEquipments_txtEquipments').focus();", False)
            End Select

            ' The whole table is rebound, so rows not copied above disappear from the page.
            dtGrid.AcceptChanges()
            rptEquipments.DataSource = dtGrid
            rptEquipments.DataBind()


        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub
    Protected Sub rptEquipments_ItemDataBound(sender As Object, e As RepeaterItemEventArgs) Handles rptEquipments.ItemDataBound
        If e.Item.ItemType = ListItemType.Item Or e.Item.ItemType = ListItemType.AlternatingItem Then
            ' Hidden rows stay in Items, so btnSave_Click still reads them and sends their Removed
            ' flag.
            If CType(e.Item.FindControl("hidRemoved"), HtmlInputHidden).Value = 1 Then
                e.Item.Visible = False
            End If
        End If

    End Sub
    Protected Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        Dim assignments As New List(Of ResourcesAssignmentDto)
        Try

            ' With no items at all, nothing is sent and only a warning is shown.
            If rptEquipments.Items.Count > 0 Then
                With rptEquipments
                    For i As Integer = 0 To rptEquipments.Items.Count - 1
                        Dim assignment As New ResourcesAssignmentDto
                        assignment.TheatBookSlNo = Request("Tbslno")
                        assignment.ResourceType = "EQ"
                        assignment.EquipmentCode = CType(.Items(i).FindControl("hdnEquipmentCode"), HtmlInputHidden).Value
                        ' Priority comes from each item's hdnPriority, as last set by Add, Delete
                        ' or the stored rows.
                        assignment.PriorityOrder = CType(.Items(i).FindControl("hdnPriority"), HiddenField).Value
                        assignment.UserCode = Session("UserCode")
                        assignment.HoCode = Session("HoCode")
                        ' A hidden value of "0" maps to False; any other value maps to True.
                        assignment.Saved = IIf(CType(.Items(i).FindControl("hidSaved"), HtmlInputHidden).Value = 0, False, True)
                        assignment.Removed = IIf(CType(.Items(i).FindControl("hidRemoved"), HtmlInputHidden).Value = 0, False, True)
                        assignments.Add(assignment)
                    Next
                End With

                ' The result is only acted on when it is a Boolean; any other result shows no
                ' message.
                Dim status As Object = New TheaterBLL().SaveEquipmentsAssignments(assignments)
                If TypeOf status Is Boolean Then
                    If CBool(status) Then
                        ' Reloading from the store replaces the posted rows and rebuilds
                        ' hdnEquipmentID from the saved codes.
                        BindRepeaters()
                        _genFun.RunScript(Me, "ShowError('Info','Data Saved Successfully')", False)
                    Else
                        _genFun.RunScript(Me, "ShowError('Error','There is an Error')", False)
                    End If
                End If
            Else
                _genFun.RunScript(Me, "ShowError('Warning','Please Select an Equipment')", False)
            End If
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFun.RunScript(Me, "ShowError('Error','There is an Error')", False)
        End Try


    End Sub

    Protected Sub ddlTemplate_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ddlTemplate.SelectedIndexChanged
        Try

            ' The placeholder's value "0" is passed like any other template number.
            Dim dt As DataTable = New TheaterBLL().GetEquipmentTemplateDetails(ddlTemplate.SelectedValue)
            ' The list is replaced only when the template returns rows, so choosing the
            ' placeholder or an empty template leaves the current list untouched; otherwise
            ' unsaved edits are discarded.
            If Not IsNothing(dt) AndAlso dt.Rows.Count > 0 Then
                rptEquipments.DataSource = dt
                rptEquipments.DataBind()
                hdnEquipmentID.Value = 0
                For Each dr As DataRow In dt.Rows
                    hdnEquipmentID.Value = hdnEquipmentID.Value + "," + dr("EQ_CODE")
                Next
            End If
            _genFun.RunScript(Me, "$('#ddlTemplate').focus();", False)
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
End Class
