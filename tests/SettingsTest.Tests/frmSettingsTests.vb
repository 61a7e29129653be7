''' <summary>
''' The window's jobs through its own handlers, on a shown form (a display is needed: xvfb-run).
''' Browse, and the paths that show a message box, open a modal box and are left to a person.
''' </summary>
Public Class frmSettingsTests
    Implements IDisposable

    ''' <summary>
    ''' Saved reads this same file through Settings("SettingsTest"); deleting it before the form
    ''' opens gives each test an empty store.
    ''' </summary>
    Private ReadOnly msFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SettingsTest.xml")
    ''' <summary>
    ''' GetTempFileName creates an empty file here; Dispose removes it.
    ''' </summary>
    Private ReadOnly msIniFile As String = Path.GetTempFileName()
    Private moForm As frmSettings

    Public Sub New()
        File.Delete(msFile)
        moForm = New frmSettings
        moForm.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing a shown form disposes it, so a form a test has already closed isn't closed a
        ' second time.
        If Not moForm.IsDisposed Then moForm.Close()
        File.Delete(msFile)
        File.Delete(msIniFile)
    End Sub

    ''' <summary>
    ''' A new instance on each call loads the file afresh, so the checks see only what the form has
    ''' saved.
    ''' </summary>
    Private Function Saved() As XMLSettings.Settings
        Return New XMLSettings.Settings("SettingsTest")
    End Function

    ''' <summary>
    ''' Value defaults to "", so the get, list and delete clicks clear the value box first.
    ''' </summary>
    Private Sub Click(ByVal Button As Button, ByVal Section As String, ByVal Key As String, Optional ByVal Value As String = "")
        moForm.txtSection.Text = Section
        moForm.txtKey.Text = Key
        moForm.txtValue.Text = Value
        Button.PerformClick()
    End Sub

    <Fact>
    Public Sub WindowOpensAtTheBoundsSavedAtItsLastClose()
        ' The file was deleted in New, so this is the position the form takes when nothing has
        ' been saved.
        Assert.Equal(New Drawing.Point(10, 10), moForm.Location)
        moForm.Bounds = New Drawing.Rectangle(40, 50, 320, 480)
        moForm.Close()
        moForm = New frmSettings
        moForm.Show()
        Assert.Equal(New Drawing.Rectangle(40, 50, 320, 480), moForm.Bounds)
    End Sub

    <Fact>
    Public Sub SaveSettingThenGetSettingAsStringOrInteger()
        Click(moForm.btnSaveSetting, "My Section", "Name", "abc")
        Assert.Equal("abc", Saved.GetSettingStr("My Section", "Name", ""))
        moForm.chkInteger.Checked = True
        Click(moForm.btnSaveSetting, "My Section", "Count", "42")
        Assert.Equal(42, Saved.GetSettingInt("My Section", "Count", 0))

        Click(moForm.btnGetSetting, "My Section", "Count")
        Assert.Equal("42", moForm.txtValue.Text)
        ' A non-numeric default on an integer get of a missing key is expected to show 0.
        moForm.txtDefault.Text = "not a number"
        Click(moForm.btnGetSetting, "My Section", "Missing")
        Assert.Equal("0", moForm.txtValue.Text)
        moForm.chkInteger.Checked = False
        Click(moForm.btnGetSetting, "My Section", "Name")
        Assert.Equal("abc", moForm.txtValue.Text)
        Click(moForm.btnGetSetting, "My Section", "Missing")
        ' As text, a missing key gives the default back unchanged.
        Assert.Equal("not a number", moForm.txtValue.Text)
    End Sub

    <Fact>
    Public Sub DeleteAKeyOrASectionAndListKeysAndSections()
        Click(moForm.btnSaveSetting, "A", "One", "1")
        Click(moForm.btnSaveSetting, "A", "Two", "2")
        Click(moForm.btnSaveSetting, "B", "Three", "3")
        Click(moForm.btnGetKeys, "A", "")
        ' Keys come in save order, joined by vbCrLf with no trailing break.
        Assert.Equal("All Settings (Key=Value):" & vbCrLf & "One=1" & vbCrLf & "Two=2", moForm.txtSections.Text)

        Click(moForm.btnDelete, "A", "One")
        Click(moForm.btnGetKeys, "A", "")
        Assert.Equal("All Settings (Key=Value):" & vbCrLf & "Two=2", moForm.txtSections.Text)
        ' An empty key deletes the whole section B.
        Click(moForm.btnDelete, "B", "")
        Click(moForm.btnGetSections, "", "")
        Assert.Equal("Section Names:" & vbCrLf & "A", moForm.txtSections.Text)
    End Sub

    <Fact>
    Public Sub ConvertINIImportsSectionsAndKeys()
        ' The key line splits at its first '=' and is then trimmed, giving key Path and value
        ' C:\a=b; [Empty] still becomes a section, though it has no keys.
        File.WriteAllLines(msIniFile, {"; a comment", "[First Section]", "Path = C:\a=b", "", "[Empty]"})
        moForm.txtINIFile.Text = msIniFile
        moForm.btnConvert.PerformClick()
        Click(moForm.btnGetSections, "", "")
        Assert.Equal("Section Names:" & vbCrLf & "First Section" & vbCrLf & "Empty", moForm.txtSections.Text)
        Click(moForm.btnGetKeys, "First Section", "")
        Assert.Equal("All Settings (Key=Value):" & vbCrLf & "Path=C:\a=b", moForm.txtSections.Text)
    End Sub

End Class
