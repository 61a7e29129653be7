''' <summary>
''' Keeps a program's settings in one XML file, AppName.xml, in the program's own folder:
''' &lt;Settings&gt;&lt;Section Name="..."&gt;&lt;Key Name="..." Value="..."/&gt;&lt;/Section&gt;&lt;/Settings&gt;.
''' Every change is written to the file at once.
''' </summary>
Public Class Settings

    Private msFile As String
    Private moDoc As New XmlDocument

    Public Sub New(ByVal AppName As String)
        msFile = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, AppName & ".xml")
        If File.Exists(msFile) Then
            moDoc.Load(msFile)
        Else
            moDoc.AppendChild(moDoc.CreateElement("Settings"))
        End If
    End Sub

    Public Function GetSettingStr(ByVal Section As String, ByVal Key As String, ByVal DefaultValue As String) As String
        Dim oKey As XmlElement = FindChild(FindChild(moDoc.DocumentElement, "Section", Section), "Key", Key)
        If oKey Is Nothing Then Return DefaultValue
        Return oKey.GetAttribute("Value")
    End Function

    ''' <summary>
    ''' The saved value, or DefaultValue where none is saved or the saved text isn't an integer.
    ''' </summary>
    Public Function GetSettingInt(ByVal Section As String, ByVal Key As String, ByVal DefaultValue As Integer) As Integer
        Dim iValue As Integer
        If Integer.TryParse(GetSettingStr(Section, Key, ""), iValue) Then Return iValue
        Return DefaultValue
    End Function

    Public Sub SaveSettingStr(ByVal Section As String, ByVal Key As String, ByVal Value As String)
        SetValue(Section, Key, Value)
        moDoc.Save(msFile)
    End Sub

    Public Sub SaveSettingInt(ByVal Section As String, ByVal Key As String, ByVal Value As Integer)
        SaveSettingStr(Section, Key, CStr(Value))
    End Sub

    ''' <summary>
    ''' Every section name in file order, or Nothing where there is none.
    ''' </summary>
    Public Function GetSectionNames() As String()
        Dim oSections As XmlNodeList = moDoc.DocumentElement.SelectNodes("Section")
        If oSections.Count = 0 Then Return Nothing

        Dim asNames(oSections.Count - 1) As String
        For iIdx As Integer = 0 To oSections.Count - 1
            asNames(iIdx) = CType(oSections(iIdx), XmlElement).GetAttribute("Name")
        Next
        Return asNames
    End Function

    ''' <summary>
    ''' One row a key of the section, column 0 the key and column 1 its value, or Nothing where the
    ''' section is missing or has no keys.
    ''' </summary>
    Public Function GetSettingAll(ByVal Section As String) As String(,)
        Dim oSection As XmlElement = FindChild(moDoc.DocumentElement, "Section", Section)
        If oSection Is Nothing Then Return Nothing
        Dim oKeys As XmlNodeList = oSection.SelectNodes("Key")
        If oKeys.Count = 0 Then Return Nothing

        Dim asSettings(oKeys.Count - 1, 1) As String
        For iIdx As Integer = 0 To oKeys.Count - 1
            asSettings(iIdx, 0) = CType(oKeys(iIdx), XmlElement).GetAttribute("Name")
            asSettings(iIdx, 1) = CType(oKeys(iIdx), XmlElement).GetAttribute("Value")
        Next
        Return asSettings
    End Function

    ''' <summary>
    ''' Deletes the key, or the whole section where Key is empty.
    ''' </summary>
    Public Sub DeleteKey(ByVal Section As String, ByVal Key As String)
        Dim oSection As XmlElement = FindChild(moDoc.DocumentElement, "Section", Section)
        If oSection Is Nothing Then Exit Sub

        If Key = "" Then
            moDoc.DocumentElement.RemoveChild(oSection)
        Else
            Dim oKey As XmlElement = FindChild(oSection, "Key", Key)
            If oKey Is Nothing Then Exit Sub
            oSection.RemoveChild(oKey)
        End If
        moDoc.Save(msFile)
    End Sub

    ''' <summary>
    ''' Imports an INI file: a [Name] line starts a section, and each Key=Value line under it is
    ''' saved (the value is the text after the first '=', both trimmed); blank lines and ';'
    ''' comments are passed over. False where the file can't be read.
    ''' </summary>
    Public Function ConvertINI(ByVal IniFile As String) As Boolean
        Dim asLines() As String
        Try
            asLines = File.ReadAllLines(IniFile)
        Catch
            Return False
        End Try

        Dim sSection As String = Nothing
        For Each sLine As String In asLines
            sLine = sLine.Trim
            Dim iEquals As Integer = sLine.IndexOf("="c)
            If sLine.Length = 0 OrElse sLine.StartsWith(";") Then
                Continue For
            ElseIf sLine.StartsWith("[") AndAlso sLine.EndsWith("]") Then
                sSection = sLine.Substring(1, sLine.Length - 2).Trim
                FindOrAddChild(moDoc.DocumentElement, "Section", sSection)
            ElseIf sSection IsNot Nothing AndAlso iEquals > 0 Then
                SetValue(sSection, sLine.Substring(0, iEquals).Trim, sLine.Substring(iEquals + 1).Trim)
            End If
        Next
        moDoc.Save(msFile)
        Return True
    End Function

    Private Sub SetValue(ByVal Section As String, ByVal Key As String, ByVal Value As String)
        Dim oSection As XmlElement = FindOrAddChild(moDoc.DocumentElement, "Section", Section)
        FindOrAddChild(oSection, "Key", Key).SetAttribute("Value", Value)
    End Sub

    ''' <summary>
    ''' The child element Tag of Parent whose Name attribute is Name, or Nothing.
    ''' </summary>
    Private Function FindChild(ByVal Parent As XmlElement, ByVal Tag As String, ByVal Name As String) As XmlElement
        If Parent Is Nothing Then Return Nothing
        For Each oChild As XmlElement In Parent.SelectNodes(Tag)
            If oChild.GetAttribute("Name") = Name Then Return oChild
        Next
        Return Nothing
    End Function

    Private Function FindOrAddChild(ByVal Parent As XmlElement, ByVal Tag As String, ByVal Name As String) As XmlElement
        Dim oChild As XmlElement = FindChild(Parent, Tag, Name)
        If oChild Is Nothing Then
            oChild = moDoc.CreateElement(Tag)
            oChild.SetAttribute("Name", Name)
            Parent.AppendChild(oChild)
        End If
        Return oChild
    End Function

End Class
