Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>
    ''' The application's data: one XML file, Mediware.xml, in the folder that the AppDomain's
    ''' "DataDirectory" names (ASP.NET points it at App_Data). Each table of the file is a
    ''' DataTable of the same name.
    ''' </summary>
    Friend Module XmlData
        ''' <summary>
        ''' Held around every read and write, and around a read, change and write of the file.
        ''' </summary>
        Friend ReadOnly FileLock As New Object

        Private ReadOnly Property FilePath As String
            Get
                Return Path.Combine(CStr(AppDomain.CurrentDomain.GetData("DataDirectory")), "Mediware.xml")
            End Get
        End Property

        Friend Function Load() As DataSet
            Dim data As New DataSet("Mediware")
            SyncLock FileLock
                data.ReadXml(FilePath)
            End SyncLock
            Return data
        End Function

        Friend Sub Save(data As DataSet)
            SyncLock FileLock
                data.WriteXml(FilePath)
            End SyncLock
        End Sub

        ''' <summary>
        ''' The rows of a table whose columns hold the given values, in file order. With
        ''' emptyIsNoFilter an empty value matches every row; without it, only an empty column.
        ''' </summary>
        Friend Function Lookup(tableName As String, columns As String(), values As String(), Optional emptyIsNoFilter As Boolean = True) As DataTable
            Dim table As DataTable = Load().Tables(tableName)
            Dim result As DataTable = table.Clone()
            For Each row As DataRow In table.Rows
                Dim keep As Boolean = True
                For i As Integer = 0 To columns.Length - 1
                    If Not (emptyIsNoFilter AndAlso String.IsNullOrEmpty(values(i))) AndAlso row(columns(i)).ToString() <> values(i) Then
                        keep = False
                    End If
                Next
                If keep Then result.ImportRow(row)
            Next
            Return result
        End Function
    End Module
End Namespace
