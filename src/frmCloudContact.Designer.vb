<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCloudContact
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCloudContact))
        Me.pnEmail = New System.Windows.Forms.Panel()
        Me.btnEmail = New System.Windows.Forms.Button()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.lEmail = New System.Windows.Forms.Label()
        Me.pnlWeb = New System.Windows.Forms.Panel()
        Me.btnWeb = New System.Windows.Forms.Button()
        Me.txtWeb = New System.Windows.Forms.TextBox()
        Me.lWebsite = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.btnZip = New System.Windows.Forms.Button()
        Me.txtZip = New System.Windows.Forms.TextBox()
        Me.lPostcode = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.txtTown = New System.Windows.Forms.TextBox()
        Me.lTown = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.lAddress = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btnDial3 = New System.Windows.Forms.Button()
        Me.txtPhone3 = New System.Windows.Forms.TextBox()
        Me.lPhone3 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnDial2 = New System.Windows.Forms.Button()
        Me.txtPhone2 = New System.Windows.Forms.TextBox()
        Me.lPhone2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnDial1 = New System.Windows.Forms.Button()
        Me.txtPhone1 = New System.Windows.Forms.TextBox()
        Me.lPhone1 = New System.Windows.Forms.Label()
        Me.pnlCompany = New System.Windows.Forms.Panel()
        Me.btlSelCompany = New System.Windows.Forms.Button()
        Me.txtCompany = New System.Windows.Forms.TextBox()
        Me.lCompany = New System.Windows.Forms.Label()
        Me.pnlName = New System.Windows.Forms.Panel()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lName = New System.Windows.Forms.Label()
        Me.Panel17 = New System.Windows.Forms.Panel()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.pnlType = New System.Windows.Forms.Panel()
        Me.txtType = New System.Windows.Forms.TextBox()
        Me.lType = New System.Windows.Forms.Label()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.lNotes = New System.Windows.Forms.Label()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.pnlNotes = New System.Windows.Forms.Panel()
        Me.Tabs = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.txtCountry = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnEmail.SuspendLayout()
        Me.pnlWeb.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlCompany.SuspendLayout()
        Me.pnlName.SuspendLayout()
        Me.pnlType.SuspendLayout()
        Me.pnlNotes.SuspendLayout()
        Me.Tabs.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnEmail
        '
        Me.pnEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnEmail.Controls.Add(Me.btnEmail)
        Me.pnEmail.Controls.Add(Me.txtEmail)
        Me.pnEmail.Controls.Add(Me.lEmail)
        Me.pnEmail.Location = New System.Drawing.Point(6, 302)
        Me.pnEmail.Name = "pnEmail"
        Me.pnEmail.Size = New System.Drawing.Size(428, 28)
        Me.pnEmail.TabIndex = 24
        '
        'btnEmail
        '
        Me.btnEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEmail.Image = My.Resources.Resources.Email16
        Me.btnEmail.Location = New System.Drawing.Point(403, -1)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(25, 25)
        Me.btnEmail.TabIndex = 26
        Me.btnEmail.UseVisualStyleBackColor = True
        '
        'txtEmail
        '
        Me.txtEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmail.Location = New System.Drawing.Point(133, 0)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(268, 23)
        Me.txtEmail.TabIndex = 25
        '
        'lEmail
        '
        Me.lEmail.AutoSize = True
        Me.lEmail.Location = New System.Drawing.Point(6, 3)
        Me.lEmail.Name = "lEmail"
        Me.lEmail.Size = New System.Drawing.Size(39, 15)
        Me.lEmail.TabIndex = 24
        Me.lEmail.Text = "&Email:"
        '
        'pnlWeb
        '
        Me.pnlWeb.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlWeb.Controls.Add(Me.btnWeb)
        Me.pnlWeb.Controls.Add(Me.txtWeb)
        Me.pnlWeb.Controls.Add(Me.lWebsite)
        Me.pnlWeb.Location = New System.Drawing.Point(6, 330)
        Me.pnlWeb.Name = "pnlWeb"
        Me.pnlWeb.Size = New System.Drawing.Size(428, 28)
        Me.pnlWeb.TabIndex = 27
        '
        'btnWeb
        '
        Me.btnWeb.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnWeb.Image = My.Resources.Resources.Web16
        Me.btnWeb.Location = New System.Drawing.Point(403, -1)
        Me.btnWeb.Name = "btnWeb"
        Me.btnWeb.Size = New System.Drawing.Size(25, 25)
        Me.btnWeb.TabIndex = 29
        Me.btnWeb.UseVisualStyleBackColor = True
        '
        'txtWeb
        '
        Me.txtWeb.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWeb.Location = New System.Drawing.Point(133, 0)
        Me.txtWeb.Name = "txtWeb"
        Me.txtWeb.Size = New System.Drawing.Size(268, 23)
        Me.txtWeb.TabIndex = 28
        '
        'lWebsite
        '
        Me.lWebsite.AutoSize = True
        Me.lWebsite.Location = New System.Drawing.Point(6, 3)
        Me.lWebsite.Name = "lWebsite"
        Me.lWebsite.Size = New System.Drawing.Size(55, 15)
        Me.lWebsite.TabIndex = 27
        Me.lWebsite.Text = "&Web site:"
        '
        'Panel7
        '
        Me.Panel7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel7.Controls.Add(Me.btnZip)
        Me.Panel7.Controls.Add(Me.txtZip)
        Me.Panel7.Controls.Add(Me.lPostcode)
        Me.Panel7.Location = New System.Drawing.Point(6, 246)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(428, 28)
        Me.Panel7.TabIndex = 19
        '
        'btnZip
        '
        Me.btnZip.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnZip.Image = My.Resources.Resources.Locate16
        Me.btnZip.Location = New System.Drawing.Point(403, -1)
        Me.btnZip.Name = "btnZip"
        Me.btnZip.Size = New System.Drawing.Size(25, 25)
        Me.btnZip.TabIndex = 21
        Me.btnZip.UseVisualStyleBackColor = True
        '
        'txtZip
        '
        Me.txtZip.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtZip.Location = New System.Drawing.Point(133, 0)
        Me.txtZip.Name = "txtZip"
        Me.txtZip.Size = New System.Drawing.Size(144, 23)
        Me.txtZip.TabIndex = 20
        '
        'lPostcode
        '
        Me.lPostcode.AutoSize = True
        Me.lPostcode.Location = New System.Drawing.Point(6, 3)
        Me.lPostcode.Name = "lPostcode"
        Me.lPostcode.Size = New System.Drawing.Size(71, 15)
        Me.lPostcode.TabIndex = 19
        Me.lPostcode.Text = "P&ostal code:"
        '
        'Panel6
        '
        Me.Panel6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel6.Controls.Add(Me.txtTown)
        Me.Panel6.Controls.Add(Me.lTown)
        Me.Panel6.Location = New System.Drawing.Point(6, 218)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(428, 28)
        Me.Panel6.TabIndex = 17
        '
        'txtTown
        '
        Me.txtTown.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTown.Location = New System.Drawing.Point(133, 0)
        Me.txtTown.Name = "txtTown"
        Me.txtTown.Size = New System.Drawing.Size(295, 23)
        Me.txtTown.TabIndex = 18
        '
        'lTown
        '
        Me.lTown.AutoSize = True
        Me.lTown.Location = New System.Drawing.Point(6, 3)
        Me.lTown.Name = "lTown"
        Me.lTown.Size = New System.Drawing.Size(38, 15)
        Me.lTown.TabIndex = 17
        Me.lTown.Text = "&Town:"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.txtAddress)
        Me.Panel1.Controls.Add(Me.lAddress)
        Me.Panel1.Location = New System.Drawing.Point(6, 172)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(428, 46)
        Me.Panel1.TabIndex = 15
        '
        'txtAddress
        '
        Me.txtAddress.AcceptsReturn = True
        Me.txtAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddress.Location = New System.Drawing.Point(133, 0)
        Me.txtAddress.Multiline = True
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(295, 36)
        Me.txtAddress.TabIndex = 16
        '
        'lAddress
        '
        Me.lAddress.AutoSize = True
        Me.lAddress.Location = New System.Drawing.Point(6, 3)
        Me.lAddress.Name = "lAddress"
        Me.lAddress.Size = New System.Drawing.Size(52, 15)
        Me.lAddress.TabIndex = 15
        Me.lAddress.Text = "&Address:"
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.Controls.Add(Me.btnDial3)
        Me.Panel4.Controls.Add(Me.txtPhone3)
        Me.Panel4.Controls.Add(Me.lPhone3)
        Me.Panel4.Location = New System.Drawing.Point(6, 144)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(428, 28)
        Me.Panel4.TabIndex = 12
        '
        'btnDial3
        '
        Me.btnDial3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDial3.Image = My.Resources.Resources.Makecall16
        Me.btnDial3.Location = New System.Drawing.Point(403, -1)
        Me.btnDial3.Name = "btnDial3"
        Me.btnDial3.Size = New System.Drawing.Size(25, 25)
        Me.btnDial3.TabIndex = 14
        Me.btnDial3.UseVisualStyleBackColor = True
        '
        'txtPhone3
        '
        Me.txtPhone3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPhone3.Location = New System.Drawing.Point(133, 0)
        Me.txtPhone3.Name = "txtPhone3"
        Me.txtPhone3.Size = New System.Drawing.Size(268, 23)
        Me.txtPhone3.TabIndex = 13
        '
        'lPhone3
        '
        Me.lPhone3.AutoSize = True
        Me.lPhone3.Location = New System.Drawing.Point(6, 3)
        Me.lPhone3.Name = "lPhone3"
        Me.lPhone3.Size = New System.Drawing.Size(53, 15)
        Me.lPhone3.TabIndex = 12
        Me.lPhone3.Text = "Phone &3:"
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.Controls.Add(Me.btnDial2)
        Me.Panel3.Controls.Add(Me.txtPhone2)
        Me.Panel3.Controls.Add(Me.lPhone2)
        Me.Panel3.Location = New System.Drawing.Point(6, 116)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(428, 28)
        Me.Panel3.TabIndex = 9
        '
        'btnDial2
        '
        Me.btnDial2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDial2.Image = My.Resources.Resources.Makecall16
        Me.btnDial2.Location = New System.Drawing.Point(403, -1)
        Me.btnDial2.Name = "btnDial2"
        Me.btnDial2.Size = New System.Drawing.Size(25, 25)
        Me.btnDial2.TabIndex = 11
        Me.btnDial2.UseVisualStyleBackColor = True
        '
        'txtPhone2
        '
        Me.txtPhone2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPhone2.Location = New System.Drawing.Point(133, 0)
        Me.txtPhone2.Name = "txtPhone2"
        Me.txtPhone2.Size = New System.Drawing.Size(268, 23)
        Me.txtPhone2.TabIndex = 10
        '
        'lPhone2
        '
        Me.lPhone2.AutoSize = True
        Me.lPhone2.Location = New System.Drawing.Point(6, 3)
        Me.lPhone2.Name = "lPhone2"
        Me.lPhone2.Size = New System.Drawing.Size(53, 15)
        Me.lPhone2.TabIndex = 9
        Me.lPhone2.Text = "Phone &2:"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.btnDial1)
        Me.Panel2.Controls.Add(Me.txtPhone1)
        Me.Panel2.Controls.Add(Me.lPhone1)
        Me.Panel2.Location = New System.Drawing.Point(6, 88)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(428, 28)
        Me.Panel2.TabIndex = 6
        '
        'btnDial1
        '
        Me.btnDial1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDial1.Image = My.Resources.Resources.Makecall16
        Me.btnDial1.Location = New System.Drawing.Point(403, -1)
        Me.btnDial1.Name = "btnDial1"
        Me.btnDial1.Size = New System.Drawing.Size(25, 25)
        Me.btnDial1.TabIndex = 8
        Me.btnDial1.UseVisualStyleBackColor = True
        '
        'txtPhone1
        '
        Me.txtPhone1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPhone1.Location = New System.Drawing.Point(133, 0)
        Me.txtPhone1.Name = "txtPhone1"
        Me.txtPhone1.Size = New System.Drawing.Size(268, 23)
        Me.txtPhone1.TabIndex = 7
        '
        'lPhone1
        '
        Me.lPhone1.AutoSize = True
        Me.lPhone1.Location = New System.Drawing.Point(6, 3)
        Me.lPhone1.Name = "lPhone1"
        Me.lPhone1.Size = New System.Drawing.Size(53, 15)
        Me.lPhone1.TabIndex = 6
        Me.lPhone1.Text = "Phone &1:"
        '
        'pnlCompany
        '
        Me.pnlCompany.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCompany.Controls.Add(Me.btlSelCompany)
        Me.pnlCompany.Controls.Add(Me.txtCompany)
        Me.pnlCompany.Controls.Add(Me.lCompany)
        Me.pnlCompany.Location = New System.Drawing.Point(6, 32)
        Me.pnlCompany.Name = "pnlCompany"
        Me.pnlCompany.Size = New System.Drawing.Size(428, 28)
        Me.pnlCompany.TabIndex = 2
        '
        'btlSelCompany
        '
        Me.btlSelCompany.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btlSelCompany.Image = My.Resources.Resources.Search16
        Me.btlSelCompany.Location = New System.Drawing.Point(446, 4)
        Me.btlSelCompany.Name = "btlSelCompany"
        Me.btlSelCompany.Size = New System.Drawing.Size(25, 25)
        Me.btlSelCompany.TabIndex = 7
        Me.btlSelCompany.UseVisualStyleBackColor = True
        Me.btlSelCompany.Visible = False
        '
        'txtCompany
        '
        Me.txtCompany.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCompany.Location = New System.Drawing.Point(133, 0)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(295, 23)
        Me.txtCompany.TabIndex = 3
        '
        'lCompany
        '
        Me.lCompany.AutoSize = True
        Me.lCompany.Location = New System.Drawing.Point(6, 3)
        Me.lCompany.Name = "lCompany"
        Me.lCompany.Size = New System.Drawing.Size(62, 15)
        Me.lCompany.TabIndex = 2
        Me.lCompany.Text = "&Company:"
        '
        'pnlName
        '
        Me.pnlName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlName.Controls.Add(Me.txtName)
        Me.pnlName.Controls.Add(Me.lName)
        Me.pnlName.Controls.Add(Me.Panel17)
        Me.pnlName.Controls.Add(Me.Panel14)
        Me.pnlName.Controls.Add(Me.Panel13)
        Me.pnlName.Controls.Add(Me.Panel11)
        Me.pnlName.Controls.Add(Me.Panel5)
        Me.pnlName.Controls.Add(Me.Panel15)
        Me.pnlName.Controls.Add(Me.Panel16)
        Me.pnlName.Controls.Add(Me.Panel10)
        Me.pnlName.Controls.Add(Me.Panel8)
        Me.pnlName.Controls.Add(Me.Panel9)
        Me.pnlName.Location = New System.Drawing.Point(6, 4)
        Me.pnlName.Name = "pnlName"
        Me.pnlName.Size = New System.Drawing.Size(428, 28)
        Me.pnlName.TabIndex = 0
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.Location = New System.Drawing.Point(133, 0)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(295, 23)
        Me.txtName.TabIndex = 1
        '
        'lName
        '
        Me.lName.AutoSize = True
        Me.lName.Location = New System.Drawing.Point(6, 3)
        Me.lName.Name = "lName"
        Me.lName.Size = New System.Drawing.Size(42, 15)
        Me.lName.TabIndex = 0
        Me.lName.Text = "&Name:"
        '
        'Panel17
        '
        Me.Panel17.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel17.Location = New System.Drawing.Point(5, 275)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(428, 28)
        Me.Panel17.TabIndex = 24
        '
        'Panel14
        '
        Me.Panel14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel14.Location = New System.Drawing.Point(5, 173)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(428, 46)
        Me.Panel14.TabIndex = 17
        '
        'Panel13
        '
        Me.Panel13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel13.Location = New System.Drawing.Point(5, 145)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(428, 28)
        Me.Panel13.TabIndex = 14
        '
        'Panel11
        '
        Me.Panel11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel11.Location = New System.Drawing.Point(5, 117)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(428, 28)
        Me.Panel11.TabIndex = 11
        '
        'Panel5
        '
        Me.Panel5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel5.Location = New System.Drawing.Point(5, 329)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(428, 86)
        Me.Panel5.TabIndex = 33
        '
        'Panel15
        '
        Me.Panel15.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel15.Location = New System.Drawing.Point(5, 219)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(428, 28)
        Me.Panel15.TabIndex = 19
        '
        'Panel16
        '
        Me.Panel16.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel16.Location = New System.Drawing.Point(5, 247)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(428, 28)
        Me.Panel16.TabIndex = 21
        '
        'Panel10
        '
        Me.Panel10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel10.Location = New System.Drawing.Point(5, 33)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(428, 28)
        Me.Panel10.TabIndex = 3
        '
        'Panel8
        '
        Me.Panel8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel8.Location = New System.Drawing.Point(5, 61)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(428, 28)
        Me.Panel8.TabIndex = 5
        '
        'Panel9
        '
        Me.Panel9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel9.Location = New System.Drawing.Point(5, 89)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(428, 28)
        Me.Panel9.TabIndex = 8
        '
        'pnlType
        '
        Me.pnlType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlType.Controls.Add(Me.txtType)
        Me.pnlType.Controls.Add(Me.lType)
        Me.pnlType.Location = New System.Drawing.Point(6, 60)
        Me.pnlType.Name = "pnlType"
        Me.pnlType.Size = New System.Drawing.Size(428, 28)
        Me.pnlType.TabIndex = 4
        '
        'txtType
        '
        Me.txtType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtType.Location = New System.Drawing.Point(133, 0)
        Me.txtType.Name = "txtType"
        Me.txtType.Size = New System.Drawing.Size(295, 23)
        Me.txtType.TabIndex = 5
        '
        'lType
        '
        Me.lType.AutoSize = True
        Me.lType.Location = New System.Drawing.Point(6, 3)
        Me.lType.Name = "lType"
        Me.lType.Size = New System.Drawing.Size(78, 15)
        Me.lType.TabIndex = 4
        Me.lType.Text = "Contact t&ype:"
        '
        'txtNotes
        '
        Me.txtNotes.AcceptsReturn = True
        Me.txtNotes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNotes.Location = New System.Drawing.Point(133, 3)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(295, 71)
        Me.txtNotes.TabIndex = 31
        '
        'lNotes
        '
        Me.lNotes.AutoSize = True
        Me.lNotes.Location = New System.Drawing.Point(6, 6)
        Me.lNotes.Name = "lNotes"
        Me.lNotes.Size = New System.Drawing.Size(41, 15)
        Me.lNotes.TabIndex = 30
        Me.lNotes.Text = "&Notes:"
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Enabled = False
        Me.btnDelete.Image = My.Resources.Resources.Delete16
        Me.btnDelete.Location = New System.Drawing.Point(113, 499)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(110, 25)
        Me.btnDelete.TabIndex = 30
        Me.btnDelete.Text = "&Delete"
        Me.btnDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(229, 499)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(110, 25)
        Me.btnCancel.TabIndex = 31
        Me.btnCancel.Text = "Cance&l"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(345, 499)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(110, 25)
        Me.btnSave.TabIndex = 32
        Me.btnSave.Text = "&Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'pnlNotes
        '
        Me.pnlNotes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlNotes.Controls.Add(Me.lNotes)
        Me.pnlNotes.Controls.Add(Me.txtNotes)
        Me.pnlNotes.Location = New System.Drawing.Point(6, 358)
        Me.pnlNotes.Name = "pnlNotes"
        Me.pnlNotes.Size = New System.Drawing.Size(428, 86)
        Me.pnlNotes.TabIndex = 30
        '
        'Tabs
        '
        Me.Tabs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tabs.Controls.Add(Me.TabPage3)
        Me.Tabs.Location = New System.Drawing.Point(8, 8)
        Me.Tabs.Name = "Tabs"
        Me.Tabs.SelectedIndex = 0
        Me.Tabs.Size = New System.Drawing.Size(448, 484)
        Me.Tabs.TabIndex = 99
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Panel12)
        Me.TabPage3.Controls.Add(Me.pnEmail)
        Me.TabPage3.Controls.Add(Me.pnlWeb)
        Me.TabPage3.Controls.Add(Me.Panel7)
        Me.TabPage3.Controls.Add(Me.Panel6)
        Me.TabPage3.Controls.Add(Me.Panel1)
        Me.TabPage3.Controls.Add(Me.Panel4)
        Me.TabPage3.Controls.Add(Me.Panel3)
        Me.TabPage3.Controls.Add(Me.pnlName)
        Me.TabPage3.Controls.Add(Me.Panel2)
        Me.TabPage3.Controls.Add(Me.pnlCompany)
        Me.TabPage3.Controls.Add(Me.pnlNotes)
        Me.TabPage3.Controls.Add(Me.pnlType)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(440, 456)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "General"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Panel12
        '
        Me.Panel12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel12.Controls.Add(Me.txtCountry)
        Me.Panel12.Controls.Add(Me.Label1)
        Me.Panel12.Location = New System.Drawing.Point(6, 274)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(428, 28)
        Me.Panel12.TabIndex = 22
        '
        'txtCountry
        '
        Me.txtCountry.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCountry.Location = New System.Drawing.Point(133, 0)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(295, 23)
        Me.txtCountry.TabIndex = 23
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 15)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Co&untry:"
        '
        'frmCloudContact
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(466, 532)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Tabs)
        Me.Controls.Add(Me.btnDelete)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(600, 600)
        Me.MinimumSize = New System.Drawing.Size(480, 500)
        Me.Name = "frmCloudContact"
        Me.Text = "Contact"
        Me.pnEmail.ResumeLayout(False)
        Me.pnEmail.PerformLayout()
        Me.pnlWeb.ResumeLayout(False)
        Me.pnlWeb.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlCompany.ResumeLayout(False)
        Me.pnlCompany.PerformLayout()
        Me.pnlName.ResumeLayout(False)
        Me.pnlName.PerformLayout()
        Me.pnlType.ResumeLayout(False)
        Me.pnlType.PerformLayout()
        Me.pnlNotes.ResumeLayout(False)
        Me.pnlNotes.PerformLayout()
        Me.Tabs.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents lNotes As System.Windows.Forms.Label
    Friend WithEvents pnlName As System.Windows.Forms.Panel
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lName As System.Windows.Forms.Label
    Friend WithEvents pnlType As System.Windows.Forms.Panel
    Friend WithEvents lType As System.Windows.Forms.Label
    Friend WithEvents pnlCompany As System.Windows.Forms.Panel
    Friend WithEvents btlSelCompany As System.Windows.Forms.Button
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents lCompany As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents lAddress As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents txtPhone3 As System.Windows.Forms.TextBox
    Friend WithEvents lPhone3 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents txtPhone2 As System.Windows.Forms.TextBox
    Friend WithEvents lPhone2 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtPhone1 As System.Windows.Forms.TextBox
    Friend WithEvents lPhone1 As System.Windows.Forms.Label
    Friend WithEvents btnDial3 As System.Windows.Forms.Button
    Friend WithEvents btnDial2 As System.Windows.Forms.Button
    Friend WithEvents btnDial1 As System.Windows.Forms.Button
    Friend WithEvents pnEmail As System.Windows.Forms.Panel
    Friend WithEvents btnEmail As System.Windows.Forms.Button
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lEmail As System.Windows.Forms.Label
    Friend WithEvents pnlWeb As System.Windows.Forms.Panel
    Friend WithEvents btnWeb As System.Windows.Forms.Button
    Friend WithEvents txtWeb As System.Windows.Forms.TextBox
    Friend WithEvents lWebsite As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents btnZip As System.Windows.Forms.Button
    Friend WithEvents txtZip As System.Windows.Forms.TextBox
    Friend WithEvents lPostcode As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents txtTown As System.Windows.Forms.TextBox
    Friend WithEvents lTown As System.Windows.Forms.Label
    Friend WithEvents pnlNotes As System.Windows.Forms.Panel
    Friend WithEvents Panel17 As System.Windows.Forms.Panel
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Tabs As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents txtType As System.Windows.Forms.TextBox
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
