''' <summary>
''' A Windows Forms test harness for an XMLSettings.Settings object: it reads, writes, lists,
''' deletes and converts settings through one shared instance held in moXML. Each button handler
''' takes the section, key, value and default from the text boxes, and the integer check box picks
''' between the Int and Str variants of the get and save calls. On load the form restores its bounds
''' and window state from the "Settings" section, and on closing it writes them back. Both
''' procedures must therefore keep the same key names.
''' </summary>
Public Class frmSettings

    Public CodeVersion As String = "v1.00.00"
    Public AppName As String = "SettingsTest"
    Private moXML As XMLSettings.Settings

    ''' <summary>
    ''' Field initializers run before this body, so AppName already holds "SettingsTest" when it is
    ''' passed to Settings, and moXML exists before the Load event reads from it.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        moXML = New XMLSettings.Settings(AppName)
    End Sub

    <STAThread()>
    Public Shared Sub Main()
        ' Run blocks on the form's message loop and returns only after the form closes, so the
        ' Closing handler's save finishes before Main ends.
        System.Windows.Forms.Application.Run(New frmSettings)
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click

        With Me.ofdSelect
            .Filter = "INI files (*.ini)|*.ini|All files (*.*)|*.*"
            .DefaultExt = "ini"
            ' With CheckFileExists, a typed name must refer to an existing file before OK is
            ' accepted.
            .CheckFileExists = True
            .InitialDirectory = Environment.CurrentDirectory
            .ShowDialog()
            txtINIFile.Text = .FileName
        End With

    End Sub

    Private Sub btnConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConvert.Click
        ' An empty path skips the conversion silently; ConvertINI reports failure by returning
        ' False rather than raising.
        If txtINIFile.Text.Length > 0 Then
            If Not moXML.ConvertINI(txtINIFile.Text) Then
                MessageBox.Show("Error converting INI file: " & txtINIFile.Text)
            End If
        End If
    End Sub

    Private Sub btnGetSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSetting.Click
        If chkInteger.Checked = True Then
            ' Integer value was checked - get integer value.
            Dim iDefault As Integer
            Try
                ' Text that is not numeric, such as "abc", falls back to 0 in the Catch; CInt also
                ' rounds, so "2.5" becomes 2.
                iDefault = CInt(txtDefault.Text)
            Catch
                iDefault = 0
            End Try
            txtValue.Text = CStr(moXML.GetSettingInt(txtSection.Text, txtKey.Text, iDefault))
        Else
            ' Integer value not checked - get string value.
            txtValue.Text = moXML.GetSettingStr(txtSection.Text, txtKey.Text, txtDefault.Text)
        End If
    End Sub

    Private Sub btnSaveSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSetting.Click

        If chkInteger.Checked = True Then
            ' Integer value was checked - save integer value.
            Try
                Dim iValue As Integer
                ' The Try covers both CInt and SaveSettingInt, so an exception from either shows
                ' the same message.
                iValue = CInt(txtValue.Text)

                moXML.SaveSettingInt(txtSection.Text, txtKey.Text, iValue)
            Catch
                MessageBox.Show("You can't save a string value as an integer.")
            End Try
        Else
            ' Integer value not checked - save string value.
            moXML.SaveSettingStr(txtSection.Text, txtKey.Text, txtValue.Text)
        End If

    End Sub

    Private Sub btnGetSections_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSections.Click
        Dim iIdx As Integer

        txtSections.Text = ""
        Dim asSections() As String = moXML.GetSectionNames

        ' When GetSectionNames returns Nothing the list stays blank, since it was cleared above.
        If asSections Is Nothing Then
            Exit Sub
        End If

        txtSections.Text = "Section Names:"

        For iIdx = asSections.GetLowerBound(0) To asSections.GetUpperBound(0)
            txtSections.Text = txtSections.Text & ControlChars.CrLf & asSections(iIdx)
        Next


    End Sub

    Private Sub btnGetKeys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetKeys.Click
        Dim iIdx As Integer

        txtSections.Text = ""
        ' Only the section is required; the key box is not checked here.
        If txtSection.Text.Trim.Length = 0 Then
            MessageBox.Show("Enter a Section name to retrieve settings from.")
            Exit Sub
        End If

        Dim asSettings(,) As String = moXML.GetSettingAll(txtSection.Text)

        If asSettings Is Nothing Then
            Exit Sub
        End If

        txtSections.Text = "All Settings (Key=Value):"

        ' Each row of the two-dimensional result holds the key in column 0 and the value in column
        ' 1, so a row ("Color", "Red") prints as "Color=Red".
        For iIdx = asSettings.GetLowerBound(0) To asSettings.GetUpperBound(0)
            txtSections.Text = txtSections.Text & ControlChars.CrLf & asSettings(iIdx, 0) & "=" & asSettings(iIdx, 1)
        Next

    End Sub


    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        If txtSection.Text.Trim.Length = 0 Then
            MessageBox.Show("Enter a Section name and optionally a Key name to delete.")
            Exit Sub
        End If

        ' The key text is passed as is, even when empty.
        moXML.DeleteKey(txtSection.Text, txtKey.Text)

    End Sub

    Private Sub frmSettings_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        SaveFormSettings()
    End Sub

    Private Sub frmSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadFormSettings()
    End Sub

    ''' <summary>
    ''' The defaults 10, 10, 296 and 464 apply whenever a key is absent, as on the first run.
    ''' </summary>
    Private Sub LoadFormSettings()
        ' Load form setting if they exist
        Me.Left = moXML.GetSettingInt("Settings", "FormLeft", 10)
        Me.Top = moXML.GetSettingInt("Settings", "FormTop", 10)
        Me.Width = moXML.GetSettingInt("Settings", "FormWidth", 296)
        Me.Height = moXML.GetSettingInt("Settings", "FormHeight", 464)

        ' WindowState is applied after the bounds, so a window saved as maximized still returns to
        ' its last normal bounds when restored. A window saved as minimized opens in the Normal state.
        Dim iState As Integer = moXML.GetSettingInt("Settings", "WindowState", 0)
        ' A stored 0 gives Normal and 2 gives Maximized, while 1 leaves the form Normal.
        If iState <> FormWindowState.Minimized Then Me.WindowState = CType(iState, FormWindowState)

    End Sub

    Private Sub SaveFormSettings()

        ' WindowState is saved on every close, so the next load reflects the latest state even
        ' when the bounds below are skipped.
        moXML.SaveSettingInt("Settings", "WindowState", CInt(Me.WindowState))

        ' The bounds of a maximized or minimized window are not its normal ones, and saving them
        ' would make LoadFormSettings restore the wrong size.
        If Me.WindowState = FormWindowState.Normal Then
            ' Save form settings if form state is normal

            moXML.SaveSettingInt("Settings", "FormLeft", Me.Left)
            moXML.SaveSettingInt("Settings", "FormTop", Me.Top)
            moXML.SaveSettingInt("Settings", "FormWidth", Me.Width)
            moXML.SaveSettingInt("Settings", "FormHeight", Me.Height)
        End If

    End Sub

End Class
