Imports ADODB

' The start and the program's data layer: the start behind the licence check against the shipped
' settings and databases, the INI through the kernel32 stand-in, and Jet's SQL on SQLite.
<Collection("Program")>
Public Class StartTests

    <Fact>
    Public Sub StartOpensTheDatabasesAndLoadsTheModule()
        ' The connection's State is compared as an integer against the ADODB open-state value.
        Assert.Equal(CInt(ObjectStateEnum.adStateOpen), CInt(MainDb.State))
        ' The module code the start loaded must equal the Module key of the MAIN section.
        Assert.Equal(ReadIni("MAIN", "Module"), Settings.ModuleCode)
        ' Initialise writes its defaults back into the settings file.
        Assert.Equal("1000", ReadIni("MAIN", "StulstPageSize"))
    End Sub

    <Fact>
    Public Sub AMissingImpStartIdxTakesItsDefault()
        Dim saved = ReadIni("MAIN", "ImpStartIdx")
        WriteIni("MAIN", "ImpStartIdx", "")
        Try
            ' Restarting with the key blanked makes the start re-read the settings, so the default
            ' 7 lands both in the INI file and in Settings.
            ProgramFixture.Start(Settings.ModuleCode)
            Assert.Equal("7", ReadIni("MAIN", "ImpStartIdx"))
            Assert.Equal(7, Settings.ImpStartIdx)
        Finally
            ' The restore deliberately uses other casing, and the assertion after the block shows
            ' that section and key names are matched without regard to case.
            WriteIni("main", "IMPSTARTIDX", saved)
        End Try
        Assert.Equal(saved, ReadIni("MAIN", "ImpStartIdx"))
    End Sub

    <Fact>
    Public Sub StartMakesAMissingProfilesFolder()
        Dim saved = ReadIni("STPLink83", "STPProfilesPath")
        Dim folder = ProgramFixture.Folder & "NewProfiles"
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        WriteIni("STPLink83", "STPProfilesPath", folder)
        Try
            ProgramFixture.Start(Settings.ModuleCode)
            Assert.True(Directory.Exists(folder))
        Finally
            WriteIni("STPLink83", "STPProfilesPath", saved)
            ' Starting again after restoring the path puts the original profiles folder back into
            ' the loaded settings for later tests.
            ProgramFixture.Start(Settings.ModuleCode)
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub LoginChecksUserAndPassword()
        Dim auth As New UserAuthentication()
        Assert.True(auth.FuncLoginValid("admin", "admin"))
        Assert.False(auth.FuncLoginValid("admin", "wrong"))
        Assert.False(auth.FuncLoginValid("nobody", "admin"))
        ' The TUser column does not hold the password as typed, yet login with that password still
        ' succeeds.
        Assert.NotEqual("admin", Rows("SELECT Password FROM TUser WHERE UserID = 'admin'"))
    End Sub

    <Fact>
    Public Sub JetStatementsRunOnTheDatabase()
        ' Clearing rows from earlier runs keeps the counts below exact.
        MainDb.Execute("DELETE * FROM STUDLIST WHERE StudClass = 'JET'")
        ' With "10", "9" and "A1", ISNUMERIC drops "A1", and VAL sorts 10 above 9, where text
        ' order would put "9" first.
        For Each number In {"10", "9", "A1"}
            MainDb.Execute("INSERT INTO STUDLIST (Yr, StudClass, StudRegNo, DateRecorded) VALUES (2026,'JET','" & number & "',#12/14/2026 10:30:00#)")
        Next
        Dim rs As New Recordset
        Assert.True(RunQuery(rs, "SELECT TOP 1 StudRegNo, DateRecorded FROM STUDLIST WHERE StudClass = 'JET' AND Yr=2026AND ISNUMERIC(StudRegNo) ORDER BY VAL(StudRegNo) DESC"))
        Assert.Equal(1, rs.RecordCount)
        Assert.Equal("10", rs.Fields("StudRegNo").Value)
        ' The month-first #...# literal comes back as a DateTime.
        Assert.Equal(New DateTime(2026, 12, 14, 10, 30, 0), rs.Fields("DateRecorded").Value)
        rs.Close()
        Dim deleted As Object = Nothing
        ' The same moment is written year-first here, and the records-affected argument receives 3
        ' because every inserted row matches.
        MainDb.Execute("DELETE * FROM STUDLIST WHERE StudClass = 'JET' AND DateRecorded = #2026/12/14 10:30:00#", deleted)
        Assert.Equal(3, CInt(deleted))
    End Sub
End Class
