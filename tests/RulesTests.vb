Imports System.IO

' The rules of the settings file and the value conversions that the jobs rest on.
Public Class RulesTests

    <Fact>
    Public Sub IniFileIsReadAndWrittenBySectionAndKey()
        ' A fresh temporary folder means the file does not exist yet, so GetIniItem returns an
        ' empty string without reading.
        cSettings.sINI_File = Path.Combine(NewTempFolder(), "SYNC.ini")
        cSettings.bError = False
        Assert.Equal("", cSettings.GetIniItem("Server", "Server"))

        cSettings.WriteIniItem("Server", "alt", "Server")
        ' Port lands right after Server, at the insert position FindIniItem gives for the end of
        ' the section.
        cSettings.WriteIniItem("Port", "3306", "Server")
        cSettings.WriteIniItem("Server", "neu", "Server")
        ' No [Weitere] header exists yet, so WriteIniItem appends the header and the key at the
        ' end of the file.
        cSettings.WriteIniItem("Server", "anderer", "Weitere")
        Assert.Equal("neu", cSettings.GetIniItem("Server", "Server"))
        Assert.Equal("3306", cSettings.GetIniItem("Port", "Server"))
        Assert.Equal("anderer", cSettings.GetIniItem("Server", "Weitere"))
        Assert.Equal("", cSettings.GetIniItem("Database", "Server"))
        Assert.Equal({"[Server]", "Server=neu", "Port=3306", "[Weitere]", "Server=anderer"}, File.ReadAllLines(cSettings.sINI_File))
        Assert.False(cSettings.bError)

        ' A folder path makes WriteAllLines throw; WriteIniItem swallows the exception and only
        ' sets bError.
        cSettings.sINI_File = NewTempFolder()
        cSettings.WriteIniItem("Server", "x", "Server")
        Assert.True(cSettings.bError)
    End Sub

    <Fact>
    Public Sub ConversionsTurnEmptyAndInvalidValuesIntoDefaults()
        Assert.Equal(0L, cFunctions.ConvertToLong(DBNull.Value))
        ' CLng of an empty string throws, so the catch returns 0, as it does for DBNull.
        Assert.Equal(0L, cFunctions.ConvertToLong(""))
        Assert.Equal(15L, cFunctions.ConvertToLong("15"))
        Assert.Equal("", cFunctions.ConvertToString(DBNull.Value))
        Assert.Equal("", cFunctions.ConvertToString(Nothing))
        Assert.Equal("2", cFunctions.ConvertToString(2))
        Assert.False(cFunctions.ConvertToBoolean(DBNull.Value))
        Assert.True(cFunctions.ConvertToBoolean("True"))
        Assert.False(cFunctions.ConvertToBoolean("False"))
    End Sub

End Class
