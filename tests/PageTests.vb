''' <summary>
''' The settings page as a user runs it: through the host, the sign-in stand-in and a cookie
''' session. OU01's seeded settings are only read here; saves go to OU02.
''' </summary>
Public Class PageTests
    Implements IClassFixture(Of HostFixture)

    ''' <summary>
    ''' IClassFixture gives every test of the class the same host and scratch data file. Tests that
    ''' alter the file restore it.
    ''' </summary>
    Private ReadOnly _host As HostFixture

    Public Sub New(host As HostFixture)
        _host = host
    End Sub

    <Fact>
    Public Sub NoSessionSendsTheBrowserToSignIn()
        Dim request As HttpWebRequest = CType(WebRequest.Create(_host.BaseUrl & "/NS/NSSettings.aspx"), HttpWebRequest)
        ' The redirect is not followed, so the 302 itself and its Location can be checked.
        request.AllowAutoRedirect = False
        Using response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
            Assert.Equal(HttpStatusCode.Found, response.StatusCode)
            ' The "~/Login.aspx" given to Response.Redirect is sent as the root-relative path.
            Assert.Equal("/Login.aspx", response.Headers("Location"))
        End Using
    End Sub

    <Fact>
    Public Sub OpenShowsTheOutletListAndTheSessionOutletsSettings()
        Dim page As New PageSession(_host)
        Dim html As String = page.SignIn("U001", "OU01")
        Assert.Contains("<option selected=""selected"" value=""OU01"">Ward A Nurse Station</option>", html)
        Assert.Contains("<option value=""OU02"">ICU Nurse Station</option>", html)
        ' OU03 is not among the non-blocked NS outlets that GetOutlets returns in the BLL tests,
        ' so it has no option here.
        Assert.DoesNotContain("OU03", html)
        Assert.Contains("for=""DdlOutLet""", html)
        Assert.True(page.IsChecked("chkShowSignificentData"))
        Assert.False(page.IsChecked("chkHideDrugScheduleColumn"))
        Assert.DoesNotContain("disabled", page.InputTag("chkPathologyType"))
        Assert.Contains("value=""24""", page.InputTag("txtLmtEntryDateHours"))
        ' TX12 is OU01's seeded tax code, the same value the BLL tests read.
        Assert.Equal("TX12", page.SelectedValue("DdlTaxCode"))
        Assert.Equal("2", page.SelectedValue("DdlIntake2"))
        Assert.Equal("0", page.SelectedValue("DdlIntake3"))
        Assert.Equal("PH02", page.SelectedValue("ddlPharmacy"))
    End Sub

    <Fact>
    Public Sub SaveWritesTheChosenOutletAndTheValuesComeBack()
        Dim page As New PageSession(_host)
        page.SignIn("U001", "OU01")
        ' DdlOutLet OU02 sends the save to OU02 while the session outlet is still OU01. A Nothing
        ' value posts chkLabtype unchecked, and "on" posts chkBladder checked.
        Dim html As String = page.PostBack("btnSettingSave", New Dictionary(Of String, String) From {
            {"DdlOutLet", "OU02"}, {"chkLabtype", Nothing}, {"chkBladder", "on"}, {"txtLmtEntryDateHours", "7"},
            {"DdlTaxCode", "TX05"}, {"DdlIntake3", "3"}, {"ddlPharmacy", "PH01"}})
        Assert.Contains("ShowError('Info','Data Saved Successfully')", html)

        ' Signing in again for OU02 loads from the data file, so the checks below see what was
        ' stored, not what was posted.
        page.SignIn("U001", "OU02")
        Assert.True(page.IsChecked("chkBladder"))
        ' chkShowSignificentData stayed checked from OU01's page and was posted with the rest, so
        ' it was saved for OU02 too.
        Assert.True(page.IsChecked("chkShowSignificentData"))
        ' With chkLabtype saved unchecked, chkPathologyType renders disabled; for OU01 it did not.
        Assert.Contains("disabled", page.InputTag("chkPathologyType"))
        Assert.Contains("value=""7""", page.InputTag("txtLmtEntryDateHours"))
        Assert.Equal("TX05", page.SelectedValue("DdlTaxCode"))
        Assert.Equal("3", page.SelectedValue("DdlIntake3"))
        Assert.Equal("PH01", page.SelectedValue("ddlPharmacy"))

        ' An outlet value of "0" makes the save fail with the error message.
        html = page.PostBack("btnSettingSave", New Dictionary(Of String, String) From {{"DdlOutLet", "0"}})
        Assert.Contains("ShowError('Error','Error While Saving')", html)
    End Sub

    <Fact>
    Public Sub ChangeOutletReloadsThatOutletsSettings()
        ' OU01's pharmacy outlet PO01 is gone from the list; the list shows no choice for OU01, not
        ' the one left on screen from OU02.
        Dim data As String = Path.Combine(_host.WebRoot, "App_Data", "Mediware.xml")
        Dim seeded As String = File.ReadAllText(data)
        File.WriteAllText(data, Regex.Replace(seeded, "<PharmacyOutlet>\s*<OU_CODE>PO01</OU_CODE>[\s\S]*?</PharmacyOutlet>", ""))
        Try
            Dim page As New PageSession(_host)
            page.SignIn("U001", "OU02")
            ' Posting PO02, the pharmacy outlet left on screen, checks that the reload does not
            ' keep the posted choice.
            Dim html As String = page.PostBack("btnChangeOutletSetting", New Dictionary(Of String, String) From {{"DdlOutLet", "OU01"}, {"DdlPhOutlet", "PO02"}})
            Assert.Contains("ShowError('Info','Outlet changed to Ward A Nurse Station')", html)
            Assert.Contains("value=""24""", page.InputTag("txtLmtEntryDateHours"))
            Assert.Equal("TX12", page.SelectedValue("DdlTaxCode"))
            Assert.Equal("0", page.SelectedValue("DdlPhOutlet"))

            ' With "0" as the outlet, no settings are loaded and no change message is shown.
            html = page.PostBack("btnChangeOutletSetting", New Dictionary(Of String, String) From {{"DdlOutLet", "0"}})
            Assert.DoesNotContain("Outlet changed", html)
        Finally
            ' Writes back the exact seeded text even when an assertion fails, because the rest of
            ' the class shares this data file.
            File.WriteAllText(data, seeded)
        End Try
    End Sub

    <Fact>
    Public Sub UserWithoutTheRightSavesToTheSessionOutlet()
        Dim page As New PageSession(_host)
        ' U001 holds menu rows OUTLETLIST and NSSETTINGS, but U002 holds only NSSETTINGS; the page
        ' shows DdlOutLet to the first and not to the second.
        Dim html As String = page.SignIn("U002", "OU02")
        Assert.DoesNotContain("DdlOutLet", html)
        ' No DdlOutLet is posted, so the save goes to the session's outlet, OU02.
        html = page.PostBack("btnSettingSave", New Dictionary(Of String, String) From {{"txtLmtEntryDateHours", "12"}, {"DdlTaxCode", "TX12"}})
        Assert.Contains("Data Saved Successfully", html)

        ' Reading OU02 back as U001 shows the values that U002 saved.
        page.SignIn("U001", "OU02")
        Assert.Contains("value=""12""", page.InputTag("txtLmtEntryDateHours"))
        Assert.Equal("TX12", page.SelectedValue("DdlTaxCode"))
    End Sub

    <Fact>
    Public Sub TheClientScriptIsLinkedAndServed()
        Dim page As New PageSession(_host)
        page.SignIn("U001", "OU01")
        Assert.Contains("<script src=""../Scripts/NSSettings.js"" type=""text/javascript""></script>", page.Html)
        Assert.Contains("onkeypress=""return numPlusOnly(event);""", page.InputTag("txtLmtEntryDateHours"))
        Assert.Contains("maxlength=""3""", page.InputTag("txtLmtEntryDateHours"))
        ' Fetched in the same session; only the names the page relies on are checked.
        Dim script As String = page.Get("/Scripts/NSSettings.js")
        For Each name As String In {"function ShowError(", "function numPlusOnly(", "'btnChangeOutletSetting'", "'#btnSettingClose'"}
            Assert.Contains(name, script)
        Next
    End Sub

    <Fact>
    Public Sub AFailureInThePageIsLoggedAndThePageGoesOn()
        ' With the data file gone, every read of the data fails inside the page's methods.
        Dim data As String = Path.Combine(_host.WebRoot, "App_Data", "Mediware.xml")
        ' Moving the file rather than deleting it keeps the seeded data to move back in Finally.
        File.Move(data, data & ".away")
        Try
            ' The page still renders its "General Settings" heading, because each failing method
            ' logs its exception and the request goes on.
            Assert.Contains("General Settings", New PageSession(_host).SignIn("U001", "OU01"))
        Finally
            File.Move(data & ".away", data)
        End Try
        ' The fixture copied no earlier log, so these entries come from this host's run.
        Dim log As String = File.ReadAllText(Path.Combine(_host.WebRoot, "App_Data", "ErrorLog.txt"))
        Assert.Contains("Method : LoadOutLets , Exception: Could not find file", log)
        Assert.Contains("Method : LoadNSSettings", log)
    End Sub
End Class
