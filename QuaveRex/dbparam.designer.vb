<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbparam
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dbparam))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TBadditionalparams = New System.Windows.Forms.TextBox()
        Me.TBpassword = New System.Windows.Forms.TextBox()
        Me.TBuserid = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BTtestconnection = New System.Windows.Forms.Button()
        Me.BTsaveconnections = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CMBdsn = New System.Windows.Forms.ComboBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.BTsavevendors = New System.Windows.Forms.Button()
        Me.TVvendors = New System.Windows.Forms.TreeView()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.BTsavecustomers = New System.Windows.Forms.Button()
        Me.TVcustomers = New System.Windows.Forms.TreeView()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.TBvendorsetid = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TBsyncback = New System.Windows.Forms.MaskedTextBox()
        Me.CBcustomerconversations = New System.Windows.Forms.CheckBox()
        Me.CBvendorconversations = New System.Windows.Forms.CheckBox()
        Me.CBsynchronizeinactivecustomercontacts = New System.Windows.Forms.CheckBox()
        Me.CBinactivevendorcontacts = New System.Windows.Forms.CheckBox()
        Me.CBinactivecustomers = New System.Windows.Forms.CheckBox()
        Me.CBinactivevendors = New System.Windows.Forms.CheckBox()
        Me.TBsetid = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.BTsavesyncoptions = New System.Windows.Forms.Button()
        Me.RBmanual = New System.Windows.Forms.RadioButton()
        Me.RBstart = New System.Windows.Forms.RadioButton()
        Me.RBauto = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TBtime = New System.Windows.Forms.TextBox()
        Me.CBshowstatuswindow = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.LBlasterror = New System.Windows.Forms.Label()
        Me.LBexpiration = New System.Windows.Forms.Label()
        Me.LBprocessmessage = New System.Windows.Forms.Label()
        Me.LBsoftwareactivated = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CBcontactsync = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.TBsyncbackdays = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TBadditionaluser = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Location = New System.Drawing.Point(13, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(459, 329)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Controls.Add(Me.Label43)
        Me.TabPage1.Controls.Add(Me.TBadditionalparams)
        Me.TabPage1.Controls.Add(Me.TBpassword)
        Me.TabPage1.Controls.Add(Me.TBuserid)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.BTtestconnection)
        Me.TabPage1.Controls.Add(Me.BTsaveconnections)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.CMBdsn)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(451, 303)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Connections"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TBadditionalparams
        '
        Me.TBadditionalparams.Location = New System.Drawing.Point(129, 134)
        Me.TBadditionalparams.Name = "TBadditionalparams"
        Me.TBadditionalparams.Size = New System.Drawing.Size(193, 20)
        Me.TBadditionalparams.TabIndex = 48
        '
        'TBpassword
        '
        Me.TBpassword.Location = New System.Drawing.Point(129, 100)
        Me.TBpassword.Name = "TBpassword"
        Me.TBpassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TBpassword.Size = New System.Drawing.Size(193, 20)
        Me.TBpassword.TabIndex = 47
        '
        'TBuserid
        '
        Me.TBuserid.Location = New System.Drawing.Point(129, 72)
        Me.TBuserid.Name = "TBuserid"
        Me.TBuserid.Size = New System.Drawing.Size(193, 20)
        Me.TBuserid.TabIndex = 46
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 137)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(118, 13)
        Me.Label5.TabIndex = 45
        Me.Label5.Text = "Addtnl Parms (optional):" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 107)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.TabIndex = 44
        Me.Label4.Text = "Password:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 43
        Me.Label3.Text = "User Id:"
        '
        'BTtestconnection
        '
        Me.BTtestconnection.BackColor = System.Drawing.SystemColors.Control
        Me.BTtestconnection.Location = New System.Drawing.Point(81, 192)
        Me.BTtestconnection.Name = "BTtestconnection"
        Me.BTtestconnection.Size = New System.Drawing.Size(112, 23)
        Me.BTtestconnection.TabIndex = 42
        Me.BTtestconnection.Text = "Test Connection"
        Me.BTtestconnection.UseVisualStyleBackColor = False
        '
        'BTsaveconnections
        '
        Me.BTsaveconnections.BackColor = System.Drawing.SystemColors.Control
        Me.BTsaveconnections.Location = New System.Drawing.Point(247, 192)
        Me.BTsaveconnections.Name = "BTsaveconnections"
        Me.BTsaveconnections.Size = New System.Drawing.Size(75, 23)
        Me.BTsaveconnections.TabIndex = 41
        Me.BTsaveconnections.Text = "SAVE"
        Me.BTsaveconnections.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(380, 13)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "Select a DSN.  For help on setting this up, please refer to the DSN setup guide."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 13)
        Me.Label1.TabIndex = 39
        Me.Label1.Text = "DSN:"
        '
        'CMBdsn
        '
        Me.CMBdsn.FormattingEnabled = True
        Me.CMBdsn.Location = New System.Drawing.Point(129, 44)
        Me.CMBdsn.Name = "CMBdsn"
        Me.CMBdsn.Size = New System.Drawing.Size(271, 21)
        Me.CMBdsn.TabIndex = 38
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Transparent
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.BTsavevendors)
        Me.TabPage2.Controls.Add(Me.TVvendors)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(451, 303)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Vendors"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(7, 17)
        Me.Label11.MaximumSize = New System.Drawing.Size(400, 50)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(399, 26)
        Me.Label11.TabIndex = 43
        Me.Label11.Text = "Select an appropriate email account where a new folder for PS vendor contacts wil" & _
            "l be created. Click ""SAVE""." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'BTsavevendors
        '
        Me.BTsavevendors.BackColor = System.Drawing.SystemColors.Control
        Me.BTsavevendors.Location = New System.Drawing.Point(177, 217)
        Me.BTsavevendors.Name = "BTsavevendors"
        Me.BTsavevendors.Size = New System.Drawing.Size(75, 23)
        Me.BTsavevendors.TabIndex = 42
        Me.BTsavevendors.Text = "SAVE"
        Me.BTsavevendors.UseVisualStyleBackColor = False
        '
        'TVvendors
        '
        Me.TVvendors.Location = New System.Drawing.Point(6, 56)
        Me.TVvendors.Name = "TVvendors"
        Me.TVvendors.Size = New System.Drawing.Size(439, 139)
        Me.TVvendors.TabIndex = 17
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.Transparent
        Me.TabPage3.Controls.Add(Me.Label16)
        Me.TabPage3.Controls.Add(Me.BTsavecustomers)
        Me.TabPage3.Controls.Add(Me.TVcustomers)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(451, 303)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Customers"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(12, 16)
        Me.Label16.MaximumSize = New System.Drawing.Size(400, 50)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(395, 26)
        Me.Label16.TabIndex = 44
        Me.Label16.Text = "Select an appropriate email account where a new folder for PS customer contacts w" & _
            "ill be created. Click ""SAVE""." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'BTsavecustomers
        '
        Me.BTsavecustomers.BackColor = System.Drawing.SystemColors.Control
        Me.BTsavecustomers.Location = New System.Drawing.Point(175, 208)
        Me.BTsavecustomers.Name = "BTsavecustomers"
        Me.BTsavecustomers.Size = New System.Drawing.Size(75, 23)
        Me.BTsavecustomers.TabIndex = 43
        Me.BTsavecustomers.Text = "SAVE"
        Me.BTsavecustomers.UseVisualStyleBackColor = False
        '
        'TVcustomers
        '
        Me.TVcustomers.Location = New System.Drawing.Point(6, 61)
        Me.TVcustomers.Name = "TVcustomers"
        Me.TVcustomers.Size = New System.Drawing.Size(442, 141)
        Me.TVcustomers.TabIndex = 18
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.Transparent
        Me.TabPage5.Controls.Add(Me.TBvendorsetid)
        Me.TabPage5.Controls.Add(Me.Label18)
        Me.TabPage5.Controls.Add(Me.Label17)
        Me.TabPage5.Controls.Add(Me.TBsyncback)
        Me.TabPage5.Controls.Add(Me.CBcustomerconversations)
        Me.TabPage5.Controls.Add(Me.CBvendorconversations)
        Me.TabPage5.Controls.Add(Me.CBsynchronizeinactivecustomercontacts)
        Me.TabPage5.Controls.Add(Me.CBinactivevendorcontacts)
        Me.TabPage5.Controls.Add(Me.CBinactivecustomers)
        Me.TabPage5.Controls.Add(Me.CBinactivevendors)
        Me.TabPage5.Controls.Add(Me.TBsetid)
        Me.TabPage5.Controls.Add(Me.Label10)
        Me.TabPage5.Controls.Add(Me.BTsavesyncoptions)
        Me.TabPage5.Controls.Add(Me.RBmanual)
        Me.TabPage5.Controls.Add(Me.RBstart)
        Me.TabPage5.Controls.Add(Me.RBauto)
        Me.TabPage5.Controls.Add(Me.Label8)
        Me.TabPage5.Controls.Add(Me.TBtime)
        Me.TabPage5.Controls.Add(Me.CBshowstatuswindow)
        Me.TabPage5.Controls.Add(Me.Label9)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(451, 303)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Sync Options"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'TBvendorsetid
        '
        Me.TBvendorsetid.Location = New System.Drawing.Point(326, 125)
        Me.TBvendorsetid.Name = "TBvendorsetid"
        Me.TBvendorsetid.Size = New System.Drawing.Size(100, 20)
        Me.TBvendorsetid.TabIndex = 56
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(248, 129)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(72, 13)
        Me.Label18.TabIndex = 55
        Me.Label18.Text = "Vendor setid: "
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(14, 229)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(263, 13)
        Me.Label17.TabIndex = 54
        Me.Label17.Text = "How many days to go back during conversation sync?"
        '
        'TBsyncback
        '
        Me.TBsyncback.Location = New System.Drawing.Point(278, 226)
        Me.TBsyncback.Mask = "00000"
        Me.TBsyncback.Name = "TBsyncback"
        Me.TBsyncback.Size = New System.Drawing.Size(42, 20)
        Me.TBsyncback.TabIndex = 53
        Me.TBsyncback.ValidatingType = GetType(Integer)
        '
        'CBcustomerconversations
        '
        Me.CBcustomerconversations.AutoSize = True
        Me.CBcustomerconversations.Location = New System.Drawing.Point(234, 201)
        Me.CBcustomerconversations.Name = "CBcustomerconversations"
        Me.CBcustomerconversations.Size = New System.Drawing.Size(199, 17)
        Me.CBcustomerconversations.TabIndex = 52
        Me.CBcustomerconversations.Text = "Synchronize customer conversations"
        Me.CBcustomerconversations.UseVisualStyleBackColor = True
        '
        'CBvendorconversations
        '
        Me.CBvendorconversations.AutoSize = True
        Me.CBvendorconversations.Location = New System.Drawing.Point(17, 200)
        Me.CBvendorconversations.Name = "CBvendorconversations"
        Me.CBvendorconversations.Size = New System.Drawing.Size(191, 17)
        Me.CBvendorconversations.TabIndex = 51
        Me.CBvendorconversations.Text = "Synchronise Vendor Conversations"
        Me.CBvendorconversations.UseVisualStyleBackColor = True
        '
        'CBsynchronizeinactivecustomercontacts
        '
        Me.CBsynchronizeinactivecustomercontacts.AutoSize = True
        Me.CBsynchronizeinactivecustomercontacts.Location = New System.Drawing.Point(234, 177)
        Me.CBsynchronizeinactivecustomercontacts.Name = "CBsynchronizeinactivecustomercontacts"
        Me.CBsynchronizeinactivecustomercontacts.Size = New System.Drawing.Size(217, 17)
        Me.CBsynchronizeinactivecustomercontacts.TabIndex = 50
        Me.CBsynchronizeinactivecustomercontacts.Text = "Synchronize Inactive Customer Contacts"
        Me.CBsynchronizeinactivecustomercontacts.UseVisualStyleBackColor = True
        '
        'CBinactivevendorcontacts
        '
        Me.CBinactivevendorcontacts.AutoSize = True
        Me.CBinactivevendorcontacts.Location = New System.Drawing.Point(17, 177)
        Me.CBinactivevendorcontacts.Name = "CBinactivevendorcontacts"
        Me.CBinactivevendorcontacts.Size = New System.Drawing.Size(207, 17)
        Me.CBinactivevendorcontacts.TabIndex = 49
        Me.CBinactivevendorcontacts.Text = "Synchronize Inactive Vendor Contacts"
        Me.CBinactivevendorcontacts.UseVisualStyleBackColor = True
        '
        'CBinactivecustomers
        '
        Me.CBinactivecustomers.AutoSize = True
        Me.CBinactivecustomers.Location = New System.Drawing.Point(234, 153)
        Me.CBinactivecustomers.Name = "CBinactivecustomers"
        Me.CBinactivecustomers.Size = New System.Drawing.Size(177, 17)
        Me.CBinactivecustomers.TabIndex = 48
        Me.CBinactivecustomers.Text = "Synchronize Inactive Customers"
        Me.CBinactivecustomers.UseVisualStyleBackColor = True
        '
        'CBinactivevendors
        '
        Me.CBinactivevendors.AutoSize = True
        Me.CBinactivevendors.Location = New System.Drawing.Point(17, 153)
        Me.CBinactivevendors.Name = "CBinactivevendors"
        Me.CBinactivevendors.Size = New System.Drawing.Size(167, 17)
        Me.CBinactivevendors.TabIndex = 47
        Me.CBinactivevendors.Text = "Synchronize Inactive Vendors"
        Me.CBinactivevendors.UseVisualStyleBackColor = True
        '
        'TBsetid
        '
        Me.TBsetid.Location = New System.Drawing.Point(138, 122)
        Me.TBsetid.Name = "TBsetid"
        Me.TBsetid.Size = New System.Drawing.Size(100, 20)
        Me.TBsetid.TabIndex = 46
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(14, 125)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(118, 13)
        Me.Label10.TabIndex = 45
        Me.Label10.Text = "Customer contact setid:"
        '
        'BTsavesyncoptions
        '
        Me.BTsavesyncoptions.BackColor = System.Drawing.SystemColors.Control
        Me.BTsavesyncoptions.Location = New System.Drawing.Point(172, 263)
        Me.BTsavesyncoptions.Name = "BTsavesyncoptions"
        Me.BTsavesyncoptions.Size = New System.Drawing.Size(75, 23)
        Me.BTsavesyncoptions.TabIndex = 44
        Me.BTsavesyncoptions.Text = "SAVE"
        Me.BTsavesyncoptions.UseVisualStyleBackColor = False
        '
        'RBmanual
        '
        Me.RBmanual.AutoSize = True
        Me.RBmanual.Location = New System.Drawing.Point(17, 89)
        Me.RBmanual.Name = "RBmanual"
        Me.RBmanual.Size = New System.Drawing.Size(204, 17)
        Me.RBmanual.TabIndex = 37
        Me.RBmanual.TabStop = True
        Me.RBmanual.Text = "Synchronize Peoplesoft manually and "
        Me.RBmanual.UseVisualStyleBackColor = True
        '
        'RBstart
        '
        Me.RBstart.AutoSize = True
        Me.RBstart.Location = New System.Drawing.Point(17, 57)
        Me.RBstart.Name = "RBstart"
        Me.RBstart.Size = New System.Drawing.Size(248, 17)
        Me.RBstart.TabIndex = 36
        Me.RBstart.TabStop = True
        Me.RBstart.Text = "Synchronize Peoplesoft at start of Outlook only."
        Me.RBstart.UseVisualStyleBackColor = True
        '
        'RBauto
        '
        Me.RBauto.AutoSize = True
        Me.RBauto.Location = New System.Drawing.Point(17, 31)
        Me.RBauto.Name = "RBauto"
        Me.RBauto.Size = New System.Drawing.Size(229, 17)
        Me.RBauto.TabIndex = 35
        Me.RBauto.TabStop = True
        Me.RBauto.Text = "Synchronize Peoplesoft automatically every"
        Me.RBauto.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(311, 35)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 13)
        Me.Label8.TabIndex = 32
        Me.Label8.Text = "min."
        '
        'TBtime
        '
        Me.TBtime.Location = New System.Drawing.Point(265, 32)
        Me.TBtime.Name = "TBtime"
        Me.TBtime.Size = New System.Drawing.Size(31, 20)
        Me.TBtime.TabIndex = 31
        Me.TBtime.Text = "30"
        '
        'CBshowstatuswindow
        '
        Me.CBshowstatuswindow.AutoSize = True
        Me.CBshowstatuswindow.Location = New System.Drawing.Point(234, 90)
        Me.CBshowstatuswindow.Name = "CBshowstatuswindow"
        Me.CBshowstatuswindow.Size = New System.Drawing.Size(128, 17)
        Me.CBshowstatuswindow.TabIndex = 34
        Me.CBshowstatuswindow.Text = "Show Status Window"
        Me.CBshowstatuswindow.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(14, 15)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(282, 13)
        Me.Label9.TabIndex = 33
        Me.Label9.Text = "You can synchronize Peoplesoft manually or automatically."
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.Transparent
        Me.TabPage4.Controls.Add(Me.LBlasterror)
        Me.TabPage4.Controls.Add(Me.LBexpiration)
        Me.TabPage4.Controls.Add(Me.LBprocessmessage)
        Me.TabPage4.Controls.Add(Me.LBsoftwareactivated)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(451, 303)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "System Status"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'LBlasterror
        '
        Me.LBlasterror.AutoSize = True
        Me.LBlasterror.Location = New System.Drawing.Point(15, 129)
        Me.LBlasterror.MaximumSize = New System.Drawing.Size(400, 400)
        Me.LBlasterror.Name = "LBlasterror"
        Me.LBlasterror.Size = New System.Drawing.Size(45, 13)
        Me.LBlasterror.TabIndex = 4
        Me.LBlasterror.Text = "Label30"
        '
        'LBexpiration
        '
        Me.LBexpiration.AutoSize = True
        Me.LBexpiration.Location = New System.Drawing.Point(15, 41)
        Me.LBexpiration.Name = "LBexpiration"
        Me.LBexpiration.Size = New System.Drawing.Size(52, 13)
        Me.LBexpiration.TabIndex = 3
        Me.LBexpiration.Text = "expiration"
        '
        'LBprocessmessage
        '
        Me.LBprocessmessage.AutoSize = True
        Me.LBprocessmessage.Location = New System.Drawing.Point(15, 63)
        Me.LBprocessmessage.MaximumSize = New System.Drawing.Size(400, 100)
        Me.LBprocessmessage.Name = "LBprocessmessage"
        Me.LBprocessmessage.Size = New System.Drawing.Size(112, 13)
        Me.LBprocessmessage.TabIndex = 2
        Me.LBprocessmessage.Text = "Last process message"
        '
        'LBsoftwareactivated
        '
        Me.LBsoftwareactivated.AutoSize = True
        Me.LBsoftwareactivated.Location = New System.Drawing.Point(15, 16)
        Me.LBsoftwareactivated.Name = "LBsoftwareactivated"
        Me.LBsoftwareactivated.Size = New System.Drawing.Size(96, 13)
        Me.LBsoftwareactivated.TabIndex = 1
        Me.LBsoftwareactivated.Text = "Software activated"
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.Transparent
        Me.TabPage6.Controls.Add(Me.Panel4)
        Me.TabPage6.Controls.Add(Me.Label21)
        Me.TabPage6.Controls.Add(Me.Label20)
        Me.TabPage6.Controls.Add(Me.Label19)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(451, 303)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Help"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.BackgroundImage = CType(resources.GetObject("Panel4.BackgroundImage"), System.Drawing.Image)
        Me.Panel4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Panel4.Location = New System.Drawing.Point(21, 202)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(73, 76)
        Me.Panel4.TabIndex = 11
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(89, 65)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(110, 13)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "info@support.example"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(18, 65)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(64, 13)
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "Email us at: "
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(18, 30)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(420, 13)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Do you still need more help? Do you have a suggestion, or need a custom modificat" & _
            "ion?"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(270, 55)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(26, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "min."
        '
        'CBcontactsync
        '
        Me.CBcontactsync.FormattingEnabled = True
        Me.CBcontactsync.Items.AddRange(New Object() {"Only my contacts", "All Contacts"})
        Me.CBcontactsync.Location = New System.Drawing.Point(130, 132)
        Me.CBcontactsync.Name = "CBcontactsync"
        Me.CBcontactsync.Size = New System.Drawing.Size(238, 21)
        Me.CBcontactsync.TabIndex = 32
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(14, 135)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(107, 13)
        Me.Label6.TabIndex = 31
        Me.Label6.Text = "For Contacts, select :"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(241, 255)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(32, 13)
        Me.Label37.TabIndex = 25
        Me.Label37.Text = "days."
        '
        'TBsyncbackdays
        '
        Me.TBsyncbackdays.Location = New System.Drawing.Point(173, 252)
        Me.TBsyncbackdays.MaxLength = 20
        Me.TBsyncbackdays.Name = "TBsyncbackdays"
        Me.TBsyncbackdays.Size = New System.Drawing.Size(55, 20)
        Me.TBsyncbackdays.TabIndex = 24
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(17, 255)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(136, 13)
        Me.Label36.TabIndex = 23
        Me.Label36.Text = "Synchronize going back to "
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(14, 194)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(279, 13)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "However you may pull in ToDos assigned to another user:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(14, 167)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(305, 13)
        Me.Label14.TabIndex = 20
        Me.Label14.Text = "Only ToDos assigned to you are pulled in to outlook by default. "
        '
        'TBadditionaluser
        '
        Me.TBadditionaluser.Location = New System.Drawing.Point(173, 220)
        Me.TBadditionaluser.Name = "TBadditionaluser"
        Me.TBadditionaluser.Size = New System.Drawing.Size(100, 20)
        Me.TBadditionaluser.TabIndex = 19
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(14, 223)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(127, 13)
        Me.Label13.TabIndex = 18
        Me.Label13.Text = "Additional Assigned User:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(9, 22)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(264, 13)
        Me.Label12.TabIndex = 15
        Me.Label12.Text = "You can synchronize xTuple manually or automatically."
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(210, 291)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(50, 23)
        Me.Button1.TabIndex = 14
        Me.Button1.Text = "SAVE"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.BackColor = System.Drawing.Color.Salmon
        Me.Label43.Location = New System.Drawing.Point(78, 230)
        Me.Label43.MaximumSize = New System.Drawing.Size(245, 100)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(244, 52)
        Me.Label43.TabIndex = 50
        Me.Label43.Text = "WARNING! Once a connection is established, be very careful about changing the ser" & _
            "ver or the database name. All Peoplesoft folders in outlook will be recreated."
        '
        'dbparam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 353)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "dbparam"
        Me.Text = "Sync Parameters - setup"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents CMBdsn As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents BTsaveconnections As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BTtestconnection As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TBadditionalparams As System.Windows.Forms.TextBox
    Friend WithEvents TBpassword As System.Windows.Forms.TextBox
    Friend WithEvents TBuserid As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents LBlasterror As System.Windows.Forms.Label
    Friend WithEvents LBexpiration As System.Windows.Forms.Label
    Friend WithEvents LBprocessmessage As System.Windows.Forms.Label
    Friend WithEvents LBsoftwareactivated As System.Windows.Forms.Label
    Friend WithEvents BTsavevendors As System.Windows.Forms.Button
    Friend WithEvents TVvendors As System.Windows.Forms.TreeView
    Friend WithEvents BTsavecustomers As System.Windows.Forms.Button
    Friend WithEvents TVcustomers As System.Windows.Forms.TreeView
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents BTsavesyncoptions As System.Windows.Forms.Button
    Friend WithEvents RBmanual As System.Windows.Forms.RadioButton
    Friend WithEvents RBstart As System.Windows.Forms.RadioButton
    Friend WithEvents RBauto As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TBtime As System.Windows.Forms.TextBox
    Friend WithEvents CBshowstatuswindow As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CBcontactsync As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents TBsyncbackdays As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TBadditionaluser As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TBsetid As System.Windows.Forms.TextBox
    Friend WithEvents CBinactivevendors As System.Windows.Forms.CheckBox
    Friend WithEvents CBinactivecustomers As System.Windows.Forms.CheckBox
    Friend WithEvents CBinactivevendorcontacts As System.Windows.Forms.CheckBox
    Friend WithEvents CBsynchronizeinactivecustomercontacts As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents CBcustomerconversations As System.Windows.Forms.CheckBox
    Friend WithEvents CBvendorconversations As System.Windows.Forms.CheckBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TBsyncback As System.Windows.Forms.MaskedTextBox
    Friend WithEvents TBvendorsetid As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label43 As System.Windows.Forms.Label
End Class
