<%@ Page Language="VB" AutoEventWireup="false" CodeFile="NSSettings.aspx.vb" Inherits="NS_NSSettings" %>

<!DOCTYPE html PUBLIC "-//W3C//DTD XHTML 1.0 Transitional//EN" "http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd">
<html xmlns="http://www.w3.org/1999/xhtml">
<head runat="server">
    <title>Ellíder NS :: Settings >> Easy to Use Web EMR for your clinical requirements.
    </title>
    <link rel="shortcut icon" href="../Img/favicon.ico" />
    <link href="../css/EMRStyle.css" rel="stylesheet" type="text/css" />
    <link href="../CSS/EMRPatientRecord.css" rel="stylesheet" type="text/css" />
    <link rel="stylesheet" href="../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css" />
    <script src="../Scripts/NSSettings.js" type="text/javascript"></script>
    <style type="text/css">
        .auto-style3 {
            border: 1px solid #cccccc;
        }

        .NewButton {
            background-color: #FBF8F9;
            background-image: url(/img/btn.png);
            background-repeat: repeat-x;
            border-color: #CAD0C9;
            border-radius: 5px 5px 5px 5px;
            border-style: solid;
            border-width: 1px;
            text-align: center;
            min-width: 5em;
        }

            .NewButton:focus {
                outline: none;
            }
    </style>
</head>
<body>
    <form id="form1" runat="server">
        <div>
            <asp:ScriptManager ID="ScriptManager1" runat="server"></asp:ScriptManager>
            <div id="divErrorMessage" style="">
            </div>
            
            <div class="Clear">
            </div>
            <asp:UpdatePanel runat="server" ID="UpdatePanel3" style="width: 100%;">
                <ContentTemplate>
                    <div id="divSettings" style="margin-top: 35px; width: 100%;box-sizing:border-box">
                        <h3 class="TabStyle" style="margin-top: -30px">General Settings
                        <asp:DropDownList ID="DdlOutLet" runat="server" class="chooseCombo Mandatory" Style="width: 20%; float: right">
                            <asp:ListItem Text="--Select--"></asp:ListItem>
                        </asp:DropDownList>
                            <label id="lblOutLet" runat="server" for="DdlOutLet" style="float: right;color:black;font-size:13px; margin-right: 10px;">
                                OUTLET
                            </label>
                            <input type="button" id="btnChangeOutletSetting" runat="server" style="display: none" />
                        </h3>
                        <table style="width: 100%">
                                <tr>
                                    <td>
                                        <input type="checkbox" id="chkShowSignificentData" runat="server" />Show Significant Data
                                    </td>
                                    <td>
                                        <input type="checkbox" id="chkHideDrugScheduleColumn" runat="server" />Hide Drug Schedules Column
                                    </td>
                                    <td>
                                        <input type="checkbox" id="chkVrblOrdrEyewitness" runat="server" />Ask For EyeWitness On Verbal Order
                                    </td>

                                    <td>
                                        <input type="checkbox" id="chkDischargePatients" runat="server" />Discharge Patients If Bill Paid
                                    </td>
                                    <td>
                                        <input type="checkbox" id="chkZeroStockMedicines" runat="server" />Stop Billing Of Zero Stock Medicines
                                    </td>
                                    <td>
                                        <input type="checkbox" id="chkAutoVerification" runat="server" />Enable Auto Verification Of Historical Data 
                                    </td>
                                </tr>
                                <tr>
                                    <td>
                                        <input type="checkbox" id="chkBladder" runat="server" />Enable Bladder Volume
                                    </td>
                                    <td>
                                        <input type="checkbox" id="chkLabtype" runat="server" />Disable Lab Test Category 
                                    </td>
                                    <td>
                                        <input type="checkbox" id="chkPathologyType" runat="server" style="margin-left: 1.7%;" />Disable Pathology Test Category
                                    </td>
                                    <td>
                                        <input type="text" id="txtLmtEntryDateHours" runat="server" style="width: 3%; margin-left: 0%;"
                                            onkeypress="return numPlusOnly(event);" maxlength="3" placeholder="0" autocomplete="off" />After Verified,Edit Allowed Within The Hours
                                    </td>
                                    <td>
                                        <asp:DropDownList ID="DdlTaxCode" runat="server" title="Tax Code For This Medicine" Style="margin-left: -25%;" Width="280px" ToolTip="Tax Code">
                                        </asp:DropDownList>
                                        Tax Code For This Medicine 
                                    </td>
                                    <td>
                                        <asp:DropDownList ID="DdlManufacture" runat="server" title="Manufacture Code for this Medicine " Style="margin-left: -25%;" Width="280px" ToolTip="manufacture">
                                        </asp:DropDownList>
                                        
                                    </td>
                                </tr>
                                <tr>
                                    <td>
                                        <input type="checkbox" id="chkDefaultPharmacy" runat="server" />Enable Default Pharmacy
                                    </td>
                                    <td>
                                        <input type="checkbox" id="chkBlockBillAfterverify" runat="server" />Stop Billing After Verification 
                                    </td>
                                    <td>
                                        <input type="checkbox" id="chkSchMedRefund" runat="server" />Allow Schedule Medicine Without Pharmacy 
                                    </td>
                                    <td>
                                        <input type="checkbox" id="chkBillDisc" runat="server" />Billing Discount
                                    </td>
                                    <td>
                                        <input type="checkbox" id="chkPharmReqOnSchedule" runat="server" />Add Pharmacy On Schedule 
                                    </td>
                                    <td>
                                        <input type="checkbox" id="chkEnableSampRejNotify" runat="server" />Sample Rejection Notification 
                                    </td>
                                    <td>
                                        <asp:DropDownList ID="ddlPharmacy" runat="server" class="chooseCombo" Style="width: 240px;">
                                            <asp:ListItem Text="--Select--"></asp:ListItem>
                                        </asp:DropDownList>
                                        Default Pharmacy    
                                    </td>
                                    <td>
                                        <label id="Label4" runat="server" for="DdlLabCounter">
                                            Bill Outlet
                                        </label>
                                    </td>
                                    <td class="style5">
                                        <asp:DropDownList ID="DdlBilOutlet" runat="server" class="chooseCombo" Style="width: 70%;">
                                            <asp:ListItem Text="--Select--"></asp:ListItem>
                                        </asp:DropDownList>
                                    </td>
                                    <td>
                                        <label id="Label3" runat="server" for="DdlPhOutlet">
                                            Pharmacy Outlet
                                        </label>
                                    </td>
                                    <td>
                                        <asp:DropDownList ID="DdlPhOutlet" runat="server" class="chooseCombo" Style="width: 240px;">
                                            <asp:ListItem Text="--Select--"></asp:ListItem>
                                        </asp:DropDownList>
                                    </td>

                                </tr>
                                <tr>
                                    <td class="style1">
                                        <label id="Label1" runat="server" for="DdlLabCounter">
                                            Bill Counter
                                        </label>
                                    </td>
                                    <td class="style5">
                                        <asp:DropDownList ID="DdlLabCounter" runat="server" class="chooseCombo" Style="width: 70%;">
                                            <asp:ListItem Text="--Select--"></asp:ListItem>
                                        </asp:DropDownList>
                                    </td>
                                    <td style="width: 120px;">
                                        <label id="Label2" runat="server" for="DdlPhCounter">
                                            Pharmacy Counter
                                        </label>
                                    </td>
                                    <td>
                                        <asp:DropDownList ID="DdlPhCounter" runat="server" class="chooseCombo" Style="width: 240px;">
                                            <asp:ListItem Text="--Select--"></asp:ListItem>
                                        </asp:DropDownList>
                                    </td>
                                    <td>
                                        <label id="Label5" runat="server" for="DdlDefaultPhOutlet">
                                            Default Refund Pharmacy
                                        </label>
                                    </td>
                                    <td>
                                        <asp:DropDownList ID="DdlDefaultPhOutlet" runat="server" class="chooseCombo" Style="width: 240px;">
                                            <asp:ListItem Text="--Select--"></asp:ListItem>
                                        </asp:DropDownList>
                                    </td>
                                    
                                </tr>
                                <tr>
                                    <td>Default Intake
                                    </td>
                                    <td>
                                        <table>
                                            <tr>
                                            <td>
                                                <asp:DropDownList ID="DdlIntake1" runat="server" class="chooseCombo" Style="width: 100%;">
                                                    <asp:ListItem Text="--Select--"></asp:ListItem>
                                                </asp:DropDownList>
                                            </td>
                                            <td align="right" class="auto-style3" style="background-color: #F5F5F5;">
                                                <asp:DropDownList ID="DdlIntake2" runat="server" class="chooseCombo" Style="width: 100%;">
                                                    <asp:ListItem Text="--Select--"></asp:ListItem>
                                                </asp:DropDownList>
                                            </td>
                                            <td align="right" class="auto-style3" style="background-color: #F5F5F5;">
                                                <asp:DropDownList ID="DdlIntake3" runat="server" class="chooseCombo" Style="width: 100%;">
                                                    <asp:ListItem Text="--Select--"></asp:ListItem>
                                                </asp:DropDownList>
                                            </td>
                                            <td class="auto-style3" style="background-color: #F5F5F5;">
                                                <asp:DropDownList ID="DdlOutPut1" runat="server" class="chooseCombo" Style="width: 100%;">
                                                    <asp:ListItem Text="--Select--"></asp:ListItem>
                                                </asp:DropDownList>
                                            </td>
                                            <td class="auto-style3" style="background-color: #F5F5F5;">
                                                <asp:DropDownList ID="DdlOutPut2" runat="server" class="chooseCombo" Style="width: 100%;">
                                                    <asp:ListItem Text="--Select--"></asp:ListItem>
                                                </asp:DropDownList>
                                            </td>
                                            <td class="auto-style3" style="background-color: #F5F5F5;">
                                                <asp:DropDownList ID="DdlOutPut3" runat="server" class="chooseCombo" Style="width: 100%;">
                                                    <asp:ListItem Text="--Select--"></asp:ListItem>
                                                </asp:DropDownList>
                                            </td>
                                            <td class="auto-style3" style="background-color: #F5F5F5;">
                                                <asp:DropDownList ID="DdlOutPut4" runat="server" class="chooseCombo" Style="width: 100%;">
                                                    <asp:ListItem Text="--Select--"></asp:ListItem>
                                                </asp:DropDownList>
                                            </td>
                                            </tr>
                                        </table>
                                    </td>
                                </tr>
                                <tr>
                                    <td colspan="8" align="center">
                                        <button id="btnSettingSave" runat="server" accesskey="S"
                                            class="NewButton" style="width: 100px;">
                            Save[Alt+S]</button>
                        <button id="btnSettingClose" accesskey="O"  class="NewButton" style="width: 100px;margin-right:20px;">
                            Close[Alt+O]</button>
                    </div>

                </ContentTemplate>
            </asp:UpdatePanel>
        </div>
    </form>
</body>
</html>
