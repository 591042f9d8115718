Partial Class frmFeatures
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFeatures))
        Me.OK = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.txtForwardUnavail = New System.Windows.Forms.TextBox()
        Me.Tabs = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.txtForwardNoAnsRings = New System.Windows.Forms.TextBox()
        Me.lForwardNoAnsSecs = New System.Windows.Forms.Label()
        Me.chkForwardNoAns = New System.Windows.Forms.CheckBox()
        Me.txtForwardNoAns = New System.Windows.Forms.TextBox()
        Me.chkForwardBusy = New System.Windows.Forms.CheckBox()
        Me.txtForwardBusy = New System.Windows.Forms.TextBox()
        Me.chkForwardAll = New System.Windows.Forms.CheckBox()
        Me.txtForwardAll = New System.Windows.Forms.TextBox()
        Me.chkForwardUnavail = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.grdAnywhere = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chkAnywhereAll = New System.Windows.Forms.CheckBox()
        Me.lAnywhereAll = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TabPage2a = New System.Windows.Forms.TabPage()
        Me.lOutNumber = New System.Windows.Forms.Label()
        Me.chkAutoShow = New System.Windows.Forms.CheckBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.grdOutgoing = New System.Windows.Forms.DataGridView()
        Me.Column0 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.radOutgoingMatch1 = New System.Windows.Forms.RadioButton()
        Me.radOutgoingMatch2 = New System.Windows.Forms.RadioButton()
        Me.chkAuto = New System.Windows.Forms.CheckBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.lOutgoingText = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.chkRemote = New System.Windows.Forms.CheckBox()
        Me.txtRemote = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.chkHideTel = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.chkDnd = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.txtInNoansForward = New System.Windows.Forms.TextBox()
        Me.txtInBusyForward = New System.Windows.Forms.TextBox()
        Me.txtInAlso = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lAvailableIn = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.radInBusy1 = New System.Windows.Forms.RadioButton()
        Me.radInBusy2 = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.radInNoans1 = New System.Windows.Forms.RadioButton()
        Me.radInNoans2 = New System.Windows.Forms.RadioButton()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.chkOutEmail = New System.Windows.Forms.CheckBox()
        Me.txtOutForward = New System.Windows.Forms.TextBox()
        Me.radOut2 = New System.Windows.Forms.RadioButton()
        Me.radOut1 = New System.Windows.Forms.RadioButton()
        Me.txtOutEmail = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lAvailableOut = New System.Windows.Forms.Label()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.txtBusyExclude1 = New System.Windows.Forms.TextBox()
        Me.txtBusyExclude2 = New System.Windows.Forms.TextBox()
        Me.txtBusyForward = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtBusyExclude3 = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lBusy = New System.Windows.Forms.Label()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.txtUnavailExclude1 = New System.Windows.Forms.TextBox()
        Me.txtUnavailExclude2 = New System.Windows.Forms.TextBox()
        Me.txtUnavailExclude3 = New System.Windows.Forms.TextBox()
        Me.radUnavail2 = New System.Windows.Forms.RadioButton()
        Me.radUnavail1 = New System.Windows.Forms.RadioButton()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtUnavailForward = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.lUnavailable = New System.Windows.Forms.Label()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.lblPasswordImg = New System.Windows.Forms.Label()
        Me.txtNewPassword2 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtNewPassword = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtOldPassword = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.dtPaUntilTime = New System.Windows.Forms.DateTimePicker()
        Me.dtPaUntilDate = New System.Windows.Forms.DateTimePicker()
        Me.chkPaTransferEnabled = New System.Windows.Forms.CheckBox()
        Me.cmbPaAvailability = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtPaTo = New System.Windows.Forms.TextBox()
        Me.chkPaEnabled = New System.Windows.Forms.CheckBox()
        Me.chkPaRingSplash = New System.Windows.Forms.CheckBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.chkPaUntilEnabled = New System.Windows.Forms.CheckBox()
        Me.Tabs.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.grdAnywhere, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2a.SuspendLayout()
        CType(Me.grdOutgoing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK
        '
        Me.OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK.Location = New System.Drawing.Point(375, 299)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(101, 29)
        Me.OK.TabIndex = 99
        Me.OK.Text = "OK"
        Me.OK.UseVisualStyleBackColor = True
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(487, 299)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(101, 29)
        Me.Cancel.TabIndex = 100
        Me.Cancel.Text = "Cancel"
        Me.Cancel.UseVisualStyleBackColor = True
        '
        'txtForwardUnavail
        '
        Me.txtForwardUnavail.Location = New System.Drawing.Point(266, 160)
        Me.txtForwardUnavail.Name = "txtForwardUnavail"
        Me.txtForwardUnavail.Size = New System.Drawing.Size(105, 23)
        Me.txtForwardUnavail.TabIndex = 11
        '
        'Tabs
        '
        Me.Tabs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tabs.Controls.Add(Me.TabPage1)
        Me.Tabs.Controls.Add(Me.TabPage2)
        Me.Tabs.Controls.Add(Me.TabPage2a)
        Me.Tabs.Controls.Add(Me.TabPage3)
        Me.Tabs.Controls.Add(Me.TabPage4)
        Me.Tabs.Controls.Add(Me.TabPage5)
        Me.Tabs.Controls.Add(Me.TabPage6)
        Me.Tabs.Controls.Add(Me.TabPage7)
        Me.Tabs.Controls.Add(Me.TabPage8)
        Me.Tabs.Controls.Add(Me.TabPage10)
        Me.Tabs.Controls.Add(Me.TabPage9)
        Me.Tabs.Location = New System.Drawing.Point(12, 12)
        Me.Tabs.Name = "Tabs"
        Me.Tabs.SelectedIndex = 0
        Me.Tabs.Size = New System.Drawing.Size(580, 278)
        Me.Tabs.TabIndex = 9
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtForwardNoAnsRings)
        Me.TabPage1.Controls.Add(Me.lForwardNoAnsSecs)
        Me.TabPage1.Controls.Add(Me.chkForwardNoAns)
        Me.TabPage1.Controls.Add(Me.txtForwardNoAns)
        Me.TabPage1.Controls.Add(Me.chkForwardBusy)
        Me.TabPage1.Controls.Add(Me.txtForwardBusy)
        Me.TabPage1.Controls.Add(Me.chkForwardAll)
        Me.TabPage1.Controls.Add(Me.txtForwardAll)
        Me.TabPage1.Controls.Add(Me.chkForwardUnavail)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.txtForwardUnavail)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(572, 250)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Call forwarding"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtForwardNoAnsRings
        '
        Me.txtForwardNoAnsRings.Location = New System.Drawing.Point(476, 136)
        Me.txtForwardNoAnsRings.Name = "txtForwardNoAnsRings"
        Me.txtForwardNoAnsRings.Size = New System.Drawing.Size(36, 23)
        Me.txtForwardNoAnsRings.TabIndex = 13
        '
        'lForwardNoAnsSecs
        '
        Me.lForwardNoAnsSecs.AutoSize = True
        Me.lForwardNoAnsSecs.BackColor = System.Drawing.Color.Transparent
        Me.lForwardNoAnsSecs.Location = New System.Drawing.Point(377, 139)
        Me.lForwardNoAnsSecs.Name = "lForwardNoAnsSecs"
        Me.lForwardNoAnsSecs.Size = New System.Drawing.Size(94, 15)
        Me.lForwardNoAnsSecs.TabIndex = 12
        Me.lForwardNoAnsSecs.Text = "Number of rings"
        '
        'chkForwardNoAns
        '
        Me.chkForwardNoAns.AutoSize = True
        Me.chkForwardNoAns.Location = New System.Drawing.Point(247, 141)
        Me.chkForwardNoAns.Name = "chkForwardNoAns"
        Me.chkForwardNoAns.Size = New System.Drawing.Size(15, 14)
        Me.chkForwardNoAns.TabIndex = 7
        Me.chkForwardNoAns.UseVisualStyleBackColor = True
        '
        'txtForwardNoAns
        '
        Me.txtForwardNoAns.Location = New System.Drawing.Point(266, 136)
        Me.txtForwardNoAns.Name = "txtForwardNoAns"
        Me.txtForwardNoAns.Size = New System.Drawing.Size(105, 23)
        Me.txtForwardNoAns.TabIndex = 8
        '
        'chkForwardBusy
        '
        Me.chkForwardBusy.AutoSize = True
        Me.chkForwardBusy.Location = New System.Drawing.Point(247, 117)
        Me.chkForwardBusy.Name = "chkForwardBusy"
        Me.chkForwardBusy.Size = New System.Drawing.Size(15, 14)
        Me.chkForwardBusy.TabIndex = 4
        Me.chkForwardBusy.UseVisualStyleBackColor = True
        '
        'txtForwardBusy
        '
        Me.txtForwardBusy.Location = New System.Drawing.Point(266, 112)
        Me.txtForwardBusy.Name = "txtForwardBusy"
        Me.txtForwardBusy.Size = New System.Drawing.Size(105, 23)
        Me.txtForwardBusy.TabIndex = 5
        '
        'chkForwardAll
        '
        Me.chkForwardAll.AutoSize = True
        Me.chkForwardAll.Location = New System.Drawing.Point(247, 93)
        Me.chkForwardAll.Name = "chkForwardAll"
        Me.chkForwardAll.Size = New System.Drawing.Size(15, 14)
        Me.chkForwardAll.TabIndex = 1
        Me.chkForwardAll.UseVisualStyleBackColor = True
        '
        'txtForwardAll
        '
        Me.txtForwardAll.Location = New System.Drawing.Point(266, 88)
        Me.txtForwardAll.Name = "txtForwardAll"
        Me.txtForwardAll.Size = New System.Drawing.Size(105, 23)
        Me.txtForwardAll.TabIndex = 2
        '
        'chkForwardUnavail
        '
        Me.chkForwardUnavail.AutoSize = True
        Me.chkForwardUnavail.Location = New System.Drawing.Point(247, 165)
        Me.chkForwardUnavail.Name = "chkForwardUnavail"
        Me.chkForwardUnavail.Size = New System.Drawing.Size(15, 14)
        Me.chkForwardUnavail.TabIndex = 10
        Me.chkForwardUnavail.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(16, 163)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(150, 15)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Forward when &unreachable"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(16, 139)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(124, 15)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Forward on &no answer"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(16, 115)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(110, 15)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Forward when &busy"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(16, 91)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Forward &immediate"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(15, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(276, 15)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Enter the number that you want to forward calls to:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 15)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Call forwarding"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.grdAnywhere)
        Me.TabPage2.Controls.Add(Me.chkAnywhereAll)
        Me.TabPage2.Controls.Add(Me.lAnywhereAll)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(572, 250)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Anywhere"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'grdAnywhere
        '
        Me.grdAnywhere.AllowUserToResizeRows = False
        Me.grdAnywhere.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdAnywhere.BackgroundColor = System.Drawing.Color.White
        Me.grdAnywhere.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdAnywhere.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6})
        Me.grdAnywhere.Location = New System.Drawing.Point(17, 108)
        Me.grdAnywhere.Name = "grdAnywhere"
        Me.grdAnywhere.RowHeadersVisible = False
        Me.grdAnywhere.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdAnywhere.Size = New System.Drawing.Size(534, 127)
        Me.grdAnywhere.TabIndex = 22
        '
        'Column1
        '
        Me.Column1.HeaderText = "Number"
        Me.Column1.Name = "Column1"
        '
        'Column2
        '
        Me.Column2.HeaderText = "Enable service"
        Me.Column2.Name = "Column2"
        '
        'Column3
        '
        Me.Column3.HeaderText = "Diversion inhibit"
        Me.Column3.Name = "Column3"
        '
        'Column4
        '
        Me.Column4.HeaderText = "Answer confirm"
        Me.Column4.Name = "Column4"
        '
        'Column5
        '
        Me.Column5.HeaderText = "Call control"
        Me.Column5.Name = "Column5"
        '
        'Column6
        '
        Me.Column6.HeaderText = "Description"
        Me.Column6.Name = "Column6"
        Me.Column6.Width = 175
        '
        'chkAnywhereAll
        '
        Me.chkAnywhereAll.AutoSize = True
        Me.chkAnywhereAll.Location = New System.Drawing.Point(230, 82)
        Me.chkAnywhereAll.Name = "chkAnywhereAll"
        Me.chkAnywhereAll.Size = New System.Drawing.Size(15, 14)
        Me.chkAnywhereAll.TabIndex = 21
        Me.chkAnywhereAll.UseVisualStyleBackColor = True
        '
        'lAnywhereAll
        '
        Me.lAnywhereAll.AutoSize = True
        Me.lAnywhereAll.BackColor = System.Drawing.Color.Transparent
        Me.lAnywhereAll.Location = New System.Drawing.Point(15, 81)
        Me.lAnywhereAll.Name = "lAnywhereAll"
        Me.lAnywhereAll.Size = New System.Drawing.Size(209, 15)
        Me.lAnywhereAll.TabIndex = 20
        Me.lAnywhereAll.Text = "&Alert all locations for click-to-dial calls"
        '
        'Label17
        '
        Me.Label17.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Location = New System.Drawing.Point(15, 38)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(566, 44)
        Me.Label17.TabIndex = 23
        Me.Label17.Text = "This service allows you to configure additional phone numbers where you want to r" &
    "eceive incoming calls."
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(15, 18)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(64, 15)
        Me.Label18.TabIndex = 22
        Me.Label18.Text = "Anywhere"
        '
        'TabPage2a
        '
        Me.TabPage2a.Controls.Add(Me.lOutNumber)
        Me.TabPage2a.Controls.Add(Me.chkAutoShow)
        Me.TabPage2a.Controls.Add(Me.Label42)
        Me.TabPage2a.Controls.Add(Me.grdOutgoing)
        Me.TabPage2a.Controls.Add(Me.Panel3)
        Me.TabPage2a.Controls.Add(Me.chkAuto)
        Me.TabPage2a.Controls.Add(Me.Label33)
        Me.TabPage2a.Controls.Add(Me.lOutgoingText)
        Me.TabPage2a.Controls.Add(Me.Label38)
        Me.TabPage2a.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2a.Name = "TabPage2a"
        Me.TabPage2a.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2a.Size = New System.Drawing.Size(572, 250)
        Me.TabPage2a.TabIndex = 9
        Me.TabPage2a.Text = "Outgoing as"
        Me.TabPage2a.UseVisualStyleBackColor = True
        '
        'lOutNumber
        '
        Me.lOutNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lOutNumber.BackColor = System.Drawing.Color.Transparent
        Me.lOutNumber.Location = New System.Drawing.Point(15, 134)
        Me.lOutNumber.Name = "lOutNumber"
        Me.lOutNumber.Size = New System.Drawing.Size(499, 16)
        Me.lOutNumber.TabIndex = 61
        Me.lOutNumber.Text = "Number to use:"
        '
        'chkAutoShow
        '
        Me.chkAutoShow.AutoSize = True
        Me.chkAutoShow.Location = New System.Drawing.Point(322, 82)
        Me.chkAutoShow.Name = "chkAutoShow"
        Me.chkAutoShow.Size = New System.Drawing.Size(15, 14)
        Me.chkAutoShow.TabIndex = 60
        Me.chkAutoShow.UseVisualStyleBackColor = True
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.Location = New System.Drawing.Point(339, 81)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(107, 15)
        Me.Label42.TabIndex = 59
        Me.Label42.Text = "&Show when dialing"
        '
        'grdOutgoing
        '
        Me.grdOutgoing.AllowUserToAddRows = False
        Me.grdOutgoing.AllowUserToDeleteRows = False
        Me.grdOutgoing.AllowUserToResizeRows = False
        Me.grdOutgoing.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdOutgoing.BackgroundColor = System.Drawing.Color.White
        Me.grdOutgoing.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdOutgoing.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column0, Me.DataGridViewTextBoxColumn1, Me.Column8, Me.Column7, Me.Column9})
        Me.grdOutgoing.Location = New System.Drawing.Point(15, 153)
        Me.grdOutgoing.Name = "grdOutgoing"
        Me.grdOutgoing.RowHeadersVisible = False
        Me.grdOutgoing.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdOutgoing.Size = New System.Drawing.Size(526, 97)
        Me.grdOutgoing.TabIndex = 58
        '
        'Column0
        '
        Me.Column0.HeaderText = ""
        Me.Column0.Name = "Column0"
        Me.Column0.Width = 28
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Number"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 110
        '
        'Column8
        '
        Me.Column8.HeaderText = "Name"
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        Me.Column8.Width = 145
        '
        'Column7
        '
        Me.Column7.HeaderText = "Location"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.Width = 145
        '
        'Column9
        '
        Me.Column9.HeaderText = "Service user"
        Me.Column9.Name = "Column9"
        Me.Column9.Width = 95
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label40)
        Me.Panel3.Controls.Add(Me.radOutgoingMatch1)
        Me.Panel3.Controls.Add(Me.radOutgoingMatch2)
        Me.Panel3.Location = New System.Drawing.Point(40, 98)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(497, 30)
        Me.Panel3.TabIndex = 56
        '
        'Label40
        '
        Me.Label40.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label40.AutoSize = True
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Location = New System.Drawing.Point(0, 7)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(61, 15)
        Me.Label40.TabIndex = 57
        Me.Label40.Text = "Matching:"
        '
        'radOutgoingMatch1
        '
        Me.radOutgoingMatch1.AutoSize = True
        Me.radOutgoingMatch1.Location = New System.Drawing.Point(121, 5)
        Me.radOutgoingMatch1.Name = "radOutgoingMatch1"
        Me.radOutgoingMatch1.Size = New System.Drawing.Size(108, 19)
        Me.radOutgoingMatch1.TabIndex = 48
        Me.radOutgoingMatch1.TabStop = True
        Me.radOutgoingMatch1.Text = "Same area code"
        Me.radOutgoingMatch1.UseVisualStyleBackColor = True
        '
        'radOutgoingMatch2
        '
        Me.radOutgoingMatch2.AutoSize = True
        Me.radOutgoingMatch2.Location = New System.Drawing.Point(282, 5)
        Me.radOutgoingMatch2.Name = "radOutgoingMatch2"
        Me.radOutgoingMatch2.Size = New System.Drawing.Size(119, 19)
        Me.radOutgoingMatch2.TabIndex = 49
        Me.radOutgoingMatch2.TabStop = True
        Me.radOutgoingMatch2.Text = "Nearest area code"
        Me.radOutgoingMatch2.UseVisualStyleBackColor = True
        '
        'chkAuto
        '
        Me.chkAuto.AutoSize = True
        Me.chkAuto.Location = New System.Drawing.Point(161, 82)
        Me.chkAuto.Name = "chkAuto"
        Me.chkAuto.Size = New System.Drawing.Size(15, 14)
        Me.chkAuto.TabIndex = 25
        Me.chkAuto.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Location = New System.Drawing.Point(15, 81)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(113, 15)
        Me.Label33.TabIndex = 24
        Me.Label33.Text = "&Automatic selection"
        '
        'lOutgoingText
        '
        Me.lOutgoingText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lOutgoingText.BackColor = System.Drawing.Color.Transparent
        Me.lOutgoingText.Location = New System.Drawing.Point(15, 38)
        Me.lOutgoingText.Name = "lOutgoingText"
        Me.lOutgoingText.Size = New System.Drawing.Size(499, 34)
        Me.lOutgoingText.TabIndex = 27
        Me.lOutgoingText.Text = "This service allows you to automatically select the number you present when makin" &
    "g outbound calls."
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(15, 18)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(73, 15)
        Me.Label38.TabIndex = 26
        Me.Label38.Text = "Outgoing as"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.chkRemote)
        Me.TabPage3.Controls.Add(Me.txtRemote)
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Controls.Add(Me.Label8)
        Me.TabPage3.Controls.Add(Me.Label9)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(572, 250)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Remote office"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'chkRemote
        '
        Me.chkRemote.AutoSize = True
        Me.chkRemote.Location = New System.Drawing.Point(161, 149)
        Me.chkRemote.Name = "chkRemote"
        Me.chkRemote.Size = New System.Drawing.Size(15, 14)
        Me.chkRemote.TabIndex = 31
        Me.chkRemote.UseVisualStyleBackColor = True
        '
        'txtRemote
        '
        Me.txtRemote.Location = New System.Drawing.Point(180, 144)
        Me.txtRemote.Name = "txtRemote"
        Me.txtRemote.Size = New System.Drawing.Size(121, 23)
        Me.txtRemote.TabIndex = 32
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(15, 147)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(81, 15)
        Me.Label7.TabIndex = 30
        Me.Label7.Text = "Enable se&rvice"
        '
        'Label8
        '
        Me.Label8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(15, 38)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(511, 103)
        Me.Label8.TabIndex = 18
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(15, 18)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 15)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Remote office"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.chkHideTel)
        Me.TabPage4.Controls.Add(Me.Label13)
        Me.TabPage4.Controls.Add(Me.Label14)
        Me.TabPage4.Controls.Add(Me.Label15)
        Me.TabPage4.Controls.Add(Me.chkDnd)
        Me.TabPage4.Controls.Add(Me.Label10)
        Me.TabPage4.Controls.Add(Me.Label11)
        Me.TabPage4.Controls.Add(Me.Label12)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(572, 250)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'chkHideTel
        '
        Me.chkHideTel.AutoSize = True
        Me.chkHideTel.Location = New System.Drawing.Point(170, 195)
        Me.chkHideTel.Name = "chkHideTel"
        Me.chkHideTel.Size = New System.Drawing.Size(15, 14)
        Me.chkHideTel.TabIndex = 44
        Me.chkHideTel.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(15, 193)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(81, 15)
        Me.Label13.TabIndex = 43
        Me.Label13.Text = "Enable service"
        '
        'Label14
        '
        Me.Label14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Location = New System.Drawing.Point(16, 147)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(521, 46)
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "You can hide your number when calling other parties. Enable the service to hide yo" &
    "ur number."
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(15, 127)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(80, 15)
        Me.Label15.TabIndex = 26
        Me.Label15.Text = "Hide number"
        '
        'chkDnd
        '
        Me.chkDnd.AutoSize = True
        Me.chkDnd.Location = New System.Drawing.Point(170, 84)
        Me.chkDnd.Name = "chkDnd"
        Me.chkDnd.Size = New System.Drawing.Size(15, 14)
        Me.chkDnd.TabIndex = 42
        Me.chkDnd.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(15, 82)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(81, 15)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "Enable service"
        '
        'Label11
        '
        Me.Label11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(15, 38)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(522, 42)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "If you activate this service all inbound calls will be blocked by the server."
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(15, 18)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(91, 15)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "Do Not Disturb"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.txtInNoansForward)
        Me.TabPage5.Controls.Add(Me.txtInBusyForward)
        Me.TabPage5.Controls.Add(Me.txtInAlso)
        Me.TabPage5.Controls.Add(Me.Label22)
        Me.TabPage5.Controls.Add(Me.Label21)
        Me.TabPage5.Controls.Add(Me.Label19)
        Me.TabPage5.Controls.Add(Me.Label20)
        Me.TabPage5.Controls.Add(Me.lAvailableIn)
        Me.TabPage5.Controls.Add(Me.Panel1)
        Me.TabPage5.Controls.Add(Me.Panel2)
        Me.TabPage5.Location = New System.Drawing.Point(4, 24)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(572, 250)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "In Office"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'txtInNoansForward
        '
        Me.txtInNoansForward.Location = New System.Drawing.Point(341, 202)
        Me.txtInNoansForward.Name = "txtInNoansForward"
        Me.txtInNoansForward.Size = New System.Drawing.Size(139, 23)
        Me.txtInNoansForward.TabIndex = 54
        '
        'txtInBusyForward
        '
        Me.txtInBusyForward.Location = New System.Drawing.Point(341, 136)
        Me.txtInBusyForward.Name = "txtInBusyForward"
        Me.txtInBusyForward.Size = New System.Drawing.Size(139, 23)
        Me.txtInBusyForward.TabIndex = 50
        '
        'txtInAlso
        '
        Me.txtInAlso.Location = New System.Drawing.Point(224, 83)
        Me.txtInAlso.Name = "txtInAlso"
        Me.txtInAlso.Size = New System.Drawing.Size(255, 23)
        Me.txtInAlso.TabIndex = 46
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Location = New System.Drawing.Point(15, 182)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(98, 15)
        Me.Label22.TabIndex = 51
        Me.Label22.Text = "When &no answer:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Location = New System.Drawing.Point(15, 119)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(69, 15)
        Me.Label21.TabIndex = 47
        Me.Label21.Text = "When &busy:"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Location = New System.Drawing.Point(15, 86)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(124, 15)
        Me.Label19.TabIndex = 45
        Me.Label19.Text = "&Also ring this number:"
        '
        'Label20
        '
        Me.Label20.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Location = New System.Drawing.Point(15, 38)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(406, 42)
        Me.Label20.TabIndex = 44
        Me.Label20.Text = "In Office profile is used when you are working from your desk where your phone is" &
    " located."
        '
        'lAvailableIn
        '
        Me.lAvailableIn.AutoSize = True
        Me.lAvailableIn.BackColor = System.Drawing.Color.Transparent
        Me.lAvailableIn.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lAvailableIn.Location = New System.Drawing.Point(15, 18)
        Me.lAvailableIn.Name = "lAvailableIn"
        Me.lAvailableIn.Size = New System.Drawing.Size(68, 15)
        Me.lAvailableIn.TabIndex = 43
        Me.lAvailableIn.Text = "CommPilot"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.radInBusy1)
        Me.Panel1.Controls.Add(Me.radInBusy2)
        Me.Panel1.Location = New System.Drawing.Point(16, 119)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(470, 49)
        Me.Panel1.TabIndex = 55
        '
        'radInBusy1
        '
        Me.radInBusy1.AutoSize = True
        Me.radInBusy1.Location = New System.Drawing.Point(16, 18)
        Me.radInBusy1.Name = "radInBusy1"
        Me.radInBusy1.Size = New System.Drawing.Size(111, 19)
        Me.radInBusy1.TabIndex = 48
        Me.radInBusy1.TabStop = True
        Me.radInBusy1.Text = "Go to voice mail"
        Me.radInBusy1.UseVisualStyleBackColor = True
        '
        'radInBusy2
        '
        Me.radInBusy2.AutoSize = True
        Me.radInBusy2.Location = New System.Drawing.Point(173, 18)
        Me.radInBusy2.Name = "radInBusy2"
        Me.radInBusy2.Size = New System.Drawing.Size(85, 19)
        Me.radInBusy2.TabIndex = 49
        Me.radInBusy2.TabStop = True
        Me.radInBusy2.Text = "Forward to:"
        Me.radInBusy2.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.radInNoans1)
        Me.Panel2.Controls.Add(Me.radInNoans2)
        Me.Panel2.Location = New System.Drawing.Point(18, 196)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(468, 36)
        Me.Panel2.TabIndex = 56
        '
        'radInNoans1
        '
        Me.radInNoans1.AutoSize = True
        Me.radInNoans1.Location = New System.Drawing.Point(14, 7)
        Me.radInNoans1.Name = "radInNoans1"
        Me.radInNoans1.Size = New System.Drawing.Size(111, 19)
        Me.radInNoans1.TabIndex = 52
        Me.radInNoans1.TabStop = True
        Me.radInNoans1.Text = "Go to voice mail"
        Me.radInNoans1.UseVisualStyleBackColor = True
        '
        'radInNoans2
        '
        Me.radInNoans2.AutoSize = True
        Me.radInNoans2.Location = New System.Drawing.Point(171, 7)
        Me.radInNoans2.Name = "radInNoans2"
        Me.radInNoans2.Size = New System.Drawing.Size(85, 19)
        Me.radInNoans2.TabIndex = 53
        Me.radInNoans2.TabStop = True
        Me.radInNoans2.Text = "Forward to:"
        Me.radInNoans2.UseVisualStyleBackColor = True
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.chkOutEmail)
        Me.TabPage6.Controls.Add(Me.txtOutForward)
        Me.TabPage6.Controls.Add(Me.radOut2)
        Me.TabPage6.Controls.Add(Me.radOut1)
        Me.TabPage6.Controls.Add(Me.txtOutEmail)
        Me.TabPage6.Controls.Add(Me.Label24)
        Me.TabPage6.Controls.Add(Me.Label25)
        Me.TabPage6.Controls.Add(Me.Label26)
        Me.TabPage6.Controls.Add(Me.lAvailableOut)
        Me.TabPage6.Location = New System.Drawing.Point(4, 24)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(572, 250)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Out Of Office"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'chkOutEmail
        '
        Me.chkOutEmail.AutoSize = True
        Me.chkOutEmail.Location = New System.Drawing.Point(215, 155)
        Me.chkOutEmail.Name = "chkOutEmail"
        Me.chkOutEmail.Size = New System.Drawing.Size(15, 14)
        Me.chkOutEmail.TabIndex = 63
        Me.chkOutEmail.UseVisualStyleBackColor = True
        '
        'txtOutForward
        '
        Me.txtOutForward.Location = New System.Drawing.Point(331, 103)
        Me.txtOutForward.Name = "txtOutForward"
        Me.txtOutForward.Size = New System.Drawing.Size(139, 23)
        Me.txtOutForward.TabIndex = 61
        '
        'radOut2
        '
        Me.radOut2.AutoSize = True
        Me.radOut2.Location = New System.Drawing.Point(189, 104)
        Me.radOut2.Name = "radOut2"
        Me.radOut2.Size = New System.Drawing.Size(85, 19)
        Me.radOut2.TabIndex = 60
        Me.radOut2.TabStop = True
        Me.radOut2.Text = "Forward to:"
        Me.radOut2.UseVisualStyleBackColor = True
        '
        'radOut1
        '
        Me.radOut1.AutoSize = True
        Me.radOut1.Location = New System.Drawing.Point(32, 104)
        Me.radOut1.Name = "radOut1"
        Me.radOut1.Size = New System.Drawing.Size(111, 19)
        Me.radOut1.TabIndex = 59
        Me.radOut1.TabStop = True
        Me.radOut1.Text = "Go to voice mail"
        Me.radOut1.UseVisualStyleBackColor = True
        '
        'txtOutEmail
        '
        Me.txtOutEmail.Location = New System.Drawing.Point(234, 150)
        Me.txtOutEmail.Name = "txtOutEmail"
        Me.txtOutEmail.Size = New System.Drawing.Size(236, 23)
        Me.txtOutEmail.TabIndex = 64
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Location = New System.Drawing.Point(15, 86)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(108, 15)
        Me.Label24.TabIndex = 58
        Me.Label24.Text = "When a call &arrives:"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Location = New System.Drawing.Point(15, 153)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(123, 15)
        Me.Label25.TabIndex = 62
        Me.Label25.Text = "Also send an &email to:"
        '
        'Label26
        '
        Me.Label26.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Location = New System.Drawing.Point(15, 38)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(406, 42)
        Me.Label26.TabIndex = 56
        Me.Label26.Text = "Out Of Office profile is used when you are working away from your desk for an ext" &
    "ended period of time."
        '
        'lAvailableOut
        '
        Me.lAvailableOut.AutoSize = True
        Me.lAvailableOut.BackColor = System.Drawing.Color.Transparent
        Me.lAvailableOut.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lAvailableOut.Location = New System.Drawing.Point(15, 18)
        Me.lAvailableOut.Name = "lAvailableOut"
        Me.lAvailableOut.Size = New System.Drawing.Size(68, 15)
        Me.lAvailableOut.TabIndex = 55
        Me.lAvailableOut.Text = "CommPilot"
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.txtBusyExclude1)
        Me.TabPage7.Controls.Add(Me.txtBusyExclude2)
        Me.TabPage7.Controls.Add(Me.txtBusyForward)
        Me.TabPage7.Controls.Add(Me.Label31)
        Me.TabPage7.Controls.Add(Me.txtBusyExclude3)
        Me.TabPage7.Controls.Add(Me.Label28)
        Me.TabPage7.Controls.Add(Me.Label29)
        Me.TabPage7.Controls.Add(Me.lBusy)
        Me.TabPage7.Location = New System.Drawing.Point(4, 24)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(572, 250)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "Busy"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'txtBusyExclude1
        '
        Me.txtBusyExclude1.Location = New System.Drawing.Point(18, 108)
        Me.txtBusyExclude1.Name = "txtBusyExclude1"
        Me.txtBusyExclude1.Size = New System.Drawing.Size(130, 23)
        Me.txtBusyExclude1.TabIndex = 70
        '
        'txtBusyExclude2
        '
        Me.txtBusyExclude2.Location = New System.Drawing.Point(166, 108)
        Me.txtBusyExclude2.Name = "txtBusyExclude2"
        Me.txtBusyExclude2.Size = New System.Drawing.Size(130, 23)
        Me.txtBusyExclude2.TabIndex = 71
        '
        'txtBusyForward
        '
        Me.txtBusyForward.Location = New System.Drawing.Point(190, 155)
        Me.txtBusyForward.Name = "txtBusyForward"
        Me.txtBusyForward.Size = New System.Drawing.Size(255, 23)
        Me.txtBusyForward.TabIndex = 74
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Location = New System.Drawing.Point(16, 158)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(125, 15)
        Me.Label31.TabIndex = 73
        Me.Label31.Text = "&Forward those calls to:"
        '
        'txtBusyExclude3
        '
        Me.txtBusyExclude3.Location = New System.Drawing.Point(314, 108)
        Me.txtBusyExclude3.Name = "txtBusyExclude3"
        Me.txtBusyExclude3.Size = New System.Drawing.Size(130, 23)
        Me.txtBusyExclude3.TabIndex = 72
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Location = New System.Drawing.Point(15, 80)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(322, 15)
        Me.Label28.TabIndex = 69
        Me.Label28.Text = "&Send all calls to Voice Mail except calls from these numbers:"
        '
        'Label29
        '
        Me.Label29.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Location = New System.Drawing.Point(15, 38)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(406, 42)
        Me.Label29.TabIndex = 68
        Me.Label29.Text = "Busy profile is used when you are temporarily unavailable to take calls."
        '
        'lBusy
        '
        Me.lBusy.AutoSize = True
        Me.lBusy.BackColor = System.Drawing.Color.Transparent
        Me.lBusy.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lBusy.Location = New System.Drawing.Point(15, 18)
        Me.lBusy.Name = "lBusy"
        Me.lBusy.Size = New System.Drawing.Size(68, 15)
        Me.lBusy.TabIndex = 67
        Me.lBusy.Text = "CommPilot"
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.txtUnavailExclude1)
        Me.TabPage8.Controls.Add(Me.txtUnavailExclude2)
        Me.TabPage8.Controls.Add(Me.txtUnavailExclude3)
        Me.TabPage8.Controls.Add(Me.radUnavail2)
        Me.TabPage8.Controls.Add(Me.radUnavail1)
        Me.TabPage8.Controls.Add(Me.Label39)
        Me.TabPage8.Controls.Add(Me.txtUnavailForward)
        Me.TabPage8.Controls.Add(Me.Label34)
        Me.TabPage8.Controls.Add(Me.Label36)
        Me.TabPage8.Controls.Add(Me.Label37)
        Me.TabPage8.Controls.Add(Me.lUnavailable)
        Me.TabPage8.Location = New System.Drawing.Point(4, 24)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(572, 250)
        Me.TabPage8.TabIndex = 7
        Me.TabPage8.Text = "Unavailable"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'txtUnavailExclude1
        '
        Me.txtUnavailExclude1.Location = New System.Drawing.Point(18, 108)
        Me.txtUnavailExclude1.Name = "txtUnavailExclude1"
        Me.txtUnavailExclude1.Size = New System.Drawing.Size(130, 23)
        Me.txtUnavailExclude1.TabIndex = 79
        '
        'txtUnavailExclude2
        '
        Me.txtUnavailExclude2.Location = New System.Drawing.Point(166, 108)
        Me.txtUnavailExclude2.Name = "txtUnavailExclude2"
        Me.txtUnavailExclude2.Size = New System.Drawing.Size(130, 23)
        Me.txtUnavailExclude2.TabIndex = 80
        '
        'txtUnavailExclude3
        '
        Me.txtUnavailExclude3.Location = New System.Drawing.Point(314, 108)
        Me.txtUnavailExclude3.Name = "txtUnavailExclude3"
        Me.txtUnavailExclude3.Size = New System.Drawing.Size(130, 23)
        Me.txtUnavailExclude3.TabIndex = 81
        '
        'radUnavail2
        '
        Me.radUnavail2.AutoSize = True
        Me.radUnavail2.Location = New System.Drawing.Point(189, 208)
        Me.radUnavail2.Name = "radUnavail2"
        Me.radUnavail2.Size = New System.Drawing.Size(86, 19)
        Me.radUnavail2.TabIndex = 86
        Me.radUnavail2.TabStop = True
        Me.radUnavail2.Text = "Unavailable"
        Me.radUnavail2.UseVisualStyleBackColor = True
        '
        'radUnavail1
        '
        Me.radUnavail1.AutoSize = True
        Me.radUnavail1.Location = New System.Drawing.Point(32, 208)
        Me.radUnavail1.Name = "radUnavail1"
        Me.radUnavail1.Size = New System.Drawing.Size(81, 19)
        Me.radUnavail1.TabIndex = 85
        Me.radUnavail1.TabStop = True
        Me.radUnavail1.Text = "No answer"
        Me.radUnavail1.UseVisualStyleBackColor = True
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Location = New System.Drawing.Point(15, 190)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(133, 15)
        Me.Label39.TabIndex = 84
        Me.Label39.Text = "Use &Voice Mail greeting:"
        '
        'txtUnavailForward
        '
        Me.txtUnavailForward.Location = New System.Drawing.Point(190, 155)
        Me.txtUnavailForward.Name = "txtUnavailForward"
        Me.txtUnavailForward.Size = New System.Drawing.Size(255, 23)
        Me.txtUnavailForward.TabIndex = 83
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Location = New System.Drawing.Point(16, 158)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(125, 15)
        Me.Label34.TabIndex = 82
        Me.Label34.Text = "&Forward those calls to:"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Location = New System.Drawing.Point(15, 80)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(322, 15)
        Me.Label36.TabIndex = 78
        Me.Label36.Text = "&Send all calls to Voice Mail except calls from these numbers:"
        '
        'Label37
        '
        Me.Label37.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Location = New System.Drawing.Point(15, 38)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(406, 42)
        Me.Label37.TabIndex = 77
        Me.Label37.Text = "Unavailable profile is used outside of business hours or when you are on vacation" &
    "."
        '
        'lUnavailable
        '
        Me.lUnavailable.AutoSize = True
        Me.lUnavailable.BackColor = System.Drawing.Color.Transparent
        Me.lUnavailable.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lUnavailable.Location = New System.Drawing.Point(15, 18)
        Me.lUnavailable.Name = "lUnavailable"
        Me.lUnavailable.Size = New System.Drawing.Size(68, 15)
        Me.lUnavailable.TabIndex = 76
        Me.lUnavailable.Text = "CommPilot"
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.lblPasswordImg)
        Me.TabPage10.Controls.Add(Me.txtNewPassword2)
        Me.TabPage10.Controls.Add(Me.Label32)
        Me.TabPage10.Controls.Add(Me.txtNewPassword)
        Me.TabPage10.Controls.Add(Me.Label30)
        Me.TabPage10.Controls.Add(Me.txtOldPassword)
        Me.TabPage10.Controls.Add(Me.Label16)
        Me.TabPage10.Controls.Add(Me.Label23)
        Me.TabPage10.Controls.Add(Me.Label27)
        Me.TabPage10.Location = New System.Drawing.Point(4, 24)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage10.Size = New System.Drawing.Size(572, 250)
        Me.TabPage10.TabIndex = 8
        Me.TabPage10.Text = "Password"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'lblPasswordImg
        '
        Me.lblPasswordImg.BackColor = System.Drawing.Color.Transparent
        Me.lblPasswordImg.Image = My.Resources.Resources.warning
        Me.lblPasswordImg.Location = New System.Drawing.Point(422, 145)
        Me.lblPasswordImg.Name = "lblPasswordImg"
        Me.lblPasswordImg.Size = New System.Drawing.Size(21, 15)
        Me.lblPasswordImg.TabIndex = 55
        Me.lblPasswordImg.Visible = False
        '
        'txtNewPassword2
        '
        Me.txtNewPassword2.Location = New System.Drawing.Point(191, 141)
        Me.txtNewPassword2.Name = "txtNewPassword2"
        Me.txtNewPassword2.Size = New System.Drawing.Size(230, 23)
        Me.txtNewPassword2.TabIndex = 54
        Me.txtNewPassword2.UseSystemPasswordChar = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Location = New System.Drawing.Point(15, 144)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(99, 15)
        Me.Label32.TabIndex = 53
        Me.Label32.Text = "&Repeat password:"
        '
        'txtNewPassword
        '
        Me.txtNewPassword.Location = New System.Drawing.Point(191, 112)
        Me.txtNewPassword.Name = "txtNewPassword"
        Me.txtNewPassword.Size = New System.Drawing.Size(230, 23)
        Me.txtNewPassword.TabIndex = 52
        Me.txtNewPassword.UseSystemPasswordChar = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Location = New System.Drawing.Point(15, 115)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(87, 15)
        Me.Label30.TabIndex = 51
        Me.Label30.Text = "&New password:"
        '
        'txtOldPassword
        '
        Me.txtOldPassword.Location = New System.Drawing.Point(191, 83)
        Me.txtOldPassword.Name = "txtOldPassword"
        Me.txtOldPassword.Size = New System.Drawing.Size(230, 23)
        Me.txtOldPassword.TabIndex = 50
        Me.txtOldPassword.UseSystemPasswordChar = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Location = New System.Drawing.Point(15, 86)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(82, 15)
        Me.Label16.TabIndex = 49
        Me.Label16.Text = "&Old password:"
        '
        'Label23
        '
        Me.Label23.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Location = New System.Drawing.Point(15, 38)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(406, 42)
        Me.Label23.TabIndex = 48
        Me.Label23.Text = "To change your password, please enter the old password and a new password to repl" &
    "ace it."
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(15, 18)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(103, 15)
        Me.Label27.TabIndex = 47
        Me.Label27.Text = "Change password"
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.chkPaUntilEnabled)
        Me.TabPage9.Controls.Add(Me.dtPaUntilTime)
        Me.TabPage9.Controls.Add(Me.dtPaUntilDate)
        Me.TabPage9.Controls.Add(Me.chkPaTransferEnabled)
        Me.TabPage9.Controls.Add(Me.cmbPaAvailability)
        Me.TabPage9.Controls.Add(Me.Label35)
        Me.TabPage9.Controls.Add(Me.txtPaTo)
        Me.TabPage9.Controls.Add(Me.chkPaEnabled)
        Me.TabPage9.Controls.Add(Me.chkPaRingSplash)
        Me.TabPage9.Controls.Add(Me.Label41)
        Me.TabPage9.Controls.Add(Me.Label43)
        Me.TabPage9.Controls.Add(Me.Label44)
        Me.TabPage9.Controls.Add(Me.Label45)
        Me.TabPage9.Controls.Add(Me.Label46)
        Me.TabPage9.Controls.Add(Me.Label47)
        Me.TabPage9.Location = New System.Drawing.Point(4, 24)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(572, 250)
        Me.TabPage9.TabIndex = 10
        Me.TabPage9.Text = "Personal Assistant"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'dtPaUntilTime
        '
        Me.dtPaUntilTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtPaUntilTime.Location = New System.Drawing.Point(306, 113)
        Me.dtPaUntilTime.Name = "dtPaUntilTime"
        Me.dtPaUntilTime.ShowUpDown = True
        Me.dtPaUntilTime.Size = New System.Drawing.Size(76, 23)
        Me.dtPaUntilTime.TabIndex = 34
        '
        'dtPaUntilDate
        '
        Me.dtPaUntilDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtPaUntilDate.Location = New System.Drawing.Point(190, 113)
        Me.dtPaUntilDate.Name = "dtPaUntilDate"
        Me.dtPaUntilDate.Size = New System.Drawing.Size(110, 23)
        Me.dtPaUntilDate.TabIndex = 33
        '
        'chkPaTransferEnabled
        '
        Me.chkPaTransferEnabled.AutoSize = True
        Me.chkPaTransferEnabled.Location = New System.Drawing.Point(172, 144)
        Me.chkPaTransferEnabled.Name = "chkPaTransferEnabled"
        Me.chkPaTransferEnabled.Size = New System.Drawing.Size(15, 14)
        Me.chkPaTransferEnabled.TabIndex = 36
        Me.chkPaTransferEnabled.UseVisualStyleBackColor = True
        '
        'cmbPaAvailability
        '
        Me.cmbPaAvailability.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPaAvailability.FormattingEnabled = True
        Me.cmbPaAvailability.Location = New System.Drawing.Point(172, 87)
        Me.cmbPaAvailability.Name = "cmbPaAvailability"
        Me.cmbPaAvailability.Size = New System.Drawing.Size(210, 23)
        Me.cmbPaAvailability.TabIndex = 30
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Location = New System.Drawing.Point(16, 91)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(65, 15)
        Me.Label35.TabIndex = 29
        Me.Label35.Text = "Availability"
        '
        'txtPaTo
        '
        Me.txtPaTo.Location = New System.Drawing.Point(190, 139)
        Me.txtPaTo.Name = "txtPaTo"
        Me.txtPaTo.Size = New System.Drawing.Size(195, 23)
        Me.txtPaTo.TabIndex = 37
        '
        'chkPaEnabled
        '
        Me.chkPaEnabled.AutoSize = True
        Me.chkPaEnabled.Location = New System.Drawing.Point(172, 69)
        Me.chkPaEnabled.Name = "chkPaEnabled"
        Me.chkPaEnabled.Size = New System.Drawing.Size(15, 14)
        Me.chkPaEnabled.TabIndex = 28
        Me.chkPaEnabled.UseVisualStyleBackColor = True
        Me.chkPaEnabled.Visible = False
        '
        'chkPaRingSplash
        '
        Me.chkPaRingSplash.AutoSize = True
        Me.chkPaRingSplash.Location = New System.Drawing.Point(172, 168)
        Me.chkPaRingSplash.Name = "chkPaRingSplash"
        Me.chkPaRingSplash.Size = New System.Drawing.Size(15, 14)
        Me.chkPaRingSplash.TabIndex = 39
        Me.chkPaRingSplash.UseVisualStyleBackColor = True
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.Location = New System.Drawing.Point(16, 166)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(67, 15)
        Me.Label41.TabIndex = 38
        Me.Label41.Text = "Ring splash"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Location = New System.Drawing.Point(16, 142)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(62, 15)
        Me.Label43.TabIndex = 35
        Me.Label43.Text = "Transfer to"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Location = New System.Drawing.Point(16, 117)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(32, 15)
        Me.Label44.TabIndex = 31
        Me.Label44.Text = "Until"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Location = New System.Drawing.Point(16, 67)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(49, 15)
        Me.Label45.TabIndex = 27
        Me.Label45.Text = "Enabled"
        Me.Label45.Visible = False
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.Label46.Location = New System.Drawing.Point(15, 38)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(276, 15)
        Me.Label46.TabIndex = 26
        Me.Label46.Text = "Enter the number that you want to forward calls to:"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.BackColor = System.Drawing.Color.Transparent
        Me.Label47.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(15, 18)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(106, 15)
        Me.Label47.TabIndex = 24
        Me.Label47.Text = "Personal Assistant"
        '
        'chkPaUntilEnabled
        '
        Me.chkPaUntilEnabled.AutoSize = True
        Me.chkPaUntilEnabled.Location = New System.Drawing.Point(172, 118)
        Me.chkPaUntilEnabled.Name = "chkPaUntilEnabled"
        Me.chkPaUntilEnabled.Size = New System.Drawing.Size(15, 14)
        Me.chkPaUntilEnabled.TabIndex = 32
        Me.chkPaUntilEnabled.UseVisualStyleBackColor = True
        '
        'frmFeatures
        '
        Me.AcceptButton = Me.OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(604, 340)
        Me.Controls.Add(Me.Tabs)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.OK)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(580, 379)
        Me.Name = "frmFeatures"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Call settings"
        Me.Tabs.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.grdAnywhere, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2a.ResumeLayout(False)
        Me.TabPage2a.PerformLayout()
        CType(Me.grdOutgoing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage10.PerformLayout()
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        Me.ResumeLayout(False)

    End Sub


End Class
