Imports clsUtilities

' The library part 002_clsUtilities through its public calls.
Public Class UtilitiesTests

    Private Shared Function NewFolder() As String
        ' The GUID in "N" format gives 32 hex digits with no hyphens, so each test gets its own
        ' folder and files never collide.
        Dim folder = Path.Combine(Path.GetTempPath(), "utiltest-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    <Fact>
    Public Sub ConfigReadsAndWritesAppSettings()
        Dim file = Path.Combine(NewFolder(), "app.config")
        ' The config file starts with a single key, Mode set to 1.
        IO.File.WriteAllText(file, "<configuration><appSettings><add key=""Mode"" value=""1"" /></appSettings></configuration>")
        Dim config As New clsConfig With {.sConfigFilePath = file}

        ' The first call overwrites an existing key, and the second adds a key that is not yet
        ' present.
        config.SetAppKeyValue("Mode", "2")
        config.SetAppKeyValue("Folder", "scans")

        Assert.Equal("2", config.GetAppKeyValue("Mode"))
        Assert.Equal("scans", config.GetAppKeyValue("Folder"))
        ' The second argument is what comes back when the key is absent.
        Assert.Equal("none", config.GetAppKeyValue("Missing", "none"))
    End Sub

    <Fact>
    Public Sub FileManagerMakesCopiesRenamesAndPurges()
        ' The trailing backslash lets file names be appended directly.
        Dim folder = NewFolder() & "\"
        Dim files As New clsFileManager

        Assert.True(files.CreateNewFolder(folder & "sub"))
        Assert.True(files.IsFolderThere(folder & "sub"))
        Assert.True(files.CreateNewFile(folder & "a.txt"))
        Assert.True(files.AppendFile(folder & "a.txt", "hello", 0))
        Assert.True(files.CopyFile(folder & "a.txt", folder & "b.txt", True))
        ' The copy holds the five characters that were appended to a.txt.
        Assert.Equal("hello", files.ReadFile(folder & "b.txt", 0, 5))
        ' The extension comes back without its dot.
        Assert.Equal("txt", files.GetFileExtension(folder & "b.txt"))
        Assert.True(files.RenameFile(folder & "b.txt", folder & "c.txt", False))
        Assert.True(files.IsFileThere(folder & "c.txt"))
        Assert.True(files.PurgeFile(folder & "c.txt"))
        Assert.False(files.IsFileThere(folder & "c.txt"))
    End Sub

    <Fact>
    Public Sub LogWritesTheLineToTodaysFile()
        Dim folder = NewFolder() & "\"
        Dim log As New clsLog With {.sLogFolderPath = folder, .sLogFileNamePrefix = "scan-"}

        log.Log("sheet 12 read")

        ' The log file name is the prefix, today's date as yyyy-MM-dd, then ".txt", all in the
        ' given folder.
        Dim file = folder & "scan-" & Format(Today, "yyyy-MM-dd") & ".txt"
        Assert.Contains("sheet 12 read", IO.File.ReadAllText(file))
    End Sub
End Class
