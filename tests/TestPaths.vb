Friend Module TestPaths
    ''' <summary>
    ''' The project's src folder, found by walking up from the test assembly's folder.
    ''' </summary>
    Friend ReadOnly Property SrcDir As String
        Get
            Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            Do Until File.Exists(Path.Combine(dir.FullName, "src", "App.vbproj"))
                dir = dir.Parent
            Loop
            Return Path.Combine(dir.FullName, "src")
        End Get
    End Property
End Module
