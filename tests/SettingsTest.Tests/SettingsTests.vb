''' <summary>
''' The rules of XMLSettings.Settings that the jobs rest on, on a file of its own.
''' </summary>
Public Class SettingsTests
    Implements IDisposable

    ''' <summary>
    ''' Settings("SettingsTests") keeps its data in AppName.xml in the program's base folder, so
    ''' this is the file the tests read and delete.
    ''' </summary>
    Private ReadOnly msFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SettingsTests.xml")

    Public Sub New()
        ' Each test starts with no file, so the constructor builds an empty Settings root instead
        ' of loading keys from an earlier run.
        File.Delete(msFile)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(msFile)
    End Sub

    <Fact>
    Public Sub MissingSectionsAndKeysGiveNothingOrTheDefault()
        Dim oSettings As New XMLSettings.Settings("SettingsTests")
        Assert.Null(oSettings.GetSectionNames)
        Assert.Null(oSettings.GetSettingAll("None"))
        oSettings.SaveSettingStr("Text", "Word", "abc")
        ' "abc" isn't an integer, so the default 7 comes back.
        Assert.Equal(7, oSettings.GetSettingInt("Text", "Word", 7))

        oSettings.DeleteKey("Text", "Word")
        ' Section Text still exists but has no keys left, so the result is Nothing.
        Assert.Null(oSettings.GetSettingAll("Text"))
        ' A fresh instance reads the file, showing that DeleteKey saved the removal.
        Assert.Equal("gone", New XMLSettings.Settings("SettingsTests").GetSettingStr("Text", "Word", "gone"))
    End Sub

    <Fact>
    Public Sub ConvertINIOfAMissingFileIsFalse()
        Assert.False(New XMLSettings.Settings("SettingsTests").ConvertINI(Path.Combine(Path.GetTempPath(), "no such file.ini")))
    End Sub

End Class
