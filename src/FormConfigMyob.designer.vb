<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormConfigMyob
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnSaveExit = New System.Windows.Forms.Button()
        Me.btnSaveOnly = New System.Windows.Forms.Button()
        Me.cmdTestConnection = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cboMyobType = New System.Windows.Forms.ComboBox()
        Me.gAPI = New System.Windows.Forms.GroupBox()
        Me.btnRefreshCompanies = New System.Windows.Forms.Button()
        Me.txtMyobLivePassword = New System.Windows.Forms.TextBox()
        Me.cboCompanyFile = New System.Windows.Forms.ComboBox()
        Me.txtFileUserId = New System.Windows.Forms.TextBox()
        Me.txtFilePassword = New System.Windows.Forms.TextBox()
        Me.txtMyobLiveUserId = New System.Windows.Forms.TextBox()
        Me.txtApiUrl = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gOdbc = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmdBrowseExe = New System.Windows.Forms.Button()
        Me.txtDatabaseLocation = New System.Windows.Forms.TextBox()
        Me.cmdBrowseDatabase = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cboODBCVersion = New System.Windows.Forms.ComboBox()
        Me.txtExeLocation = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtMYOBPassword = New System.Windows.Forms.TextBox()
        Me.cboCountry = New System.Windows.Forms.ComboBox()
        Me.txtMYOBUsername = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.dlgFileBrowse = New System.Windows.Forms.OpenFileDialog()
        Me.Panel1.SuspendLayout()
        Me.gAPI.SuspendLayout()
        Me.gOdbc.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.btnSaveExit)
        Me.Panel1.Controls.Add(Me.btnSaveOnly)
        Me.Panel1.Controls.Add(Me.cmdTestConnection)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.cboMyobType)
        Me.Panel1.Controls.Add(Me.gAPI)
        Me.Panel1.Controls.Add(Me.gOdbc)
        Me.Panel1.Location = New System.Drawing.Point(8, 8)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(680, 304)
        Me.Panel1.TabIndex = 0
        '
        'btnSaveExit
        '
        Me.btnSaveExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveExit.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnSaveExit.Location = New System.Drawing.Point(542, 270)
        Me.btnSaveExit.Name = "btnSaveExit"
        Me.btnSaveExit.Size = New System.Drawing.Size(109, 23)
        Me.btnSaveExit.TabIndex = 200
        Me.btnSaveExit.Text = "Save && E&xit"
        Me.btnSaveExit.UseVisualStyleBackColor = True
        '
        'btnSaveOnly
        '
        Me.btnSaveOnly.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveOnly.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnSaveOnly.Location = New System.Drawing.Point(406, 270)
        Me.btnSaveOnly.Name = "btnSaveOnly"
        Me.btnSaveOnly.Size = New System.Drawing.Size(109, 23)
        Me.btnSaveOnly.TabIndex = 100
        Me.btnSaveOnly.Text = "&Save"
        Me.btnSaveOnly.UseVisualStyleBackColor = True
        '
        'cmdTestConnection
        '
        Me.cmdTestConnection.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdTestConnection.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdTestConnection.Location = New System.Drawing.Point(552, 14)
        Me.cmdTestConnection.Name = "cmdTestConnection"
        Me.cmdTestConnection.Size = New System.Drawing.Size(109, 23)
        Me.cmdTestConnection.TabIndex = 1
        Me.cmdTestConnection.Text = "Test Connection"
        Me.cmdTestConnection.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoEllipsis = True
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label11.Location = New System.Drawing.Point(22, 14)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(72, 13)
        Me.Label11.TabIndex = 135
        Me.Label11.Text = "MYOB Type"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboMyobType
        '
        Me.cboMyobType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMyobType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMyobType.FormattingEnabled = True
        Me.cboMyobType.Items.AddRange(New Object() {"MYOB 2011 or earlier", "MYOB 2012 or later - Live", "MYOB 2012 or later - Desktop"})
        Me.cboMyobType.Location = New System.Drawing.Point(183, 15)
        Me.cboMyobType.Name = "cboMyobType"
        Me.cboMyobType.Size = New System.Drawing.Size(356, 21)
        Me.cboMyobType.TabIndex = 0
        '
        'gAPI
        '
        Me.gAPI.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gAPI.Controls.Add(Me.btnRefreshCompanies)
        Me.gAPI.Controls.Add(Me.txtMyobLivePassword)
        Me.gAPI.Controls.Add(Me.cboCompanyFile)
        Me.gAPI.Controls.Add(Me.txtFileUserId)
        Me.gAPI.Controls.Add(Me.txtFilePassword)
        Me.gAPI.Controls.Add(Me.txtMyobLiveUserId)
        Me.gAPI.Controls.Add(Me.txtApiUrl)
        Me.gAPI.Controls.Add(Me.Label6)
        Me.gAPI.Controls.Add(Me.Label5)
        Me.gAPI.Controls.Add(Me.Label4)
        Me.gAPI.Controls.Add(Me.Label3)
        Me.gAPI.Controls.Add(Me.Label2)
        Me.gAPI.Controls.Add(Me.Label1)
        Me.gAPI.Location = New System.Drawing.Point(14, 46)
        Me.gAPI.Name = "gAPI"
        Me.gAPI.Size = New System.Drawing.Size(650, 216)
        Me.gAPI.TabIndex = 3
        Me.gAPI.TabStop = False
        Me.gAPI.Text = "API Settings"
        '
        'btnRefreshCompanies
        '
        Me.btnRefreshCompanies.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefreshCompanies.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnRefreshCompanies.Location = New System.Drawing.Point(414, 103)
        Me.btnRefreshCompanies.Name = "btnRefreshCompanies"
        Me.btnRefreshCompanies.Size = New System.Drawing.Size(80, 20)
        Me.btnRefreshCompanies.TabIndex = 8
        Me.btnRefreshCompanies.Text = "&Refresh"
        Me.btnRefreshCompanies.UseVisualStyleBackColor = True
        '
        'txtMyobLivePassword
        '
        Me.txtMyobLivePassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMyobLivePassword.Location = New System.Drawing.Point(168, 75)
        Me.txtMyobLivePassword.Name = "txtMyobLivePassword"
        Me.txtMyobLivePassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtMyobLivePassword.Size = New System.Drawing.Size(466, 20)
        Me.txtMyobLivePassword.TabIndex = 6
        '
        'cboCompanyFile
        '
        Me.cboCompanyFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCompanyFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCompanyFile.FormattingEnabled = True
        Me.cboCompanyFile.Location = New System.Drawing.Point(168, 103)
        Me.cboCompanyFile.Name = "cboCompanyFile"
        Me.cboCompanyFile.Size = New System.Drawing.Size(241, 21)
        Me.cboCompanyFile.TabIndex = 7
        '
        'txtFileUserId
        '
        Me.txtFileUserId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFileUserId.Location = New System.Drawing.Point(168, 132)
        Me.txtFileUserId.Name = "txtFileUserId"
        Me.txtFileUserId.Size = New System.Drawing.Size(466, 20)
        Me.txtFileUserId.TabIndex = 9
        '
        'txtFilePassword
        '
        Me.txtFilePassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilePassword.Location = New System.Drawing.Point(168, 160)
        Me.txtFilePassword.Name = "txtFilePassword"
        Me.txtFilePassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtFilePassword.Size = New System.Drawing.Size(466, 20)
        Me.txtFilePassword.TabIndex = 10
        '
        'txtMyobLiveUserId
        '
        Me.txtMyobLiveUserId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMyobLiveUserId.Location = New System.Drawing.Point(168, 47)
        Me.txtMyobLiveUserId.Name = "txtMyobLiveUserId"
        Me.txtMyobLiveUserId.Size = New System.Drawing.Size(466, 20)
        Me.txtMyobLiveUserId.TabIndex = 5
        '
        'txtApiUrl
        '
        Me.txtApiUrl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtApiUrl.Location = New System.Drawing.Point(168, 19)
        Me.txtApiUrl.Name = "txtApiUrl"
        Me.txtApiUrl.Size = New System.Drawing.Size(466, 20)
        Me.txtApiUrl.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 164)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(119, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Company File Password"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(24, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(107, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Company File User Id"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 107)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Company File"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 79)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(108, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "my.MYOB User PWD"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "my.MYOB User ID"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "API URL"
        '
        'gOdbc
        '
        Me.gOdbc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gOdbc.Controls.Add(Me.Label18)
        Me.gOdbc.Controls.Add(Me.cmdBrowseExe)
        Me.gOdbc.Controls.Add(Me.txtDatabaseLocation)
        Me.gOdbc.Controls.Add(Me.cmdBrowseDatabase)
        Me.gOdbc.Controls.Add(Me.Label25)
        Me.gOdbc.Controls.Add(Me.cboODBCVersion)
        Me.gOdbc.Controls.Add(Me.txtExeLocation)
        Me.gOdbc.Controls.Add(Me.Label27)
        Me.gOdbc.Controls.Add(Me.txtMYOBPassword)
        Me.gOdbc.Controls.Add(Me.cboCountry)
        Me.gOdbc.Controls.Add(Me.txtMYOBUsername)
        Me.gOdbc.Controls.Add(Me.Label26)
        Me.gOdbc.Controls.Add(Me.Label20)
        Me.gOdbc.Controls.Add(Me.Label21)
        Me.gOdbc.Location = New System.Drawing.Point(14, 46)
        Me.gOdbc.Name = "gOdbc"
        Me.gOdbc.Size = New System.Drawing.Size(650, 216)
        Me.gOdbc.TabIndex = 2
        Me.gOdbc.TabStop = False
        Me.gOdbc.Text = "ODBC Settings"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label18.Location = New System.Drawing.Point(15, 21)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(151, 22)
        Me.Label18.TabIndex = 107
        Me.Label18.Text = "MYOB Database location"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdBrowseExe
        '
        Me.cmdBrowseExe.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBrowseExe.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseExe.Location = New System.Drawing.Point(607, 48)
        Me.cmdBrowseExe.Name = "cmdBrowseExe"
        Me.cmdBrowseExe.Size = New System.Drawing.Size(29, 20)
        Me.cmdBrowseExe.TabIndex = 7
        Me.cmdBrowseExe.Text = "..."
        Me.cmdBrowseExe.UseVisualStyleBackColor = True
        '
        'txtDatabaseLocation
        '
        Me.txtDatabaseLocation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDatabaseLocation.Enabled = False
        Me.txtDatabaseLocation.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtDatabaseLocation.Location = New System.Drawing.Point(170, 21)
        Me.txtDatabaseLocation.Name = "txtDatabaseLocation"
        Me.txtDatabaseLocation.Size = New System.Drawing.Size(432, 21)
        Me.txtDatabaseLocation.TabIndex = 4
        '
        'cmdBrowseDatabase
        '
        Me.cmdBrowseDatabase.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBrowseDatabase.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseDatabase.Location = New System.Drawing.Point(607, 20)
        Me.cmdBrowseDatabase.Name = "cmdBrowseDatabase"
        Me.cmdBrowseDatabase.Size = New System.Drawing.Size(29, 20)
        Me.cmdBrowseDatabase.TabIndex = 5
        Me.cmdBrowseDatabase.Text = "..."
        Me.cmdBrowseDatabase.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(16, 132)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(43, 13)
        Me.Label25.TabIndex = 111
        Me.Label25.Text = "Country"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboODBCVersion
        '
        Me.cboODBCVersion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboODBCVersion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboODBCVersion.FormattingEnabled = True
        Me.cboODBCVersion.Location = New System.Drawing.Point(170, 159)
        Me.cboODBCVersion.Name = "cboODBCVersion"
        Me.cboODBCVersion.Size = New System.Drawing.Size(467, 21)
        Me.cboODBCVersion.TabIndex = 11
        '
        'txtExeLocation
        '
        Me.txtExeLocation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtExeLocation.Enabled = False
        Me.txtExeLocation.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtExeLocation.Location = New System.Drawing.Point(170, 48)
        Me.txtExeLocation.Name = "txtExeLocation"
        Me.txtExeLocation.Size = New System.Drawing.Size(432, 21)
        Me.txtExeLocation.TabIndex = 6
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(16, 159)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(75, 13)
        Me.Label27.TabIndex = 113
        Me.Label27.Text = "ODBC Version"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMYOBPassword
        '
        Me.txtMYOBPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMYOBPassword.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtMYOBPassword.Location = New System.Drawing.Point(170, 102)
        Me.txtMYOBPassword.Name = "txtMYOBPassword"
        Me.txtMYOBPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtMYOBPassword.Size = New System.Drawing.Size(467, 21)
        Me.txtMYOBPassword.TabIndex = 9
        '
        'cboCountry
        '
        Me.cboCountry.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCountry.AutoCompleteCustomSource.AddRange(New String() {"Australia", "New Zealand"})
        Me.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry.FormattingEnabled = True
        Me.cboCountry.Location = New System.Drawing.Point(170, 129)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(467, 21)
        Me.cboCountry.TabIndex = 10
        '
        'txtMYOBUsername
        '
        Me.txtMYOBUsername.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMYOBUsername.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtMYOBUsername.Location = New System.Drawing.Point(170, 75)
        Me.txtMYOBUsername.Name = "txtMYOBUsername"
        Me.txtMYOBUsername.Size = New System.Drawing.Size(467, 21)
        Me.txtMYOBUsername.TabIndex = 8
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label26.Location = New System.Drawing.Point(16, 100)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(81, 21)
        Me.Label26.TabIndex = 110
        Me.Label26.Text = "Password"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label20.Location = New System.Drawing.Point(15, 48)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(151, 21)
        Me.Label20.TabIndex = 108
        Me.Label20.Text = "MYOB Exe file location"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label21.Location = New System.Drawing.Point(15, 75)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(151, 21)
        Me.Label21.TabIndex = 109
        Me.Label21.Text = "User Name"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dlgFileBrowse
        '
        Me.dlgFileBrowse.FileName = "OpenFileDialog1"
        '
        'FormConfigMyob
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 324)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FormConfigMyob"
        Me.Text = "MYOB Settings"
        Me.Panel1.ResumeLayout(false)
        Me.Panel1.PerformLayout
        Me.gAPI.ResumeLayout(false)
        Me.gAPI.PerformLayout
        Me.gOdbc.ResumeLayout(false)
        Me.gOdbc.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cboMyobType As System.Windows.Forms.ComboBox
    Friend WithEvents gAPI As System.Windows.Forms.GroupBox
    Friend WithEvents gOdbc As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmdBrowseExe As System.Windows.Forms.Button
    Friend WithEvents txtDatabaseLocation As System.Windows.Forms.TextBox
    Friend WithEvents cmdBrowseDatabase As System.Windows.Forms.Button
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cboODBCVersion As System.Windows.Forms.ComboBox
    Friend WithEvents txtExeLocation As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtMYOBPassword As System.Windows.Forms.TextBox
    Friend WithEvents cboCountry As System.Windows.Forms.ComboBox
    Friend WithEvents txtMYOBUsername As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cmdTestConnection As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdSaveOnly As System.Windows.Forms.Button
    Friend WithEvents btnITSave As System.Windows.Forms.Button
    Friend WithEvents cboCompanyFile As System.Windows.Forms.ComboBox
    Friend WithEvents txtFileUserId As System.Windows.Forms.TextBox
    Friend WithEvents txtFilePassword As System.Windows.Forms.TextBox
    Friend WithEvents txtMyobLiveUserId As System.Windows.Forms.TextBox
    Friend WithEvents txtApiUrl As System.Windows.Forms.TextBox
    Friend WithEvents txtMyobLivePassword As System.Windows.Forms.TextBox
    Friend WithEvents dlgFileBrowse As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnSaveExit As System.Windows.Forms.Button
    Friend WithEvents btnSaveOnly As System.Windows.Forms.Button
    Friend WithEvents btnRefreshCompanies As System.Windows.Forms.Button

End Class
