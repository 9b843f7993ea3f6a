Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>
    ''' Nurse-station settings per outlet and the lookup lists of the settings page. A string
    ''' argument of a lookup filters its rows; an empty one is no filter.
    ''' </summary>
    Public Class NurseStationBLL
        ''' <summary>
        ''' Outlets by code, blocked flag ("N": not blocked), module ("NS": nurse station) and head
        ''' office.
        ''' </summary>
        Public Function GetOutlets(outletCode As String, blocked As String, moduleCode As String, hoCode As String) As DataTable
            Return XmlData.Lookup("Outlet", {"OU_Code", "OUC_BLOCKED", "OUC_MODULE", "OU_HOCODE"}, {outletCode, blocked, moduleCode, hoCode})
        End Function

        Public Function GetPharmacyCounter(counterCode As String) As DataTable
            Return XmlData.Lookup("PharmacyCounter", {"PC_CNTRCODE"}, {counterCode})
        End Function

        Public Function GetBillCounter(counterCode As String) As DataTable
            Return XmlData.Lookup("BillCounter", {"CN_CODE"}, {counterCode})
        End Function

        Public Function GetPharmacyOutlet(outletCode As String) As DataTable
            Return XmlData.Lookup("PharmacyOutlet", {"OU_CODE"}, {outletCode})
        End Function

        Public Function GetBillOutLets(outletCode As String) As DataTable
            Return XmlData.Lookup("BillOutlet", {"OU_CODE"}, {outletCode})
        End Function

        Public Function GetTaxCode(taxCode As String) As DataTable
            Return XmlData.Lookup("TaxCode", {"TX_CODE"}, {taxCode})
        End Function

        Public Function GetManufacturer(manufacturerCode As String) As DataTable
            Return XmlData.Lookup("Manufacturer", {"MF_CODE"}, {manufacturerCode})
        End Function

        Public Function GetIntakeCategory() As DataTable
            Return XmlData.Lookup("IntakeCategory", {}, {})
        End Function

        Public Function GetOutPutCategory() As DataTable
            Return XmlData.Lookup("OutPutCategory", {}, {})
        End Function

        ''' <summary>
        ''' The saved settings of an outlet, or a fresh DTO when none are saved. Each DTO property
        ''' is stored in the NurseParam column of the same name.
        ''' </summary>
        Public Function GetNurseParam(outletCode As String) As NurseStationDto
            Dim dto As New NurseStationDto
            Dim table As DataTable = XmlData.Load().Tables("NurseParam")
            If table Is Nothing Then Return dto
            For Each row As DataRow In table.Rows
                If row("OUCODE").ToString() = outletCode Then
                    For Each field As PropertyInfo In GetType(NurseStationDto).GetProperties()
                        If table.Columns.Contains(field.Name) AndAlso Not IsDBNull(row(field.Name)) Then
                            field.SetValue(dto, Convert.ChangeType(row(field.Name), field.PropertyType))
                        End If
                    Next
                    Exit For
                End If
            Next
            Return dto
        End Function

        ''' <summary>
        ''' Stores every field of the DTO for dto.OUCODE, updating that outlet's row or adding one.
        ''' </summary>
        Public Function SetNurseParam(dto As NurseStationDto) As Boolean
            SyncLock XmlData.FileLock
                Dim data As DataSet = XmlData.Load()
                Dim table As DataTable = data.Tables("NurseParam")
                If table Is Nothing Then table = data.Tables.Add("NurseParam")
                Dim fields As PropertyInfo() = GetType(NurseStationDto).GetProperties()
                For Each field As PropertyInfo In fields
                    If Not table.Columns.Contains(field.Name) Then table.Columns.Add(field.Name)
                Next
                Dim target As DataRow = Nothing
                For Each row As DataRow In table.Rows
                    If row("OUCODE").ToString() = dto.OUCODE Then target = row
                Next
                If target Is Nothing Then
                    target = table.NewRow()
                    table.Rows.Add(target)
                End If
                For Each field As PropertyInfo In fields
                    target(field.Name) = Convert.ToString(field.GetValue(dto))
                Next
                XmlData.Save(data)
            End SyncLock
            Return True
        End Function
    End Class
End Namespace
