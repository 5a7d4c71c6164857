<%@ Page Language="VB" AutoEventWireup="false" CodeFile="EquipmentAssignments.aspx.vb" Inherits="Theatre_EquipmentAssignments" %>

<!DOCTYPE html PUBLIC "-//W3C//DTD XHTML 1.0 Transitional//EN" "http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd">
<html xmlns="http://www.w3.org/1999/xhtml">
<head runat="server">
    <title>Theatre Equipment Assignments</title>
    <link href="../css/EMRPatientRecord.css" rel="stylesheet" type="text/css" />
    <link href="../css/NSStyle.css" rel="stylesheet" type="text/css" />
    <link href="../css/EMRStyle.css" rel="stylesheet" type="text/css" />
    <link href="../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css" rel="stylesheet" type="text/css" />
    <script src="../jqueryui/js/jquery.min.js" type="text/javascript"></script>
    <script src="../jqueryui/js/jquery-ui.min.js" type="text/javascript"></script>
    <link href="../CSS/jquery.datetimepicker.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript" src="../jqueryui/js/jquery.dataTables.js"></script>
    <script src="../jqueryui/js/jquery-DT-pagination.js" type="text/javascript"></script>
    <link href="../CSS/jquery-DT-pagination.css" rel="stylesheet" type="text/css" />
    <style type="text/css">
        #DivMain {
            width: 99.3%;
            height: 89.5%;
            box-sizing: border-box;
            border: 1px solid #C0BBBB;
            border-radius: 5px;
            vertical-align: top;
            float: left;
        }

        .divNormalMessage {
            position: fixed;
            top:50%;
            left:54.5%;
            z-index: 9999;
            margin: auto;
            border: 1px solid #B9B2B2;
            padding: 15px 10px;
            border: 1px solid #B9B2B2;
            background-color: #F7EEEE;
            font-size: 13px;
            color: #222;
            font-size: 20px;
        }
    </style>
    <script src="../Theatre/JSFormTemplate.js" type="text/javascript"></script>
    <script>
        var TBLSLNO = '<%=HttpUtility.JavaScriptStringEncode(Request("Tbslno")) %>';
        $(document).ready(function () {
            setTimeout(function () { $("#<%=btnSave.ClientID%>").focus(); }, 20);
            MainFrames = (window.frameElement.parentElement.parentElement.parentElement);
        });
    </script>
</head>
<body>
    <div class="TitleDisplay">
        Equipment Assignments<span id="EntryDate" runat="server"></span>
    </div>
    <form id="form1" runat="server">
        <asp:ScriptManager ID="ScriptManager1" runat="server" ScriptMode="Release"></asp:ScriptManager>
        <div id="DivMain">
        <asp:UpdateProgress ID="UpdateProgess1" runat="server">
            <ProgressTemplate>
                    <div class="divNormalMessage">
                        Processing.. Please Wait...</div>
                </ProgressTemplate>
        </asp:UpdateProgress>
            <asp:UpdatePanel ID="UpdatePanel1" AssociatedUpdatePanelID="UpdParameter" runat="server" style="width:100%;height:100%;box-sizing: border-box;">
            <ContentTemplate>
                <div style="width: 100%; height: auto; box-sizing: border-box; background-color: #EBF1F1; border: 1px solid #d2d2d2; border-radius: 5px;overflow-y:auto;">
                    <div style="width: 60%; height: auto; padding-top: 1%; padding-left: 30%; padding-right: 30%; box-sizing: border-box;">
                        <table style="width: 100%">
                            <tr>
                                <td style="width: 15%; text-align: right">
                                    <label class="FieldLabel">
                                        Template</label>
                                </td>
                                <td>
                                    <div style="float: left; width: 100%">
                                        <asp:DropDownList ID="ddlTemplate" runat="server" Width="40%" AutoPostBack="true">
                                        </asp:DropDownList>
                               </div>
                               </td>
                              </tr>
                           </table>
                            </div>
                            <div id="DivRepeater" runat="server" style="width: 100%; overflow-y: auto;box-sizing: border-box;margin-top:13px">
                              <asp:Repeater ID="rptEquipments" runat="server">
                                    <HeaderTemplate>
                                        <table style="width: 100%">
                                            <tr>
                                                <td style="width: 30%">
                                                    <asp:TextBox ID="txtEquipments" runat="server" class="clsDictList" Style="width: 89%;" placeholder="Equipments" autocomplete="off"></asp:TextBox>
                                                    <input type="hidden" id="hdnEquiCode" runat="server" />
                                                    <input type="hidden" id="hdnEqType" runat="server" />
                                                    <asp:ImageButton ID="imgAdd" runat="server" ImageUrl="../Img/add.png" Class="AddButton" CommandName="Add" ToolTip="Add" />
                                                </td>
                                            </tr>
                                    </HeaderTemplate>
                                    <ItemTemplate>
                                        <tr>
                                            <td style="width: 30%">
                                                <input id="hdnEquipmentCode" type="hidden" runat="server" value='<%# Container.DataItem("EQ_CODE") %>' />
                                                <input type="hidden" id="hidRemoved" runat="server" value='<%# Container.DataItem("Removed") %>' />
                                                <input type="hidden" id="hidSaved" runat="server" value='<%# Container.DataItem("Saved") %>' />
                                                <asp:Label ID="lblEquipmentName" runat="server" Text='<%# Container.DataItem("EQ_NAME") %>'></asp:Label>
                                            </td>
                                            <td>
                                                <asp:Label ID="lblEqType" runat="server" Text='<%# Container.DataItem("EQ_TYPE") %>'></asp:Label>
                                                <asp:HiddenField ID="hdnPriority" runat="server" Value='<%# Container.DataItem("Priority") %>' />
                                            </td>
                                            <td style="width: 10%; text-align: right">
                                                <asp:ImageButton ID="imgClose" runat="server" ImageUrl="../Img/Clear.png" Class="NewButton" style="padding:0px;margin-top:1px" CommandName="Delete" ToolTip="Delete" CommandArgument='<%# Container.DataItem("EQ_CODE") %>' />
                                            </td>
                                        </tr>
                                    </ItemTemplate>
                                    <FooterTemplate>
                                        </table>
                                    </FooterTemplate>
                              </asp:Repeater>
                            </div>
                            <div style="width: 60%; height: 600px; padding-top: 1%; padding-left: 30%; padding-right: 30%; box-sizing: border-box;">
                             <table style="width: 100%">
                              <tr>
                               <td>
                            <asp:Button ID="btnSave" runat="server" CssClass="NewButton" Style=" position: relative; width: 100px;" Text="Save[Alt+S]" AccessKey="S" />
                            
                              </td>
                             </tr>
                            </table>
                        </div>
                    </div>
                    <input type="hidden" id="hdnEquipmentID" runat="server" />
                </ContentTemplate>
        </asp:UpdatePanel>
        </div>
    </form>
</body>
</html>
