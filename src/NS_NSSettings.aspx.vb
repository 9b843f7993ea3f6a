' Lets a user view and edit the nurse-station settings stored for one outlet, reading them from
' and writing them to NurseStationBLL through a NurseStationDto. On the first request, Page_Load
' binds every lookup list, decides from the user's menu rights whether the outlet picker is shown,
' and then copies the stored settings into the controls. Later postbacks rely on control state,
' not on reloading. The save button sends the controls back for either the picked outlet or the
' session outlet. The change-outlet button reloads the controls for another outlet. Across all
' lists, the value "0" marks the "--Select--" item and means nothing was chosen.
Option Explicit On
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core

Partial Class NS_NSSettings
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Shared helper used by every handler for the session check, error logging and running client
    ''' script such as ShowError.
    ''' </summary>
    Private _genFun As GenFunction = New GenFunction


    ''' <summary>
    ''' Copies every control into a new DTO and returns the result of SetNurseParam. It returns
    ''' False when an exception is caught, or when the outlet picker is visible but still on its
    ''' placeholder. Checkboxes are always copied. A dropdown code or the hours text is copied only
    ''' when something real is chosen; otherwise that DTO property keeps whatever a new
    ''' NurseStationDto holds.
    ''' </summary>
    Private Function SaveNSSettings() As Boolean
        Try
            Dim nsSetVM As NurseStationDto = New NurseStationDto
            Dim nsBLL As NurseStationBLL = New NurseStationBLL
            nsSetVM.HIDEDRUGSCHCOLUMNS = Me.chkHideDrugScheduleColumn.Checked
            nsSetVM.SHOWSIGNIFICANTDATA = Me.chkShowSignificentData.Checked
            nsSetVM.VERBALORDEREYEWITNESS = Me.chkVrblOrdrEyewitness.Checked
            nsSetVM.DISCHARGEDPATIENTS = Me.chkDischargePatients.Checked
            nsSetVM.BLOCKZEROSTOCKMEDICINE = Me.chkZeroStockMedicines.Checked
            nsSetVM.QUCKRSLTAUTOVERIFCATION = Me.chkAutoVerification.Checked
            nsSetVM.LabtypeRequest = Me.chkLabtype.Checked
            nsSetVM.PathologyPro = Me.chkPathologyType.Checked
            nsSetVM.DefaultPharmacy = Me.chkDefaultPharmacy.Checked
            nsSetVM.BlockBillAfterverify = Me.chkBlockBillAfterverify.Checked
            nsSetVM.SchMedRefund = Me.chkSchMedRefund.Checked
            nsSetVM.ShowDiscInBilling = Me.chkBillDisc.Checked
            nsSetVM.EnablePharmReqOnSchedule = Me.chkPharmReqOnSchedule.Checked
            nsSetVM.EnableSampleRejectNotify = Me.chkEnableSampRejNotify.Checked
            nsSetVM.SHOWBLADDERIRRGN = chkBladder.Checked
            ' "0" is the "--Select--" item that LoadOutLets inserts at index 0. For example, if
            ' DdlPhCounter is left on "--Select--", its value is "0", so CN_PHCODE is never
            ' assigned. Each dropdown test below follows the same pattern.
            If Me.DdlPhCounter.SelectedValue <> "0" And Not String.IsNullOrEmpty(Me.DdlPhCounter.SelectedValue.Trim) Then
                nsSetVM.CN_PHCODE = Me.DdlPhCounter.SelectedValue
            End If
            If Me.DdlPhOutlet.SelectedValue <> "0" And Not String.IsNullOrEmpty(Me.DdlPhOutlet.SelectedValue.Trim) Then
                nsSetVM.OU_PHCODE = Me.DdlPhOutlet.SelectedValue
            End If
            If Me.DdlLabCounter.SelectedValue <> "0" And Not String.IsNullOrEmpty(Me.DdlLabCounter.SelectedValue.Trim) Then
                nsSetVM.CNLABCODE = Me.DdlLabCounter.SelectedValue
            End If
            If Me.DdlBilOutlet.SelectedValue <> "0" And Not String.IsNullOrEmpty(Me.DdlBilOutlet.SelectedValue.Trim) Then
                nsSetVM.OULABCODE = Me.DdlBilOutlet.SelectedValue
            End If
            If Me.DdlTaxCode.SelectedValue <> "0" And Not String.IsNullOrEmpty(Me.DdlTaxCode.SelectedValue.Trim) Then
                nsSetVM.TaxCode = Me.DdlTaxCode.SelectedValue
            End If
            If Me.DdlManufacture.SelectedValue <> "0" And Not String.IsNullOrEmpty(Me.DdlManufacture.SelectedValue.Trim) Then
                nsSetVM.ManufactCode = Me.DdlManufacture.SelectedValue
            End If
            ' txtLmtEntryDateHours is read through .Value, and its text is passed on exactly as
            ' typed. An empty box skips the assignment, and no numeric check is made here.
            If Me.txtLmtEntryDateHours.Value <> "" Then
                nsSetVM.LMTENTRYHOURS = Me.txtLmtEntryDateHours.Value
            End If
            If Me.DdlDefaultPhOutlet.SelectedValue <> "0" And Not String.IsNullOrEmpty(Me.DdlDefaultPhOutlet.SelectedValue.Trim) Then
                nsSetVM.Default_OU_PHCODE = Me.DdlDefaultPhOutlet.SelectedValue
            End If
            'Intake
            If Me.DdlIntake1.SelectedValue <> "0" And Not String.IsNullOrEmpty(Me.DdlIntake1.SelectedValue.Trim) Then
                nsSetVM.IntakeCategory1 = Me.DdlIntake1.SelectedValue
            End If
            If Me.DdlIntake2.SelectedValue <> "0" And Not String.IsNullOrEmpty(Me.DdlIntake2.SelectedValue.Trim) Then
                nsSetVM.IntakeCategory2 = Me.DdlIntake2.SelectedValue
            End If
            If Me.DdlIntake3.SelectedValue <> "0" And Not String.IsNullOrEmpty(Me.DdlIntake3.SelectedValue.Trim) Then
                nsSetVM.IntakeCategory3 = Me.DdlIntake3.SelectedValue
            End If

            'Outtake
            If Me.DdlOutPut1.SelectedValue <> "0" And Not String.IsNullOrEmpty(Me.DdlOutPut1.SelectedValue.Trim) Then
                nsSetVM.OutPutCategory1 = Me.DdlOutPut1.SelectedValue
            End If
            If Me.DdlOutPut2.SelectedValue <> "0" And Not String.IsNullOrEmpty(Me.DdlOutPut2.SelectedValue.Trim) Then
                nsSetVM.OutPutCategory2 = Me.DdlOutPut2.SelectedValue
            End If
            If Me.DdlOutPut3.SelectedValue <> "0" And Not String.IsNullOrEmpty(Me.DdlOutPut3.SelectedValue.Trim) Then
                nsSetVM.OutPutCategory3 = Me.DdlOutPut3.SelectedValue
            End If
            If Me.DdlOutPut4.SelectedValue <> "0" And Not String.IsNullOrEmpty(Me.DdlOutPut4.SelectedValue.Trim) Then
                nsSetVM.OutPutCategory4 = Me.DdlOutPut4.SelectedValue
            End If
            If Me.ddlPharmacy.SelectedValue <> "0" And Not String.IsNullOrEmpty(Me.ddlPharmacy.SelectedValue.Trim) Then
                nsSetVM.DefaultPhCode = Me.ddlPharmacy.SelectedValue
            End If

            ' UserPageRights makes the picker visible only for users who have the OUTLETLIST menu
            ' entry, and view state keeps that setting on postback. A visible picker must hold a
            ' real outlet. If it is on the placeholder, the method returns False before calling
            ' the BLL, and the button shows the save error.
            If DdlOutLet.Visible = True Then
                If Me.DdlOutLet.SelectedValue <> "0" And Not String.IsNullOrEmpty(Me.DdlOutLet.SelectedValue.Trim) Then
                    nsSetVM.OUCODE = Me.DdlOutLet.SelectedValue
                    Return nsBLL.SetNurseParam(nsSetVM)
                Else
                    Return False
                End If
            Else
                ' Without the picker, settings are saved against the session outlet. This is the
                ' same outlet that LoadNSSettings shows when it is given no code.
                nsSetVM.OUCODE = Session("OutletCode")
                Return nsBLL.SetNurseParam(nsSetVM)


            End If

        Catch ex As Exception
            ' Logs the failing method name, the message and the request URL. Returning False makes
            ' the save button report "Error While Saving".
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Loads settings for the given outlet, or for the session outlet when the code is empty.
    ''' LoadOutLets and LoadPharmacy must have bound the lists first, so that a stored code can be
    ''' selected. A stored code that its list no longer holds selects the list's placeholder.
    ''' </summary>
    Private Sub LoadNSSettings(Optional ByVal OutLetCode As String = "")
        Try
            Dim nsSetVM As NurseStationDto
            Dim nsBLL As NurseStationBLL = New NurseStationBLL
            ' A Nothing or empty code, including the optional default, falls back to
            ' Session("OutletCode"). Page_Load passes "", so the first view shows the session
            ' outlet's settings.
            If String.IsNullOrEmpty(OutLetCode) Then
                nsSetVM = nsBLL.GetNurseParam(Session("OutletCode"))
            Else
                nsSetVM = nsBLL.GetNurseParam(OutLetCode)
            End If

            ' Every control is assigned in both the found and not-found branches. Reloading for
            ' another outlet therefore overwrites everything the previous outlet put on screen.
            Me.chkHideDrugScheduleColumn.Checked = nsSetVM.HIDEDRUGSCHCOLUMNS
            Me.chkShowSignificentData.Checked = nsSetVM.SHOWSIGNIFICANTDATA
            Me.chkVrblOrdrEyewitness.Checked = nsSetVM.VERBALORDEREYEWITNESS
            Me.chkDischargePatients.Checked = nsSetVM.DISCHARGEDPATIENTS
            Me.chkZeroStockMedicines.Checked = nsSetVM.BLOCKZEROSTOCKMEDICINE
            Me.chkAutoVerification.Checked = nsSetVM.QUCKRSLTAUTOVERIFCATION
            Me.chkLabtype.Checked = nsSetVM.LabtypeRequest
            Me.chkDefaultPharmacy.Checked = nsSetVM.DefaultPharmacy
            Me.chkBlockBillAfterverify.Checked = nsSetVM.BlockBillAfterverify
            Me.chkSchMedRefund.Checked = nsSetVM.SchMedRefund
            Me.chkBillDisc.Checked = nsSetVM.ShowDiscInBilling
            Me.chkPharmReqOnSchedule.Checked = nsSetVM.EnablePharmReqOnSchedule
            Me.chkEnableSampRejNotify.Checked = nsSetVM.EnableSampleRejectNotify
            ' The pathology checkbox is enabled only when the lab-type request flag is set. Its
            ' stored value is restored in both branches, so a disabled box still shows the saved
            ' state.
            If nsSetVM.LabtypeRequest = True Then
                Me.chkPathologyType.Disabled = False
                Me.chkPathologyType.Checked = nsSetVM.PathologyPro
            Else
                Me.chkPathologyType.Disabled = True
                Me.chkPathologyType.Checked = nsSetVM.PathologyPro
            End If
            chkBladder.Checked = nsSetVM.SHOWBLADDERIRRGN

            ' The FindByValue test is needed because assigning SelectedValue a value that no item
            ' has throws ArgumentOutOfRangeException. In VB a Nothing string compares equal to "",
            ' so a missing code takes the else branch.
            If Not nsSetVM.OU_PHCODE = "" AndAlso Me.DdlPhOutlet.Items.FindByValue(nsSetVM.OU_PHCODE) IsNot Nothing Then
                Me.DdlPhOutlet.SelectedValue = nsSetVM.OU_PHCODE
            Else
                ' An empty stored code, or one not in the list, selects the "0" placeholder.
                Me.DdlPhOutlet.SelectedValue = "0"
            End If
            If Not nsSetVM.CN_PHCODE = "" AndAlso Me.DdlPhCounter.Items.FindByValue(nsSetVM.CN_PHCODE) IsNot Nothing Then
                Me.DdlPhCounter.SelectedValue = nsSetVM.CN_PHCODE
            Else
                Me.DdlPhCounter.SelectedValue = "0"
            End If
            If Not nsSetVM.CNLABCODE = "" AndAlso Me.DdlLabCounter.Items.FindByValue(nsSetVM.CNLABCODE) IsNot Nothing Then
                Me.DdlLabCounter.SelectedValue = nsSetVM.CNLABCODE
            Else
                Me.DdlLabCounter.SelectedValue = "0"
            End If
            If Not nsSetVM.OULABCODE = "" AndAlso Me.DdlBilOutlet.Items.FindByValue(nsSetVM.OULABCODE) IsNot Nothing Then
                Me.DdlBilOutlet.SelectedValue = nsSetVM.OULABCODE
            Else
                Me.DdlBilOutlet.SelectedValue = "0"
            End If
            If Not nsSetVM.TaxCode = "" AndAlso Me.DdlTaxCode.Items.FindByValue(nsSetVM.TaxCode) IsNot Nothing Then
                Me.DdlTaxCode.SelectedValue = nsSetVM.TaxCode
            Else
                Me.DdlTaxCode.SelectedValue = "0"
            End If
            If Not nsSetVM.ManufactCode = "" AndAlso Me.DdlManufacture.Items.FindByValue(nsSetVM.ManufactCode) IsNot Nothing Then
                Me.DdlManufacture.SelectedValue = nsSetVM.ManufactCode
            Else
                Me.DdlManufacture.SelectedValue = "0"
            End If
            ' Clearing the box when no hours are stored stops a value left by a previously loaded
            ' outlet from staying on screen.
            If Not nsSetVM.LMTENTRYHOURS = "" Then
                txtLmtEntryDateHours.Value = nsSetVM.LMTENTRYHOURS
            Else
                txtLmtEntryDateHours.Value = ""
            End If
            If Not nsSetVM.Default_OU_PHCODE = "" AndAlso Me.DdlDefaultPhOutlet.Items.FindByValue(nsSetVM.Default_OU_PHCODE) IsNot Nothing Then
                Me.DdlDefaultPhOutlet.SelectedValue = nsSetVM.Default_OU_PHCODE
            Else
                Me.DdlDefaultPhOutlet.SelectedValue = "0"
            End If
            'Intake 
            If Not nsSetVM.IntakeCategory1 = "" AndAlso Me.DdlIntake1.Items.FindByValue(nsSetVM.IntakeCategory1) IsNot Nothing Then
                Me.DdlIntake1.SelectedValue = nsSetVM.IntakeCategory1
            Else
                Me.DdlIntake1.SelectedValue = "0"
            End If
            If Not nsSetVM.IntakeCategory2 = "" AndAlso Me.DdlIntake2.Items.FindByValue(nsSetVM.IntakeCategory2) IsNot Nothing Then
                Me.DdlIntake2.SelectedValue = nsSetVM.IntakeCategory2
            Else
                Me.DdlIntake2.SelectedValue = "0"
            End If
            If Not nsSetVM.IntakeCategory3 = "" AndAlso Me.DdlIntake3.Items.FindByValue(nsSetVM.IntakeCategory3) IsNot Nothing Then
                Me.DdlIntake3.SelectedValue = nsSetVM.IntakeCategory3
            Else
                Me.DdlIntake3.SelectedValue = "0"
            End If
            'Outtake 
            If Not nsSetVM.OutPutCategory1 = "" AndAlso Me.DdlOutPut1.Items.FindByValue(nsSetVM.OutPutCategory1) IsNot Nothing Then
                Me.DdlOutPut1.SelectedValue = nsSetVM.OutPutCategory1
            Else
                Me.DdlOutPut1.SelectedValue = "0"
            End If
            If Not nsSetVM.OutPutCategory2 = "" AndAlso Me.DdlOutPut2.Items.FindByValue(nsSetVM.OutPutCategory2) IsNot Nothing Then
                Me.DdlOutPut2.SelectedValue = nsSetVM.OutPutCategory2
            Else
                Me.DdlOutPut2.SelectedValue = "0"
            End If
            If Not nsSetVM.OutPutCategory3 = "" AndAlso Me.DdlOutPut3.Items.FindByValue(nsSetVM.OutPutCategory3) IsNot Nothing Then
                Me.DdlOutPut3.SelectedValue = nsSetVM.OutPutCategory3
            Else
                Me.DdlOutPut3.SelectedValue = "0"
            End If
            If Not nsSetVM.OutPutCategory4 = "" AndAlso Me.DdlOutPut4.Items.FindByValue(nsSetVM.OutPutCategory4) IsNot Nothing Then
                Me.DdlOutPut4.SelectedValue = nsSetVM.OutPutCategory4
            Else
                Me.DdlOutPut4.SelectedValue = "0"
            End If
            ' ddlPharmacy is bound by LoadPharmacy rather than LoadOutLets, and the value it
            ' restores is saved back as DefaultPhCode.
            If Not nsSetVM.DefaultPhCode = "" AndAlso Me.ddlPharmacy.Items.FindByValue(nsSetVM.DefaultPhCode) IsNot Nothing Then
                Me.ddlPharmacy.SelectedValue = nsSetVM.DefaultPhCode
            Else
                Me.ddlPharmacy.SelectedValue = "0"
            End If

        Catch ex As Exception
            ' Controls assigned before the failure keep their new values, and later controls keep
            ' what they already showed. No message is sent to the user.
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try
    End Sub
    ''' <summary>
    ''' Binds every lookup list except ddlPharmacy. Each list gets its "--Select--"/"0" item after
    ''' DataBind, because DataBind clears the list's items unless AppendDataBoundItems is set.
    ''' Inserting before the bind would therefore lose the placeholder. An exception stops binding
    ''' at that point, and the remaining lists stay empty.
    ''' </summary>
    Private Sub LoadOutLets()
        Dim nsBLL As NurseStationBLL = New NurseStationBLL
        Dim obDt As DataTable
        Try
            ' The outlet picker's text comes from OUC_DESC and its value from OU_Code. Its
            ' selected value is what SaveNSSettings and the change-outlet button use.
            obDt = nsBLL.GetOutlets("", "N", "NS", "")
            Me.DdlOutLet.DataSource = obDt
            Me.DdlOutLet.DataTextField = "OUC_DESC"
            Me.DdlOutLet.DataValueField = "OU_Code"
            Me.DdlOutLet.DataBind()
            Me.DdlOutLet.Items.Insert(0, New System.Web.UI.WebControls.ListItem("--Select--", "0"))

            ' Preselects the session outlet so the picker starts on the outlet whose settings are
            ' loaded first.
            If Not IsNothing(Session("OutletCode")) Then
                Me.DdlOutLet.SelectedValue = Session("OutletCode")
            End If

            obDt = nsBLL.GetPharmacyCounter("")
            Me.DdlPhCounter.DataSource = obDt
            Me.DdlPhCounter.DataTextField = "PCC_DESC"
            Me.DdlPhCounter.DataValueField = "PC_CNTRCODE"
            Me.DdlPhCounter.DataBind()
            Me.DdlPhCounter.Items.Insert(0, New System.Web.UI.WebControls.ListItem("--Select--", "0"))

            ' The list named DdlLabCounter is filled from GetBillCounter, and SaveNSSettings
            ' stores its value as CNLABCODE.
            obDt = nsBLL.GetBillCounter("")
            Me.DdlLabCounter.DataSource = obDt
            Me.DdlLabCounter.DataTextField = "CNC_DESC"
            Me.DdlLabCounter.DataValueField = "CN_CODE"
            Me.DdlLabCounter.DataBind()
            Me.DdlLabCounter.Items.Insert(0, New System.Web.UI.WebControls.ListItem("--Select--", "0"))

            ' The pharmacy-outlet query is called again further down for DdlDefaultPhOutlet. This
            ' list's value is saved as OU_PHCODE, and the other list's value as Default_OU_PHCODE.
            obDt = nsBLL.GetPharmacyOutlet("")
            Me.DdlPhOutlet.DataSource = obDt
            Me.DdlPhOutlet.DataTextField = "PHC_NAME"
            Me.DdlPhOutlet.DataValueField = "OU_CODE"
            Me.DdlPhOutlet.DataBind()
            Me.DdlPhOutlet.Items.Insert(0, New System.Web.UI.WebControls.ListItem("--Select--", "0"))

            ' The billing-outlet list's value is saved as OULABCODE.
            obDt = nsBLL.GetBillOutLets("")
            Me.DdlBilOutlet.DataSource = obDt
            Me.DdlBilOutlet.DataTextField = "OUC_DESC"
            Me.DdlBilOutlet.DataValueField = "OU_CODE"
            Me.DdlBilOutlet.DataBind()
            Me.DdlBilOutlet.Items.Insert(0, New System.Web.UI.WebControls.ListItem("--Select--", "0"))

            obDt = nsBLL.GetPharmacyOutlet("")
            Me.DdlDefaultPhOutlet.DataSource = obDt
            Me.DdlDefaultPhOutlet.DataTextField = "PHC_NAME"
            Me.DdlDefaultPhOutlet.DataValueField = "OU_CODE"
            Me.DdlDefaultPhOutlet.DataBind()
            Me.DdlDefaultPhOutlet.Items.Insert(0, New System.Web.UI.WebControls.ListItem("--Select--", "0"))

            obDt = nsBLL.GetTaxCode("")
            Me.DdlTaxCode.DataSource = obDt
            Me.DdlTaxCode.DataTextField = "TXC_DESC"
            Me.DdlTaxCode.DataValueField = "TX_CODE"
            Me.DdlTaxCode.DataBind()
            Me.DdlTaxCode.Items.Insert(0, New System.Web.UI.WebControls.ListItem("--Select--", "0"))

            obDt = nsBLL.GetManufacturer("")
            Me.DdlManufacture.DataSource = obDt
            Me.DdlManufacture.DataTextField = "MFC_DESC"
            Me.DdlManufacture.DataValueField = "MF_CODE"
            Me.DdlManufacture.DataBind()
            Me.DdlManufacture.Items.Insert(0, New System.Web.UI.WebControls.ListItem("--Select--", "0"))

            ' One DataTable feeds all three intake lists. DataBind copies the rows into each
            ' list's own items, so each list gets and keeps its own placeholder.
            obDt = nsBLL.GetIntakeCategory()

            Me.DdlIntake1.DataSource = obDt
            Me.DdlIntake1.DataTextField = "IN_CATEGORY"
            Me.DdlIntake1.DataValueField = "IC_NO"
            Me.DdlIntake1.DataBind()
            Me.DdlIntake1.Items.Insert(0, New System.Web.UI.WebControls.ListItem("--Select--", "0"))

            Me.DdlIntake2.DataSource = obDt
            Me.DdlIntake2.DataTextField = "IN_CATEGORY"
            Me.DdlIntake2.DataValueField = "IC_NO"
            Me.DdlIntake2.DataBind()
            Me.DdlIntake2.Items.Insert(0, New System.Web.UI.WebControls.ListItem("--Select--", "0"))

            Me.DdlIntake3.DataSource = obDt
            Me.DdlIntake3.DataTextField = "IN_CATEGORY"
            Me.DdlIntake3.DataValueField = "IC_NO"
            Me.DdlIntake3.DataBind()
            Me.DdlIntake3.Items.Insert(0, New System.Web.UI.WebControls.ListItem("--Select--", "0"))

            ' The output categories use the same IN_CATEGORY text and IC_NO value columns as the
            ' intake categories, and one table is shared by all four output lists.
            obDt = nsBLL.GetOutPutCategory()

            Me.DdlOutPut1.DataSource = obDt
            Me.DdlOutPut1.DataTextField = "IN_CATEGORY"
            Me.DdlOutPut1.DataValueField = "IC_NO"
            Me.DdlOutPut1.DataBind()
            Me.DdlOutPut1.Items.Insert(0, New System.Web.UI.WebControls.ListItem("--Select--", "0"))

            Me.DdlOutPut2.DataSource = obDt
            Me.DdlOutPut2.DataTextField = "IN_CATEGORY"
            Me.DdlOutPut2.DataValueField = "IC_NO"
            Me.DdlOutPut2.DataBind()
            Me.DdlOutPut2.Items.Insert(0, New System.Web.UI.WebControls.ListItem("--Select--", "0"))


            Me.DdlOutPut3.DataSource = obDt
            Me.DdlOutPut3.DataTextField = "IN_CATEGORY"
            Me.DdlOutPut3.DataValueField = "IC_NO"
            Me.DdlOutPut3.DataBind()
            Me.DdlOutPut3.Items.Insert(0, New System.Web.UI.WebControls.ListItem("--Select--", "0"))


            Me.DdlOutPut4.DataSource = obDt
            Me.DdlOutPut4.DataTextField = "IN_CATEGORY"
            Me.DdlOutPut4.DataValueField = "IC_NO"
            Me.DdlOutPut4.DataBind()
            Me.DdlOutPut4.Items.Insert(0, New System.Web.UI.WebControls.ListItem("--Select--", "0"))
        Catch ex As Exception
            ' On failure, lists bound before the exception keep their items, and later lists stay
            ' empty.
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try

    End Sub
    ''' <summary>
    ''' The session is checked on every request. Binding runs only on the first request, and its
    ''' order matters: lists must hold their items before LoadNSSettings can match stored codes with
    ''' FindByValue. On postbacks nothing is rebound, so the user's edits reach the save handler
    ''' from posted control state.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            _genFun.CheckSession()
            If IsPostBack = False Then
                Me.LoadOutLets()
                Me.LoadPharmacy()
                Me.UserPageRights()
                Me.LoadNSSettings("")
            End If
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try
    End Sub
    ''' <summary>
    ''' A placeholder is added only when more than one pharmacy is returned. For example, three rows
    ''' give four items with "--Select--" first. A single row gives one item, which starts selected,
    ''' and saving then stores that pharmacy's PH_CODE as DefaultPhCode.
    ''' </summary>
    Public Sub LoadPharmacy()
        Try
            Dim ObjIPBll As InPatientBLL = New InPatientBLL
            Dim dt As DataTable
            dt = ObjIPBll.GetAllPharmacies()
            Me.ddlPharmacy.DataSource = dt
            Me.ddlPharmacy.DataTextField = "PHC_NAME"
            Me.ddlPharmacy.DataValueField = "PH_CODE"
            Me.ddlPharmacy.DataBind()
            If dt.Rows.Count > 1 Then
                Me.ddlPharmacy.Items.Insert(0, New System.Web.UI.WebControls.ListItem("--Select--", "0"))
            End If

        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try
    End Sub

    ''' <summary>
    ''' Reports the save outcome through the client-side ShowError function. The controls are not
    ''' reloaded afterwards, so they keep the values that were posted.
    ''' </summary>
    Protected Sub btnSettingSave_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSettingSave.ServerClick
        Try

            If Me.SaveNSSettings = True Then
                Me._genFun.RunScript(Me, "ShowError('Info','Data Saved Successfully');", False)
            Else
                Me._genFun.RunScript(Me, "ShowError('Error','Error While Saving');", False)
            End If
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try
    End Sub

    ''' <summary>
    ''' Hides the outlet picker and its label first, then shows them only if a menu row for the
    ''' session's HoCode, UserCode and UserName carries the OUTLETLIST id. If the query fails, both
    ''' stay hidden, and saves then go to the session outlet.
    ''' </summary>
    Private Sub UserPageRights()
        Try
            Dim objMenuBLL As MenuBLL = New MenuBLL
            Dim menuRows As DataTable
            Me.DdlOutLet.Visible = False
            Me.lblOutLet.Visible = False

            menuRows = objMenuBLL.GetUserMenuData(Me.Session("HoCode"), Me.Session("UserCode"), Me.Session("UserName"), "NS", "S", "")
            If menuRows.Rows.Count > 0 Then
                ' The loop does not stop at the first match. Extra rows only set the same Visible
                ' flags again.
                For Each dr As DataRow In menuRows.Select
                    If dr("CMENU_UNIQUEID") = "OUTLETLIST" Then
                        Me.DdlOutLet.Visible = True
                        Me.lblOutLet.Visible = True
                    End If
                Next
            End If


        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try
    End Sub

    ''' <summary>
    ''' Ignores an empty or placeholder choice. Otherwise it reloads every setting control for the
    ''' picked outlet and names that outlet in a message, but nothing is saved. Because the picker
    ''' stays on that outlet, a later save writes to it.
    ''' </summary>
    Protected Sub btnChangeOutletSetting_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChangeOutletSetting.ServerClick
        Try
            If Me.DdlOutLet.SelectedValue <> "" And Me.DdlOutLet.SelectedValue <> "0" Then
                LoadNSSettings(Me.DdlOutLet.SelectedValue)
                ' The outlet's display text is JavaScript-encoded, so quotes or backslashes in the
                ' name stay inside the script's string literal.
                Me._genFun.RunScript(Me, "ShowError('Info','Outlet changed to " & System.Web.HttpUtility.JavaScriptStringEncode(Me.DdlOutLet.Items(Me.DdlOutLet.SelectedIndex).Text) & "')", False)
            End If
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try
    End Sub
End Class
