Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    Friend WithEvents btnGetSetting As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSection As System.Windows.Forms.TextBox
    Friend WithEvents txtKey As System.Windows.Forms.TextBox
    Friend WithEvents txtDefault As System.Windows.Forms.TextBox
    Friend WithEvents ofdSelect As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents btnSaveSetting As System.Windows.Forms.Button
    Friend WithEvents chkInteger As System.Windows.Forms.CheckBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents txtSections As System.Windows.Forms.TextBox
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnGetKeys As System.Windows.Forms.Button
    Friend WithEvents btnConvert As System.Windows.Forms.Button
    Friend WithEvents btnGetSections As System.Windows.Forms.Button
    Friend WithEvents txtINIFile As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.btnGetSetting = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtSection = New System.Windows.Forms.TextBox()
        Me.txtKey = New System.Windows.Forms.TextBox()
        Me.txtDefault = New System.Windows.Forms.TextBox()
        Me.txtValue = New System.Windows.Forms.TextBox()
        Me.btnSaveSetting = New System.Windows.Forms.Button()
        Me.chkInteger = New System.Windows.Forms.CheckBox()
        Me.txtSections = New System.Windows.Forms.TextBox()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnGetKeys = New System.Windows.Forms.Button()
        Me.btnGetSections = New System.Windows.Forms.Button()
        Me.txtINIFile = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnConvert = New System.Windows.Forms.Button()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.ofdSelect = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'btnGetSetting
        '
        Me.btnGetSetting.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnGetSetting.Location = New System.Drawing.Point(192, 96)
        Me.btnGetSetting.Name = "btnGetSetting"
        Me.btnGetSetting.Size = New System.Drawing.Size(80, 24)
        Me.btnGetSetting.TabIndex = 6
        Me.btnGetSetting.Text = "Get Setting"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Section Name"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Key Name"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Default Value"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 160)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Key Value"
        '
        'txtSection
        '
        Me.txtSection.Anchor = (System.Windows.Forms.AnchorStyles.Top Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right))
        Me.txtSection.Location = New System.Drawing.Point(16, 32)
        Me.txtSection.Name = "txtSection"
        Me.txtSection.TabIndex = 0
        Me.txtSection.Text = "Settings"
        '
        'txtKey
        '
        Me.txtKey.Anchor = (System.Windows.Forms.AnchorStyles.Top Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right))
        Me.txtKey.Location = New System.Drawing.Point(16, 80)
        Me.txtKey.Name = "txtKey"
        Me.txtKey.TabIndex = 1
        Me.txtKey.Text = "FormLeft"
        '
        'txtDefault
        '
        Me.txtDefault.Anchor = (System.Windows.Forms.AnchorStyles.Top Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right))
        Me.txtDefault.Location = New System.Drawing.Point(16, 128)
        Me.txtDefault.Name = "txtDefault"
        Me.txtDefault.TabIndex = 2
        Me.txtDefault.Text = "0"
        '
        'txtValue
        '
        Me.txtValue.Anchor = (System.Windows.Forms.AnchorStyles.Top Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right))
        Me.txtValue.Location = New System.Drawing.Point(16, 176)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(256, 20)
        Me.txtValue.TabIndex = 3
        Me.txtValue.Text = ""
        '
        'btnSaveSetting
        '
        Me.btnSaveSetting.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnSaveSetting.Location = New System.Drawing.Point(192, 64)
        Me.btnSaveSetting.Name = "btnSaveSetting"
        Me.btnSaveSetting.Size = New System.Drawing.Size(80, 24)
        Me.btnSaveSetting.TabIndex = 5
        Me.btnSaveSetting.Text = "Save Setting"
        '
        'chkInteger
        '
        Me.chkInteger.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.chkInteger.Location = New System.Drawing.Point(192, 32)
        Me.chkInteger.Name = "chkInteger"
        Me.chkInteger.Size = New System.Drawing.Size(96, 24)
        Me.chkInteger.TabIndex = 4
        Me.chkInteger.Text = "Integer Value"
        '
        'txtSections
        '
        Me.txtSections.Anchor = (System.Windows.Forms.AnchorStyles.Top Or (System.Windows.Forms.AnchorStyles.Bottom Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)))
        Me.txtSections.Location = New System.Drawing.Point(16, 288)
        Me.txtSections.Multiline = True
        Me.txtSections.Name = "txtSections"
        Me.txtSections.Size = New System.Drawing.Size(256, 160)
        Me.txtSections.TabIndex = 11
        Me.txtSections.Text = ""
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnDelete.Location = New System.Drawing.Point(192, 128)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(80, 24)
        Me.btnDelete.TabIndex = 7
        Me.btnDelete.Text = "Delete"
        '
        'btnGetKeys
        '
        Me.btnGetKeys.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnGetKeys.Location = New System.Drawing.Point(104, 256)
        Me.btnGetKeys.Name = "btnGetKeys"
        Me.btnGetKeys.Size = New System.Drawing.Size(80, 24)
        Me.btnGetKeys.TabIndex = 9
        Me.btnGetKeys.Text = "Get Keys"
        '
        'btnGetSections
        '
        Me.btnGetSections.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnGetSections.Location = New System.Drawing.Point(192, 256)
        Me.btnGetSections.Name = "btnGetSections"
        Me.btnGetSections.Size = New System.Drawing.Size(80, 24)
        Me.btnGetSections.TabIndex = 8
        Me.btnGetSections.Text = "Get Sections"
        '
        'txtINIFile
        '
        Me.txtINIFile.Anchor = (System.Windows.Forms.AnchorStyles.Top Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right))
        Me.txtINIFile.Location = New System.Drawing.Point(16, 224)
        Me.txtINIFile.Name = "txtINIFile"
        Me.txtINIFile.Size = New System.Drawing.Size(232, 20)
        Me.txtINIFile.TabIndex = 12
        Me.txtINIFile.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 208)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(152, 23)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "INI File to Convert to XML"
        '
        'btnConvert
        '
        Me.btnConvert.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnConvert.Location = New System.Drawing.Point(16, 256)
        Me.btnConvert.Name = "btnConvert"
        Me.btnConvert.Size = New System.Drawing.Size(80, 24)
        Me.btnConvert.TabIndex = 14
        Me.btnConvert.Text = "Convert INI"
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowse.Location = New System.Drawing.Point(256, 224)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(24, 24)
        Me.btnBrowse.TabIndex = 15
        Me.btnBrowse.Text = "..."
        '
        'frmSettings
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(288, 461)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnBrowse, Me.btnConvert, Me.txtINIFile, Me.Label5, Me.btnGetSections, Me.btnGetKeys, Me.btnDelete, Me.txtSections, Me.chkInteger, Me.btnSaveSetting, Me.txtValue, Me.txtDefault, Me.txtKey, Me.txtSection, Me.Label4, Me.Label3, Me.Label2, Me.Label1, Me.btnGetSetting})
        Me.Name = "frmSettings"
        Me.Text = "XMLSettings Test App"
        Me.ResumeLayout(False)

    End Sub

End Class
