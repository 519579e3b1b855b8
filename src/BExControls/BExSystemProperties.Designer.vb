Namespace BExControls
Partial Class BExSystemProperties
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BExSystemProperties))
        Me.tbcSystemInformation = New System.Windows.Forms.TabControl
        Me.tbpUser = New System.Windows.Forms.TabPage
        Me.txtApplicationServer = New System.Windows.Forms.TextBox
        Me.lblApplicationServer = New System.Windows.Forms.Label
        Me.txtClient = New System.Windows.Forms.TextBox
        Me.lblClient = New System.Windows.Forms.Label
        Me.txtLanguage = New System.Windows.Forms.TextBox
        Me.lblLanguage = New System.Windows.Forms.Label
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.lblUserName = New System.Windows.Forms.Label
        Me.tbpSystem = New System.Windows.Forms.TabPage
        Me.txtSAPRelease = New System.Windows.Forms.TextBox
        Me.lblSAPRelease = New System.Windows.Forms.Label
        Me.txtHost = New System.Windows.Forms.TextBox
        Me.lblHost = New System.Windows.Forms.Label
        Me.txtSystemID = New System.Windows.Forms.TextBox
        Me.lblSystemID = New System.Windows.Forms.Label
        Me.txtSystemName = New System.Windows.Forms.TextBox
        Me.lblSystemName = New System.Windows.Forms.Label
        Me.tbpDatabase = New System.Windows.Forms.TabPage
        Me.txtDBSystem = New System.Windows.Forms.TextBox
        Me.txtDBHost = New System.Windows.Forms.TextBox
        Me.lblDBSystem = New System.Windows.Forms.Label
        Me.lblDBHost = New System.Windows.Forms.Label
        Me.txtDatabase = New System.Windows.Forms.TextBox
        Me.lblDatabase = New System.Windows.Forms.Label
        Me.tbpHardware = New System.Windows.Forms.TabPage
        Me.txtDatestamp = New System.Windows.Forms.TextBox
        Me.txtTimeZone = New System.Windows.Forms.TextBox
        Me.txtIPAddress = New System.Windows.Forms.TextBox
        Me.txtOS = New System.Windows.Forms.TextBox
        Me.txtMachine = New System.Windows.Forms.TextBox
        Me.lblDatestamp = New System.Windows.Forms.Label
        Me.lblTimeZone = New System.Windows.Forms.Label
        Me.lblIPAddress = New System.Windows.Forms.Label
        Me.lblOS = New System.Windows.Forms.Label
        Me.lblMachine = New System.Windows.Forms.Label
        Me.tbpRFC = New System.Windows.Forms.TabPage
        Me.txtFltType = New System.Windows.Forms.TextBox
        Me.txtIntType = New System.Windows.Forms.TextBox
        Me.txtCharType = New System.Windows.Forms.TextBox
        Me.txtProtocol = New System.Windows.Forms.TextBox
        Me.lblFltType = New System.Windows.Forms.Label
        Me.lblIntType = New System.Windows.Forms.Label
        Me.lblCharType = New System.Windows.Forms.Label
        Me.lblProtocol = New System.Windows.Forms.Label
        Me.cmdOk = New System.Windows.Forms.Button
        Me.btnDisconnect = New System.Windows.Forms.Button
        Me.pcbTechnicalNames = New System.Windows.Forms.PictureBox
        Me.btnTechnicalNames = New System.Windows.Forms.Button
        Me.ttpSystemInformation = New System.Windows.Forms.ToolTip(Me.components)
        Me.hlpSystemInfo = New System.Windows.Forms.HelpProvider
        Me.tbcSystemInformation.SuspendLayout()
        Me.tbpUser.SuspendLayout()
        Me.tbpSystem.SuspendLayout()
        Me.tbpDatabase.SuspendLayout()
        Me.tbpHardware.SuspendLayout()
        Me.tbpRFC.SuspendLayout()
        CType(Me.pcbTechnicalNames, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbcSystemInformation
        '
        Me.tbcSystemInformation.Controls.Add(Me.tbpUser)
        Me.tbcSystemInformation.Controls.Add(Me.tbpSystem)
        Me.tbcSystemInformation.Controls.Add(Me.tbpDatabase)
        Me.tbcSystemInformation.Controls.Add(Me.tbpHardware)
        Me.tbcSystemInformation.Controls.Add(Me.tbpRFC)
        Me.tbcSystemInformation.Location = New System.Drawing.Point(8, 8)
        Me.tbcSystemInformation.Name = "tbcSystemInformation"
        Me.tbcSystemInformation.SelectedIndex = 0
        Me.tbcSystemInformation.Size = New System.Drawing.Size(352, 176)
        Me.tbcSystemInformation.TabIndex = 0
        '
        'tbpUser
        '
        Me.tbpUser.Controls.Add(Me.txtApplicationServer)
        Me.tbpUser.Controls.Add(Me.lblApplicationServer)
        Me.tbpUser.Controls.Add(Me.txtClient)
        Me.tbpUser.Controls.Add(Me.lblClient)
        Me.tbpUser.Controls.Add(Me.txtLanguage)
        Me.tbpUser.Controls.Add(Me.lblLanguage)
        Me.tbpUser.Controls.Add(Me.txtUserName)
        Me.tbpUser.Controls.Add(Me.lblUserName)
        Me.tbpUser.Location = New System.Drawing.Point(4, 22)
        Me.tbpUser.Name = "tbpUser"
        Me.tbpUser.Size = New System.Drawing.Size(344, 150)
        Me.tbpUser.TabIndex = 4
        Me.tbpUser.Text = "User"
        '
        'txtApplicationServer
        '
        Me.txtApplicationServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtApplicationServer.Location = New System.Drawing.Point(160, 128)
        Me.txtApplicationServer.Name = "txtApplicationServer"
        Me.txtApplicationServer.ReadOnly = True
        Me.txtApplicationServer.Size = New System.Drawing.Size(104, 20)
        Me.txtApplicationServer.TabIndex = 7
        '
        'lblApplicationServer
        '
        Me.lblApplicationServer.AutoSize = True
        Me.lblApplicationServer.Location = New System.Drawing.Point(8, 128)
        Me.lblApplicationServer.Name = "lblApplicationServer"
        Me.lblApplicationServer.Size = New System.Drawing.Size(91, 13)
        Me.lblApplicationServer.TabIndex = 6
        Me.lblApplicationServer.Text = "Application server"
        '
        'txtClient
        '
        Me.txtClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtClient.Location = New System.Drawing.Point(160, 8)
        Me.txtClient.Name = "txtClient"
        Me.txtClient.ReadOnly = True
        Me.txtClient.Size = New System.Drawing.Size(100, 20)
        Me.txtClient.TabIndex = 1
        '
        'lblClient
        '
        Me.lblClient.AutoSize = True
        Me.lblClient.Location = New System.Drawing.Point(8, 8)
        Me.lblClient.Name = "lblClient"
        Me.lblClient.Size = New System.Drawing.Size(33, 13)
        Me.lblClient.TabIndex = 0
        Me.lblClient.Text = "Client"
        '
        'txtLanguage
        '
        Me.txtLanguage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtLanguage.Location = New System.Drawing.Point(160, 72)
        Me.txtLanguage.Name = "txtLanguage"
        Me.txtLanguage.ReadOnly = True
        Me.txtLanguage.Size = New System.Drawing.Size(100, 20)
        Me.txtLanguage.TabIndex = 5
        '
        'lblLanguage
        '
        Me.lblLanguage.AutoSize = True
        Me.lblLanguage.Location = New System.Drawing.Point(8, 72)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(55, 13)
        Me.lblLanguage.TabIndex = 4
        Me.lblLanguage.Text = "Language"
        '
        'txtUserName
        '
        Me.txtUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtUserName.Location = New System.Drawing.Point(160, 40)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.ReadOnly = True
        Me.txtUserName.Size = New System.Drawing.Size(100, 20)
        Me.txtUserName.TabIndex = 3
        '
        'lblUserName
        '
        Me.lblUserName.AutoSize = True
        Me.lblUserName.Location = New System.Drawing.Point(8, 40)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(58, 13)
        Me.lblUserName.TabIndex = 2
        Me.lblUserName.Text = "User name"
        '
        'tbpSystem
        '
        Me.tbpSystem.Controls.Add(Me.txtSAPRelease)
        Me.tbpSystem.Controls.Add(Me.lblSAPRelease)
        Me.tbpSystem.Controls.Add(Me.txtHost)
        Me.tbpSystem.Controls.Add(Me.lblHost)
        Me.tbpSystem.Controls.Add(Me.txtSystemID)
        Me.tbpSystem.Controls.Add(Me.lblSystemID)
        Me.tbpSystem.Controls.Add(Me.txtSystemName)
        Me.tbpSystem.Controls.Add(Me.lblSystemName)
        Me.tbpSystem.Location = New System.Drawing.Point(4, 22)
        Me.tbpSystem.Name = "tbpSystem"
        Me.tbpSystem.Size = New System.Drawing.Size(344, 150)
        Me.tbpSystem.TabIndex = 0
        Me.tbpSystem.Text = "System"
        '
        'txtSAPRelease
        '
        Me.txtSAPRelease.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSAPRelease.Location = New System.Drawing.Point(120, 98)
        Me.txtSAPRelease.Name = "txtSAPRelease"
        Me.txtSAPRelease.ReadOnly = True
        Me.txtSAPRelease.Size = New System.Drawing.Size(176, 20)
        Me.txtSAPRelease.TabIndex = 7
        '
        'lblSAPRelease
        '
        Me.lblSAPRelease.AutoSize = True
        Me.lblSAPRelease.Location = New System.Drawing.Point(8, 98)
        Me.lblSAPRelease.Name = "lblSAPRelease"
        Me.lblSAPRelease.Size = New System.Drawing.Size(70, 13)
        Me.lblSAPRelease.TabIndex = 6
        Me.lblSAPRelease.Text = "SAP Release"
        '
        'txtHost
        '
        Me.txtHost.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHost.Location = New System.Drawing.Point(120, 66)
        Me.txtHost.Name = "txtHost"
        Me.txtHost.ReadOnly = True
        Me.txtHost.Size = New System.Drawing.Size(176, 20)
        Me.txtHost.TabIndex = 5
        '
        'lblHost
        '
        Me.lblHost.AutoSize = True
        Me.lblHost.Location = New System.Drawing.Point(8, 66)
        Me.lblHost.Name = "lblHost"
        Me.lblHost.Size = New System.Drawing.Size(29, 13)
        Me.lblHost.TabIndex = 4
        Me.lblHost.Text = "Host"
        '
        'txtSystemID
        '
        Me.txtSystemID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSystemID.Location = New System.Drawing.Point(120, 38)
        Me.txtSystemID.Name = "txtSystemID"
        Me.txtSystemID.ReadOnly = True
        Me.txtSystemID.Size = New System.Drawing.Size(176, 20)
        Me.txtSystemID.TabIndex = 3
        '
        'lblSystemID
        '
        Me.lblSystemID.AutoSize = True
        Me.lblSystemID.Location = New System.Drawing.Point(8, 38)
        Me.lblSystemID.Name = "lblSystemID"
        Me.lblSystemID.Size = New System.Drawing.Size(55, 13)
        Me.lblSystemID.TabIndex = 2
        Me.lblSystemID.Text = "System ID"
        '
        'txtSystemName
        '
        Me.txtSystemName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSystemName.Location = New System.Drawing.Point(120, 4)
        Me.txtSystemName.Name = "txtSystemName"
        Me.txtSystemName.ReadOnly = True
        Me.txtSystemName.Size = New System.Drawing.Size(176, 20)
        Me.txtSystemName.TabIndex = 1
        '
        'lblSystemName
        '
        Me.lblSystemName.AutoSize = True
        Me.lblSystemName.Location = New System.Drawing.Point(8, 8)
        Me.lblSystemName.Name = "lblSystemName"
        Me.lblSystemName.Size = New System.Drawing.Size(72, 13)
        Me.lblSystemName.TabIndex = 0
        Me.lblSystemName.Text = "System Name"
        '
        'tbpDatabase
        '
        Me.tbpDatabase.Controls.Add(Me.txtDBSystem)
        Me.tbpDatabase.Controls.Add(Me.txtDBHost)
        Me.tbpDatabase.Controls.Add(Me.lblDBSystem)
        Me.tbpDatabase.Controls.Add(Me.lblDBHost)
        Me.tbpDatabase.Controls.Add(Me.txtDatabase)
        Me.tbpDatabase.Controls.Add(Me.lblDatabase)
        Me.tbpDatabase.Location = New System.Drawing.Point(4, 22)
        Me.tbpDatabase.Name = "tbpDatabase"
        Me.tbpDatabase.Size = New System.Drawing.Size(344, 150)
        Me.tbpDatabase.TabIndex = 1
        Me.tbpDatabase.Text = "Database"
        '
        'txtDBSystem
        '
        Me.txtDBSystem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDBSystem.Location = New System.Drawing.Point(108, 68)
        Me.txtDBSystem.Name = "txtDBSystem"
        Me.txtDBSystem.ReadOnly = True
        Me.txtDBSystem.Size = New System.Drawing.Size(156, 20)
        Me.txtDBSystem.TabIndex = 5
        '
        'txtDBHost
        '
        Me.txtDBHost.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDBHost.Location = New System.Drawing.Point(108, 36)
        Me.txtDBHost.Name = "txtDBHost"
        Me.txtDBHost.ReadOnly = True
        Me.txtDBHost.Size = New System.Drawing.Size(156, 20)
        Me.txtDBHost.TabIndex = 3
        '
        'lblDBSystem
        '
        Me.lblDBSystem.AutoSize = True
        Me.lblDBSystem.Location = New System.Drawing.Point(8, 72)
        Me.lblDBSystem.Name = "lblDBSystem"
        Me.lblDBSystem.Size = New System.Drawing.Size(90, 13)
        Me.lblDBSystem.TabIndex = 4
        Me.lblDBSystem.Text = "Database System"
        '
        'lblDBHost
        '
        Me.lblDBHost.AutoSize = True
        Me.lblDBHost.Location = New System.Drawing.Point(8, 40)
        Me.lblDBHost.Name = "lblDBHost"
        Me.lblDBHost.Size = New System.Drawing.Size(78, 13)
        Me.lblDBHost.TabIndex = 2
        Me.lblDBHost.Text = "Database Host"
        '
        'txtDatabase
        '
        Me.txtDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDatabase.Location = New System.Drawing.Point(108, 8)
        Me.txtDatabase.Name = "txtDatabase"
        Me.txtDatabase.ReadOnly = True
        Me.txtDatabase.Size = New System.Drawing.Size(156, 20)
        Me.txtDatabase.TabIndex = 1
        '
        'lblDatabase
        '
        Me.lblDatabase.AutoSize = True
        Me.lblDatabase.Location = New System.Drawing.Point(8, 8)
        Me.lblDatabase.Name = "lblDatabase"
        Me.lblDatabase.Size = New System.Drawing.Size(53, 13)
        Me.lblDatabase.TabIndex = 0
        Me.lblDatabase.Text = "Database"
        '
        'tbpHardware
        '
        Me.tbpHardware.Controls.Add(Me.txtDatestamp)
        Me.tbpHardware.Controls.Add(Me.txtTimeZone)
        Me.tbpHardware.Controls.Add(Me.txtIPAddress)
        Me.tbpHardware.Controls.Add(Me.txtOS)
        Me.tbpHardware.Controls.Add(Me.txtMachine)
        Me.tbpHardware.Controls.Add(Me.lblDatestamp)
        Me.tbpHardware.Controls.Add(Me.lblTimeZone)
        Me.tbpHardware.Controls.Add(Me.lblIPAddress)
        Me.tbpHardware.Controls.Add(Me.lblOS)
        Me.tbpHardware.Controls.Add(Me.lblMachine)
        Me.tbpHardware.Location = New System.Drawing.Point(4, 22)
        Me.tbpHardware.Name = "tbpHardware"
        Me.tbpHardware.Size = New System.Drawing.Size(344, 150)
        Me.tbpHardware.TabIndex = 2
        Me.tbpHardware.Text = "Hardware"
        '
        'txtDatestamp
        '
        Me.txtDatestamp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDatestamp.Location = New System.Drawing.Point(136, 116)
        Me.txtDatestamp.Name = "txtDatestamp"
        Me.txtDatestamp.ReadOnly = True
        Me.txtDatestamp.Size = New System.Drawing.Size(176, 20)
        Me.txtDatestamp.TabIndex = 9
        '
        'txtTimeZone
        '
        Me.txtTimeZone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTimeZone.Location = New System.Drawing.Point(136, 88)
        Me.txtTimeZone.Name = "txtTimeZone"
        Me.txtTimeZone.ReadOnly = True
        Me.txtTimeZone.Size = New System.Drawing.Size(176, 20)
        Me.txtTimeZone.TabIndex = 7
        '
        'txtIPAddress
        '
        Me.txtIPAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIPAddress.Location = New System.Drawing.Point(136, 60)
        Me.txtIPAddress.Name = "txtIPAddress"
        Me.txtIPAddress.ReadOnly = True
        Me.txtIPAddress.Size = New System.Drawing.Size(176, 20)
        Me.txtIPAddress.TabIndex = 5
        '
        'txtOS
        '
        Me.txtOS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOS.Location = New System.Drawing.Point(136, 32)
        Me.txtOS.Name = "txtOS"
        Me.txtOS.ReadOnly = True
        Me.txtOS.Size = New System.Drawing.Size(176, 20)
        Me.txtOS.TabIndex = 3
        '
        'txtMachine
        '
        Me.txtMachine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMachine.Location = New System.Drawing.Point(136, 4)
        Me.txtMachine.Name = "txtMachine"
        Me.txtMachine.ReadOnly = True
        Me.txtMachine.Size = New System.Drawing.Size(176, 20)
        Me.txtMachine.TabIndex = 1
        '
        'lblDatestamp
        '
        Me.lblDatestamp.AutoSize = True
        Me.lblDatestamp.Location = New System.Drawing.Point(8, 116)
        Me.lblDatestamp.Name = "lblDatestamp"
        Me.lblDatestamp.Size = New System.Drawing.Size(58, 13)
        Me.lblDatestamp.TabIndex = 8
        Me.lblDatestamp.Text = "Datestamp"
        '
        'lblTimeZone
        '
        Me.lblTimeZone.AutoSize = True
        Me.lblTimeZone.Location = New System.Drawing.Point(8, 88)
        Me.lblTimeZone.Name = "lblTimeZone"
        Me.lblTimeZone.Size = New System.Drawing.Size(58, 13)
        Me.lblTimeZone.TabIndex = 6
        Me.lblTimeZone.Text = "Time Zone"
        '
        'lblIPAddress
        '
        Me.lblIPAddress.AutoSize = True
        Me.lblIPAddress.Location = New System.Drawing.Point(8, 60)
        Me.lblIPAddress.Name = "lblIPAddress"
        Me.lblIPAddress.Size = New System.Drawing.Size(58, 13)
        Me.lblIPAddress.TabIndex = 4
        Me.lblIPAddress.Text = "IP Address"
        '
        'lblOS
        '
        Me.lblOS.AutoSize = True
        Me.lblOS.Location = New System.Drawing.Point(8, 32)
        Me.lblOS.Name = "lblOS"
        Me.lblOS.Size = New System.Drawing.Size(90, 13)
        Me.lblOS.TabIndex = 2
        Me.lblOS.Text = "Operating System"
        '
        'lblMachine
        '
        Me.lblMachine.AutoSize = True
        Me.lblMachine.Location = New System.Drawing.Point(8, 8)
        Me.lblMachine.Name = "lblMachine"
        Me.lblMachine.Size = New System.Drawing.Size(48, 13)
        Me.lblMachine.TabIndex = 0
        Me.lblMachine.Text = "Machine"
        '
        'tbpRFC
        '
        Me.tbpRFC.Controls.Add(Me.txtFltType)
        Me.tbpRFC.Controls.Add(Me.txtIntType)
        Me.tbpRFC.Controls.Add(Me.txtCharType)
        Me.tbpRFC.Controls.Add(Me.txtProtocol)
        Me.tbpRFC.Controls.Add(Me.lblFltType)
        Me.tbpRFC.Controls.Add(Me.lblIntType)
        Me.tbpRFC.Controls.Add(Me.lblCharType)
        Me.tbpRFC.Controls.Add(Me.lblProtocol)
        Me.tbpRFC.Location = New System.Drawing.Point(4, 22)
        Me.tbpRFC.Name = "tbpRFC"
        Me.tbpRFC.Size = New System.Drawing.Size(344, 150)
        Me.tbpRFC.TabIndex = 3
        Me.tbpRFC.Text = "RFC"
        '
        'txtFltType
        '
        Me.txtFltType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFltType.Location = New System.Drawing.Point(116, 92)
        Me.txtFltType.Name = "txtFltType"
        Me.txtFltType.ReadOnly = True
        Me.txtFltType.Size = New System.Drawing.Size(176, 20)
        Me.txtFltType.TabIndex = 7
        '
        'txtIntType
        '
        Me.txtIntType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIntType.Location = New System.Drawing.Point(116, 64)
        Me.txtIntType.Name = "txtIntType"
        Me.txtIntType.ReadOnly = True
        Me.txtIntType.Size = New System.Drawing.Size(176, 20)
        Me.txtIntType.TabIndex = 5
        '
        'txtCharType
        '
        Me.txtCharType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCharType.Location = New System.Drawing.Point(116, 36)
        Me.txtCharType.Name = "txtCharType"
        Me.txtCharType.ReadOnly = True
        Me.txtCharType.Size = New System.Drawing.Size(176, 20)
        Me.txtCharType.TabIndex = 3
        '
        'txtProtocol
        '
        Me.txtProtocol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProtocol.Location = New System.Drawing.Point(116, 8)
        Me.txtProtocol.Name = "txtProtocol"
        Me.txtProtocol.ReadOnly = True
        Me.txtProtocol.Size = New System.Drawing.Size(176, 20)
        Me.txtProtocol.TabIndex = 1
        '
        'lblFltType
        '
        Me.lblFltType.AutoSize = True
        Me.lblFltType.Location = New System.Drawing.Point(8, 92)
        Me.lblFltType.Name = "lblFltType"
        Me.lblFltType.Size = New System.Drawing.Size(98, 13)
        Me.lblFltType.TabIndex = 6
        Me.lblFltType.Text = "Floating Point Type"
        '
        'lblIntType
        '
        Me.lblIntType.AutoSize = True
        Me.lblIntType.Location = New System.Drawing.Point(8, 64)
        Me.lblIntType.Name = "lblIntType"
        Me.lblIntType.Size = New System.Drawing.Size(67, 13)
        Me.lblIntType.TabIndex = 4
        Me.lblIntType.Text = "Integer Type"
        '
        'lblCharType
        '
        Me.lblCharType.AutoSize = True
        Me.lblCharType.Location = New System.Drawing.Point(8, 36)
        Me.lblCharType.Name = "lblCharType"
        Me.lblCharType.Size = New System.Drawing.Size(80, 13)
        Me.lblCharType.TabIndex = 2
        Me.lblCharType.Text = "Character Type"
        '
        'lblProtocol
        '
        Me.lblProtocol.AutoSize = True
        Me.lblProtocol.Location = New System.Drawing.Point(8, 8)
        Me.lblProtocol.Name = "lblProtocol"
        Me.lblProtocol.Size = New System.Drawing.Size(46, 13)
        Me.lblProtocol.TabIndex = 0
        Me.lblProtocol.Text = "Protocol"
        '
        'cmdOk
        '
        Me.cmdOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOk.Location = New System.Drawing.Point(276, 196)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(80, 22)
        Me.cmdOk.TabIndex = 4
        Me.cmdOk.Text = "OK"
        '
        'btnDisconnect
        '
        Me.btnDisconnect.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.btnDisconnect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDisconnect.Location = New System.Drawing.Point(120, 196)
        Me.btnDisconnect.Name = "btnDisconnect"
        Me.btnDisconnect.Size = New System.Drawing.Size(148, 22)
        Me.btnDisconnect.TabIndex = 3
        Me.btnDisconnect.Text = "Disconnect"
        '
        'pcbTechnicalNames
        '
        Me.pcbTechnicalNames.Image = CType(resources.GetObject("pcbTechnicalNames.Image"), System.Drawing.Image)
        Me.pcbTechnicalNames.Location = New System.Drawing.Point(12, 200)
        Me.pcbTechnicalNames.Name = "pcbTechnicalNames"
        Me.pcbTechnicalNames.Size = New System.Drawing.Size(16, 16)
        Me.pcbTechnicalNames.TabIndex = 2
        Me.pcbTechnicalNames.TabStop = False
        '
        'btnTechnicalNames
        '
        Me.btnTechnicalNames.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTechnicalNames.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTechnicalNames.Image = CType(resources.GetObject("btnTechnicalNames.Image"), System.Drawing.Image)
        Me.btnTechnicalNames.Location = New System.Drawing.Point(8, 196)
        Me.btnTechnicalNames.Name = "btnTechnicalNames"
        Me.btnTechnicalNames.Size = New System.Drawing.Size(22, 22)
        Me.btnTechnicalNames.TabIndex = 2
        '
        'BExSystemProperties
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(366, 224)
        Me.Controls.Add(Me.btnDisconnect)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.tbcSystemInformation)
        Me.Controls.Add(Me.pcbTechnicalNames)
        Me.Controls.Add(Me.btnTechnicalNames)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BExSystemProperties"
        Me.Text = "System Information"
        Me.tbcSystemInformation.ResumeLayout(False)
        Me.tbpUser.ResumeLayout(False)
        Me.tbpUser.PerformLayout()
        Me.tbpSystem.ResumeLayout(False)
        Me.tbpSystem.PerformLayout()
        Me.tbpDatabase.ResumeLayout(False)
        Me.tbpDatabase.PerformLayout()
        Me.tbpHardware.ResumeLayout(False)
        Me.tbpHardware.PerformLayout()
        Me.tbpRFC.ResumeLayout(False)
        Me.tbpRFC.PerformLayout()
        CType(Me.pcbTechnicalNames, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbcSystemInformation As System.Windows.Forms.TabControl
    Friend WithEvents tbpSystem As System.Windows.Forms.TabPage
    Friend WithEvents tbpDatabase As System.Windows.Forms.TabPage
    Friend WithEvents tbpHardware As System.Windows.Forms.TabPage
    Friend WithEvents tbpRFC As System.Windows.Forms.TabPage
    Friend WithEvents lblSystemName As System.Windows.Forms.Label
    Friend WithEvents txtSystemName As System.Windows.Forms.TextBox
    Friend WithEvents txtSystemID As System.Windows.Forms.TextBox
    Friend WithEvents lblSystemID As System.Windows.Forms.Label
    Friend WithEvents txtHost As System.Windows.Forms.TextBox
    Friend WithEvents lblHost As System.Windows.Forms.Label
    Friend WithEvents txtSAPRelease As System.Windows.Forms.TextBox
    Friend WithEvents lblSAPRelease As System.Windows.Forms.Label
    Friend WithEvents lblDatabase As System.Windows.Forms.Label
    Friend WithEvents txtDatabase As System.Windows.Forms.TextBox
    Friend WithEvents lblDBHost As System.Windows.Forms.Label
    Friend WithEvents lblDBSystem As System.Windows.Forms.Label
    Friend WithEvents txtDBHost As System.Windows.Forms.TextBox
    Friend WithEvents txtDBSystem As System.Windows.Forms.TextBox
    Friend WithEvents lblMachine As System.Windows.Forms.Label
    Friend WithEvents lblOS As System.Windows.Forms.Label
    Friend WithEvents lblIPAddress As System.Windows.Forms.Label
    Friend WithEvents lblTimeZone As System.Windows.Forms.Label
    Friend WithEvents lblDatestamp As System.Windows.Forms.Label
    Friend WithEvents txtMachine As System.Windows.Forms.TextBox
    Friend WithEvents txtOS As System.Windows.Forms.TextBox
    Friend WithEvents txtIPAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtTimeZone As System.Windows.Forms.TextBox
    Friend WithEvents txtDatestamp As System.Windows.Forms.TextBox
    Friend WithEvents lblProtocol As System.Windows.Forms.Label
    Friend WithEvents lblCharType As System.Windows.Forms.Label
    Friend WithEvents lblIntType As System.Windows.Forms.Label
    Friend WithEvents lblFltType As System.Windows.Forms.Label
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents txtFltType As System.Windows.Forms.TextBox
    Friend WithEvents txtIntType As System.Windows.Forms.TextBox
    Friend WithEvents txtCharType As System.Windows.Forms.TextBox
    Friend WithEvents txtProtocol As System.Windows.Forms.TextBox
    Friend WithEvents tbpUser As System.Windows.Forms.TabPage
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents txtLanguage As System.Windows.Forms.TextBox
    Friend WithEvents lblClient As System.Windows.Forms.Label
    Friend WithEvents txtClient As System.Windows.Forms.TextBox
    Friend WithEvents lblApplicationServer As System.Windows.Forms.Label
    Friend WithEvents txtApplicationServer As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnDisconnect As System.Windows.Forms.Button
    Friend WithEvents pcbTechnicalNames As System.Windows.Forms.PictureBox
    Friend WithEvents btnTechnicalNames As System.Windows.Forms.Button
    Friend WithEvents ttpSystemInformation As System.Windows.Forms.ToolTip
    Friend WithEvents hlpSystemInfo As System.Windows.Forms.HelpProvider
End Class
End Namespace
