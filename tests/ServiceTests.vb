''' <summary>
''' Checks how MiscSettings reads services from a temporary WMI repository that the constructor
''' writes: two Win32_Service blocks, split by an empty line, the second with no Description. xUnit
''' builds a new instance for each test, so every test points WMI_REPOSITORY at a fresh folder
''' holding the same two services. The tests pin down index alignment across the six collections,
''' the fallback for a missing property, and which Initializers values load services.
''' </summary>
Public Class ServiceTests
    Public Sub New()
        Dim repository As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(repository)
        IO.File.WriteAllText(IO.Path.Combine(repository, "Win32_Service.txt"),
            "DisplayName=Print Spooler" & vbLf & "Description=Prints" & vbLf & "StartMode=Auto" & vbLf & "State=Running" & vbLf & "Status=OK" & vbLf & "PathName=spoolsv.exe" & vbLf & vbLf &
            "DisplayName=Backup" & vbLf & "StartMode=Disabled" & vbLf & "State=Stopped" & vbLf & "Status=Degraded" & vbLf & "PathName=agent.exe" & vbLf)
        Environment.SetEnvironmentVariable("WMI_REPOSITORY", repository)
    End Sub

    <Fact>
    Public Sub ReadsEachServiceIntoSixAlignedCollections()
        Dim settings As New MiscSettings()
        settings.Initialize(MiscSettings.Initializers.GetServiceInfo)
        Assert.Equal({"Print Spooler", "Backup"}, settings.ServiceDisplayName)
        ' Backup lists no Description, so the repository gives Nothing for it and MiscSettings
        ' reports "Unknown".
        Assert.Equal({"Prints", "Unknown"}, settings.ServiceDescription)
        Assert.Equal({"Auto", "Disabled"}, settings.ServiceStartMode)
        Assert.Equal({"Running", "Stopped"}, settings.ServiceState)
        Assert.Equal({"OK", "Degraded"}, settings.ServiceStatus)
        Assert.Equal({"spoolsv.exe", "agent.exe"}, settings.ServicePathName)
    End Sub

    <Fact>
    Public Sub GetNoneReadsNothingAndAnUnlistedValueReadsAll()
        Dim none As New MiscSettings()
        none.Initialize(MiscSettings.Initializers.GetNone)
        Assert.Empty(none.ServiceDisplayName)
        Dim unlisted As New MiscSettings()
        ' Even this cast value loads both services, as GetAll does.
        unlisted.Initialize(CType(5, MiscSettings.Initializers))
        Assert.Equal({"Print Spooler", "Backup"}, unlisted.ServiceDisplayName)
    End Sub
End Class
