''' <summary>
''' The BLL as the settings page calls it, on a scratch copy of the seeded data file.
''' </summary>
Public Class NurseStationBLLTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from its own fresh copy of
    ''' the seeded file.
    ''' </summary>
    Private ReadOnly _dataDir As String

    Public Sub New()
        _dataDir = Path.Combine(Path.GetTempPath(), "ns-bll-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(_dataDir)
        File.Copy(Path.Combine(TestPaths.SrcDir, "App_Data", "Mediware.xml"), Path.Combine(_dataDir, "Mediware.xml"))
        ' Points XmlData at the copy. The setting is shared by the whole AppDomain.
        AppDomain.CurrentDomain.SetData("DataDirectory", _dataDir)
    End Sub

    Private Shared Function Codes(table As DataTable, column As String) As String
        ' Joins the column's values in row order; for example, rows OU01 and OU02 give
        ' "OU01,OU02", and an empty table gives "".
        Return String.Join(",", From r As DataRow In table.Rows Select code = r(column).ToString())
    End Function

    <Fact>
    Public Sub SaveThenLoadRoundTripsEveryField()
        ' OU02 has no saved row in the seed, so this save adds one.
        Dim saved As New NurseStationDto With {.OUCODE = "OU02"}
        Dim n As Integer = 0
        For Each field In GetType(NurseStationDto).GetProperties()
            ' Every Boolean is set to True and each other field to V1, V2 and so on in property
            ' order, so a field loaded from the wrong column would show a different value.
            If field.PropertyType Is GetType(Boolean) Then
                field.SetValue(saved, True)
            ElseIf field.Name <> "OUCODE" Then
                n += 1
                field.SetValue(saved, "V" & n)
            End If
        Next
        Assert.True(New NurseStationBLL().SetNurseParam(saved))

        Dim loaded As NurseStationDto = New NurseStationBLL().GetNurseParam("OU02")
        For Each field In GetType(NurseStationDto).GetProperties()
            ' Compares the boxed values, so a Boolean that came back as text would fail.
            Assert.Equal(field.GetValue(saved), field.GetValue(loaded))
        Next
    End Sub

    <Fact>
    Public Sub OutletWithNothingSavedGivesDefaults()
        Dim loaded As NurseStationDto = New NurseStationBLL().GetNurseParam("OU02")
        Assert.False(loaded.LabtypeRequest)
        Assert.Equal("", loaded.TaxCode)
        Assert.Equal("", loaded.LMTENTRYHOURS)
        Assert.Equal("TX12", New NurseStationBLL().GetNurseParam("OU01").TaxCode)
    End Sub

    <Fact>
    Public Sub SecondSaveOfAnOutletUpdatesItsRow()
        Dim bll As New NurseStationBLL()
        ' Every field is written, so the fields left at their defaults are stored as "" and False
        ' rather than kept from the seeded OU01 row.
        bll.SetNurseParam(New NurseStationDto With {.OUCODE = "OU01", .TaxCode = "TX05", .LabtypeRequest = False})
        Dim loaded As NurseStationDto = bll.GetNurseParam("OU01")
        Assert.Equal("TX05", loaded.TaxCode)
        Assert.False(loaded.LabtypeRequest)
        Assert.Equal("", loaded.ManufactCode)

        Dim data As New DataSet()
        data.ReadXml(Path.Combine(_dataDir, "Mediware.xml"))
        ' A single NurseParam row, OU01, shows that the second save updated the row instead of
        ' adding one.
        Assert.Equal("OU01", Codes(data.Tables("NurseParam"), "OUCODE"))
    End Sub

    <Fact>
    Public Sub LookupsFilterOnTheirArguments()
        Dim bll As New NurseStationBLL()
        ' Empty outlet and head-office codes are no filter, while "N" and "NS" narrow the four
        ' seeded outlets to two.
        Assert.Equal("OU01,OU02", Codes(bll.GetOutlets("", "N", "NS", ""), "OU_Code"))
        Assert.Equal("OU01,OU02,OU03,OU04", Codes(bll.GetOutlets("", "", "", ""), "OU_Code"))
        Assert.Equal("OU04", Codes(bll.GetOutlets("", "N", "PH", "HO1"), "OU_Code"))
        ' A head office with no matching outlets gives an empty table, not an error.
        Assert.Equal("", Codes(bll.GetOutlets("", "N", "NS", "HO2"), "OU_Code"))
        Assert.Equal("TX05", Codes(bll.GetTaxCode("TX05"), "TX_CODE"))
        Assert.Equal("PO01,PO02", Codes(bll.GetPharmacyOutlet(""), "OU_CODE"))
    End Sub

    <Fact>
    Public Sub MenuRowsAreTheGivenUsersOnly()
        Dim menus As New MenuBLL()
        Assert.Equal("OUTLETLIST,NSSETTINGS", Codes(menus.GetUserMenuData("HO1", "U001", "Admin", "NS", "S", ""), "CMENU_UNIQUEID"))
        Assert.Equal("NSSETTINGS", Codes(menus.GetUserMenuData("HO1", "U002", "Nurse", "NS", "S", ""), "CMENU_UNIQUEID"))
        ' MenuBLL passes emptyIsNoFilter as False, so an empty user code matches only rows whose
        ' USER_CODE is empty, and there are none.
        Assert.Equal("", Codes(menus.GetUserMenuData("HO1", "", "", "NS", "S", ""), "CMENU_UNIQUEID"))
    End Sub
End Class
