<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.pgAllowedSites = New System.Windows.Forms.TabPage
        Me.lvwAllowedSites = New System.Windows.Forms.ListView
        Me.colSite = New System.Windows.Forms.ColumnHeader
        Me.rdoUseAllowedSites = New System.Windows.Forms.RadioButton
        Me.rdoAllowAllSites = New System.Windows.Forms.RadioButton
        Me.lblAllowSite = New System.Windows.Forms.Label
        Me.txtAllowSite = New System.Windows.Forms.TextBox
        Me.btnRemoveAllowedSite = New System.Windows.Forms.Button
        Me.lblAllowedSites = New System.Windows.Forms.Label
        Me.btnAddAllowedSite = New System.Windows.Forms.Button
        Me.pgSecurity = New System.Windows.Forms.TabPage
        Me.grpPassword = New System.Windows.Forms.GroupBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.btnChangePassword = New System.Windows.Forms.Button
        Me.grpLockDown = New System.Windows.Forms.GroupBox
        Me.lblLockDown = New System.Windows.Forms.Label
        Me.chkLockDown = New System.Windows.Forms.CheckBox
        Me.pgFavorites = New System.Windows.Forms.TabPage
        Me.lvwFavorites = New System.Windows.Forms.ListView
        Me.colFavoriteName = New System.Windows.Forms.ColumnHeader
        Me.imglstFavorites = New System.Windows.Forms.ImageList(Me.components)
        Me.btnDeleteFavorite = New System.Windows.Forms.Button
        Me.btnEditFavorite = New System.Windows.Forms.Button
        Me.btnAddFavorite = New System.Windows.Forms.Button
        Me.pgGeneral = New System.Windows.Forms.TabPage
        Me.grpPrinting = New System.Windows.Forms.GroupBox
        Me.lblPrintingNote = New System.Windows.Forms.Label
        Me.chkPrintPassword = New System.Windows.Forms.CheckBox
        Me.grpHomePage = New System.Windows.Forms.GroupBox
        Me.btnUseDefault = New System.Windows.Forms.Button
        Me.btnUseCurrent = New System.Windows.Forms.Button
        Me.cboHomePage = New System.Windows.Forms.ComboBox
        Me.tabOptions = New System.Windows.Forms.TabControl
        Me.pgAbout = New System.Windows.Forms.TabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblApp = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lnkWeb = New System.Windows.Forms.LinkLabel
        Me.lblDonate = New System.Windows.Forms.Label
        Me.lnkDonate = New System.Windows.Forms.LinkLabel
        Me.pgAllowedSites.SuspendLayout()
        Me.pgSecurity.SuspendLayout()
        Me.grpPassword.SuspendLayout()
        Me.grpLockDown.SuspendLayout()
        Me.pgFavorites.SuspendLayout()
        Me.pgGeneral.SuspendLayout()
        Me.grpPrinting.SuspendLayout()
        Me.grpHomePage.SuspendLayout()
        Me.tabOptions.SuspendLayout()
        Me.pgAbout.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(204, 353)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 26)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(290, 353)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 26)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'pgAllowedSites
        '
        Me.pgAllowedSites.Controls.Add(Me.lvwAllowedSites)
        Me.pgAllowedSites.Controls.Add(Me.rdoUseAllowedSites)
        Me.pgAllowedSites.Controls.Add(Me.rdoAllowAllSites)
        Me.pgAllowedSites.Controls.Add(Me.lblAllowSite)
        Me.pgAllowedSites.Controls.Add(Me.txtAllowSite)
        Me.pgAllowedSites.Controls.Add(Me.btnRemoveAllowedSite)
        Me.pgAllowedSites.Controls.Add(Me.lblAllowedSites)
        Me.pgAllowedSites.Controls.Add(Me.btnAddAllowedSite)
        Me.pgAllowedSites.Location = New System.Drawing.Point(4, 27)
        Me.pgAllowedSites.Name = "pgAllowedSites"
        Me.pgAllowedSites.Padding = New System.Windows.Forms.Padding(8)
        Me.pgAllowedSites.Size = New System.Drawing.Size(350, 304)
        Me.pgAllowedSites.TabIndex = 2
        Me.pgAllowedSites.Text = "Allowed Sites"
        Me.pgAllowedSites.UseVisualStyleBackColor = True
        '
        'lvwAllowedSites
        '
        Me.lvwAllowedSites.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colSite})
        Me.lvwAllowedSites.FullRowSelect = True
        Me.lvwAllowedSites.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwAllowedSites.HideSelection = False
        Me.lvwAllowedSites.Location = New System.Drawing.Point(11, 161)
        Me.lvwAllowedSites.Name = "lvwAllowedSites"
        Me.lvwAllowedSites.Size = New System.Drawing.Size(242, 132)
        Me.lvwAllowedSites.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvwAllowedSites.TabIndex = 6
        Me.lvwAllowedSites.UseCompatibleStateImageBehavior = False
        Me.lvwAllowedSites.View = System.Windows.Forms.View.Details
        '
        'colSite
        '
        Me.colSite.Text = "Site"
        Me.colSite.Width = 220
        '
        'rdoUseAllowedSites
        '
        Me.rdoUseAllowedSites.Checked = True
        Me.rdoUseAllowedSites.Location = New System.Drawing.Point(11, 37)
        Me.rdoUseAllowedSites.Name = "rdoUseAllowedSites"
        Me.rdoUseAllowedSites.Size = New System.Drawing.Size(328, 22)
        Me.rdoUseAllowedSites.TabIndex = 1
        Me.rdoUseAllowedSites.TabStop = True
        Me.rdoUseAllowedSites.Text = "Block sites not on the Allowed Sites list"
        Me.rdoUseAllowedSites.UseVisualStyleBackColor = True
        '
        'rdoAllowAllSites
        '
        Me.rdoAllowAllSites.Location = New System.Drawing.Point(11, 11)
        Me.rdoAllowAllSites.Name = "rdoAllowAllSites"
        Me.rdoAllowAllSites.Size = New System.Drawing.Size(328, 22)
        Me.rdoAllowAllSites.TabIndex = 0
        Me.rdoAllowAllSites.Text = "Allow all sites (no filtering)"
        Me.rdoAllowAllSites.UseVisualStyleBackColor = True
        '
        'lblAllowSite
        '
        Me.lblAllowSite.Location = New System.Drawing.Point(8, 78)
        Me.lblAllowSite.Name = "lblAllowSite"
        Me.lblAllowSite.Size = New System.Drawing.Size(245, 18)
        Me.lblAllowSite.TabIndex = 2
        Me.lblAllowSite.Text = "Allow this site:"
        '
        'txtAllowSite
        '
        Me.txtAllowSite.AcceptsReturn = True
        Me.txtAllowSite.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAllowSite.Location = New System.Drawing.Point(11, 99)
        Me.txtAllowSite.MaxLength = 255
        Me.txtAllowSite.Multiline = True
        Me.txtAllowSite.Name = "txtAllowSite"
        Me.txtAllowSite.Size = New System.Drawing.Size(242, 26)
        Me.txtAllowSite.TabIndex = 3
        '
        'btnRemoveAllowedSite
        '
        Me.btnRemoveAllowedSite.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveAllowedSite.Enabled = False
        Me.btnRemoveAllowedSite.Location = New System.Drawing.Point(259, 162)
        Me.btnRemoveAllowedSite.Name = "btnRemoveAllowedSite"
        Me.btnRemoveAllowedSite.Size = New System.Drawing.Size(80, 25)
        Me.btnRemoveAllowedSite.TabIndex = 7
        Me.btnRemoveAllowedSite.Text = "Remove"
        Me.btnRemoveAllowedSite.UseVisualStyleBackColor = True
        '
        'lblAllowedSites
        '
        Me.lblAllowedSites.Location = New System.Drawing.Point(8, 141)
        Me.lblAllowedSites.Name = "lblAllowedSites"
        Me.lblAllowedSites.Size = New System.Drawing.Size(245, 18)
        Me.lblAllowedSites.TabIndex = 5
        Me.lblAllowedSites.Text = "Allowed Sites:"
        '
        'btnAddAllowedSite
        '
        Me.btnAddAllowedSite.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddAllowedSite.Location = New System.Drawing.Point(259, 100)
        Me.btnAddAllowedSite.Name = "btnAddAllowedSite"
        Me.btnAddAllowedSite.Size = New System.Drawing.Size(80, 25)
        Me.btnAddAllowedSite.TabIndex = 4
        Me.btnAddAllowedSite.Text = "Add"
        Me.btnAddAllowedSite.UseVisualStyleBackColor = True
        '
        'pgSecurity
        '
        Me.pgSecurity.Controls.Add(Me.grpPassword)
        Me.pgSecurity.Controls.Add(Me.grpLockDown)
        Me.pgSecurity.Location = New System.Drawing.Point(4, 27)
        Me.pgSecurity.Name = "pgSecurity"
        Me.pgSecurity.Padding = New System.Windows.Forms.Padding(8)
        Me.pgSecurity.Size = New System.Drawing.Size(350, 304)
        Me.pgSecurity.TabIndex = 4
        Me.pgSecurity.Text = "Security"
        Me.pgSecurity.UseVisualStyleBackColor = True
        '
        'grpPassword
        '
        Me.grpPassword.Controls.Add(Me.lblPassword)
        Me.grpPassword.Controls.Add(Me.btnChangePassword)
        Me.grpPassword.Location = New System.Drawing.Point(11, 11)
        Me.grpPassword.Name = "grpPassword"
        Me.grpPassword.Size = New System.Drawing.Size(328, 103)
        Me.grpPassword.TabIndex = 0
        Me.grpPassword.TabStop = False
        Me.grpPassword.Text = "Parent Password"
        '
        'lblPassword
        '
        Me.lblPassword.Location = New System.Drawing.Point(10, 22)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(312, 41)
        Me.lblPassword.TabIndex = 0
        Me.lblPassword.Text = "The parent password is required to change options, exit lock-down mode, and print" & _
            " (optional)"
        '
        'btnChangePassword
        '
        Me.btnChangePassword.Location = New System.Drawing.Point(13, 66)
        Me.btnChangePassword.Name = "btnChangePassword"
        Me.btnChangePassword.Size = New System.Drawing.Size(144, 26)
        Me.btnChangePassword.TabIndex = 1
        Me.btnChangePassword.Text = "Change Password..."
        Me.btnChangePassword.UseVisualStyleBackColor = True
        '
        'grpLockDown
        '
        Me.grpLockDown.Controls.Add(Me.lblLockDown)
        Me.grpLockDown.Controls.Add(Me.chkLockDown)
        Me.grpLockDown.Location = New System.Drawing.Point(11, 129)
        Me.grpLockDown.Name = "grpLockDown"
        Me.grpLockDown.Size = New System.Drawing.Size(333, 102)
        Me.grpLockDown.TabIndex = 1
        Me.grpLockDown.TabStop = False
        Me.grpLockDown.Text = "Lock-down Mode"
        '
        'lblLockDown
        '
        Me.lblLockDown.Location = New System.Drawing.Point(12, 22)
        Me.lblLockDown.Name = "lblLockDown"
        Me.lblLockDown.Size = New System.Drawing.Size(315, 40)
        Me.lblLockDown.TabIndex = 0
        Me.lblLockDown.Text = "Lock-down mode blocks access to other programs and requires parent password to ex" & _
            "it"
        '
        'chkLockDown
        '
        Me.chkLockDown.AutoSize = True
        Me.chkLockDown.Location = New System.Drawing.Point(15, 65)
        Me.chkLockDown.Name = "chkLockDown"
        Me.chkLockDown.Size = New System.Drawing.Size(174, 22)
        Me.chkLockDown.TabIndex = 1
        Me.chkLockDown.Text = "Enable Lock-down Mode"
        Me.chkLockDown.UseVisualStyleBackColor = True
        '
        'pgFavorites
        '
        Me.pgFavorites.Controls.Add(Me.lvwFavorites)
        Me.pgFavorites.Controls.Add(Me.btnDeleteFavorite)
        Me.pgFavorites.Controls.Add(Me.btnEditFavorite)
        Me.pgFavorites.Controls.Add(Me.btnAddFavorite)
        Me.pgFavorites.ImageKey = "(none)"
        Me.pgFavorites.Location = New System.Drawing.Point(4, 27)
        Me.pgFavorites.Name = "pgFavorites"
        Me.pgFavorites.Padding = New System.Windows.Forms.Padding(8)
        Me.pgFavorites.Size = New System.Drawing.Size(350, 304)
        Me.pgFavorites.TabIndex = 1
        Me.pgFavorites.Text = "Favorites"
        Me.pgFavorites.UseVisualStyleBackColor = True
        '
        'lvwFavorites
        '
        Me.lvwFavorites.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colFavoriteName})
        Me.lvwFavorites.FullRowSelect = True
        Me.lvwFavorites.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwFavorites.HideSelection = False
        Me.lvwFavorites.Location = New System.Drawing.Point(11, 11)
        Me.lvwFavorites.Name = "lvwFavorites"
        Me.lvwFavorites.ShowItemToolTips = True
        Me.lvwFavorites.Size = New System.Drawing.Size(328, 250)
        Me.lvwFavorites.SmallImageList = Me.imglstFavorites
        Me.lvwFavorites.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvwFavorites.TabIndex = 7
        Me.lvwFavorites.UseCompatibleStateImageBehavior = False
        Me.lvwFavorites.View = System.Windows.Forms.View.Details
        '
        'colFavoriteName
        '
        Me.colFavoriteName.Text = "Name"
        Me.colFavoriteName.Width = 324
        '
        'imglstFavorites
        '
        Me.imglstFavorites.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imglstFavorites.ImageSize = New System.Drawing.Size(16, 16)
        Me.imglstFavorites.TransparentColor = System.Drawing.Color.Transparent
        '
        'btnDeleteFavorite
        '
        Me.btnDeleteFavorite.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteFavorite.Enabled = False
        Me.btnDeleteFavorite.Location = New System.Drawing.Point(183, 267)
        Me.btnDeleteFavorite.Name = "btnDeleteFavorite"
        Me.btnDeleteFavorite.Size = New System.Drawing.Size(80, 26)
        Me.btnDeleteFavorite.TabIndex = 3
        Me.btnDeleteFavorite.Text = "Delete"
        Me.btnDeleteFavorite.UseVisualStyleBackColor = True
        '
        'btnEditFavorite
        '
        Me.btnEditFavorite.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditFavorite.Enabled = False
        Me.btnEditFavorite.Location = New System.Drawing.Point(97, 267)
        Me.btnEditFavorite.Name = "btnEditFavorite"
        Me.btnEditFavorite.Size = New System.Drawing.Size(80, 26)
        Me.btnEditFavorite.TabIndex = 2
        Me.btnEditFavorite.Text = "Edit..."
        Me.btnEditFavorite.UseVisualStyleBackColor = True
        '
        'btnAddFavorite
        '
        Me.btnAddFavorite.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddFavorite.Location = New System.Drawing.Point(11, 267)
        Me.btnAddFavorite.Name = "btnAddFavorite"
        Me.btnAddFavorite.Size = New System.Drawing.Size(80, 26)
        Me.btnAddFavorite.TabIndex = 1
        Me.btnAddFavorite.Text = "Add..."
        Me.btnAddFavorite.UseVisualStyleBackColor = True
        '
        'pgGeneral
        '
        Me.pgGeneral.Controls.Add(Me.grpPrinting)
        Me.pgGeneral.Controls.Add(Me.grpHomePage)
        Me.pgGeneral.Location = New System.Drawing.Point(4, 27)
        Me.pgGeneral.Name = "pgGeneral"
        Me.pgGeneral.Padding = New System.Windows.Forms.Padding(8)
        Me.pgGeneral.Size = New System.Drawing.Size(350, 304)
        Me.pgGeneral.TabIndex = 0
        Me.pgGeneral.Text = "General"
        Me.pgGeneral.UseVisualStyleBackColor = True
        '
        'grpPrinting
        '
        Me.grpPrinting.Controls.Add(Me.lblPrintingNote)
        Me.grpPrinting.Controls.Add(Me.chkPrintPassword)
        Me.grpPrinting.Location = New System.Drawing.Point(11, 119)
        Me.grpPrinting.Name = "grpPrinting"
        Me.grpPrinting.Size = New System.Drawing.Size(328, 97)
        Me.grpPrinting.TabIndex = 1
        Me.grpPrinting.TabStop = False
        Me.grpPrinting.Text = "Printing"
        '
        'lblPrintingNote
        '
        Me.lblPrintingNote.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrintingNote.Location = New System.Drawing.Point(28, 50)
        Me.lblPrintingNote.Name = "lblPrintingNote"
        Me.lblPrintingNote.Size = New System.Drawing.Size(261, 40)
        Me.lblPrintingNote.TabIndex = 1
        Me.lblPrintingNote.Text = "Note: This does not affect JavaScript and embedded objects such as Flash and Java" & _
            ""
        '
        'chkPrintPassword
        '
        Me.chkPrintPassword.AutoSize = True
        Me.chkPrintPassword.Location = New System.Drawing.Point(6, 25)
        Me.chkPrintPassword.Name = "chkPrintPassword"
        Me.chkPrintPassword.Size = New System.Drawing.Size(183, 22)
        Me.chkPrintPassword.TabIndex = 0
        Me.chkPrintPassword.Text = "Require Password to Print"
        Me.chkPrintPassword.UseVisualStyleBackColor = True
        '
        'grpHomePage
        '
        Me.grpHomePage.Controls.Add(Me.btnUseDefault)
        Me.grpHomePage.Controls.Add(Me.btnUseCurrent)
        Me.grpHomePage.Controls.Add(Me.cboHomePage)
        Me.grpHomePage.Location = New System.Drawing.Point(11, 11)
        Me.grpHomePage.Name = "grpHomePage"
        Me.grpHomePage.Size = New System.Drawing.Size(328, 92)
        Me.grpHomePage.TabIndex = 0
        Me.grpHomePage.TabStop = False
        Me.grpHomePage.Text = "Home Page"
        '
        'btnUseDefault
        '
        Me.btnUseDefault.Location = New System.Drawing.Point(215, 57)
        Me.btnUseDefault.Name = "btnUseDefault"
        Me.btnUseDefault.Size = New System.Drawing.Size(107, 25)
        Me.btnUseDefault.TabIndex = 2
        Me.btnUseDefault.Text = "Use Default"
        Me.btnUseDefault.UseVisualStyleBackColor = True
        '
        'btnUseCurrent
        '
        Me.btnUseCurrent.Location = New System.Drawing.Point(101, 57)
        Me.btnUseCurrent.Name = "btnUseCurrent"
        Me.btnUseCurrent.Size = New System.Drawing.Size(108, 25)
        Me.btnUseCurrent.TabIndex = 1
        Me.btnUseCurrent.Text = "Use Current"
        Me.btnUseCurrent.UseVisualStyleBackColor = True
        '
        'cboHomePage
        '
        Me.cboHomePage.FormattingEnabled = True
        Me.cboHomePage.Location = New System.Drawing.Point(13, 25)
        Me.cboHomePage.MaxLength = 255
        Me.cboHomePage.Name = "cboHomePage"
        Me.cboHomePage.Size = New System.Drawing.Size(309, 26)
        Me.cboHomePage.TabIndex = 0
        Me.cboHomePage.Text = "http://www.funschool.com"
        '
        'tabOptions
        '
        Me.tabOptions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabOptions.Controls.Add(Me.pgGeneral)
        Me.tabOptions.Controls.Add(Me.pgFavorites)
        Me.tabOptions.Controls.Add(Me.pgSecurity)
        Me.tabOptions.Controls.Add(Me.pgAllowedSites)
        Me.tabOptions.Controls.Add(Me.pgAbout)
        Me.tabOptions.Location = New System.Drawing.Point(12, 12)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.SelectedIndex = 0
        Me.tabOptions.Size = New System.Drawing.Size(358, 335)
        Me.tabOptions.TabIndex = 0
        '
        'pgAbout
        '
        Me.pgAbout.Controls.Add(Me.lnkDonate)
        Me.pgAbout.Controls.Add(Me.lblDonate)
        Me.pgAbout.Controls.Add(Me.lnkWeb)
        Me.pgAbout.Controls.Add(Me.Label1)
        Me.pgAbout.Controls.Add(Me.PictureBox2)
        Me.pgAbout.Controls.Add(Me.lblCopyright)
        Me.pgAbout.Controls.Add(Me.lblVersion)
        Me.pgAbout.Controls.Add(Me.lblApp)
        Me.pgAbout.Controls.Add(Me.PictureBox1)
        Me.pgAbout.Location = New System.Drawing.Point(4, 27)
        Me.pgAbout.Name = "pgAbout"
        Me.pgAbout.Padding = New System.Windows.Forms.Padding(8)
        Me.pgAbout.Size = New System.Drawing.Size(350, 304)
        Me.pgAbout.TabIndex = 5
        Me.pgAbout.Text = "About"
        Me.pgAbout.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(76, 112)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(263, 18)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Contoso Labs"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.IMG_VELVOVO
        Me.PictureBox2.Location = New System.Drawing.Point(14, 112)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(47, 48)
        Me.PictureBox2.TabIndex = 21
        Me.PictureBox2.TabStop = False
        '
        'lblCopyright
        '
        Me.lblCopyright.Location = New System.Drawing.Point(106, 61)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(233, 36)
        Me.lblCopyright.TabIndex = 17
        Me.lblCopyright.Text = "Copyright © 2007-2009" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "All Rights Reserved."
        '
        'lblVersion
        '
        Me.lblVersion.Location = New System.Drawing.Point(106, 29)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(233, 18)
        Me.lblVersion.TabIndex = 16
        Me.lblVersion.Text = "Version 1.0"
        '
        'lblApp
        '
        Me.lblApp.Location = New System.Drawing.Point(106, 11)
        Me.lblApp.Name = "lblApp"
        Me.lblApp.Size = New System.Drawing.Size(233, 18)
        Me.lblApp.TabIndex = 15
        Me.lblApp.Text = "Little Explorer"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(11, 11)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(89, 86)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 14
        Me.PictureBox1.TabStop = False
        '
        'lnkWeb
        '
        Me.lnkWeb.Location = New System.Drawing.Point(76, 130)
        Me.lnkWeb.Name = "lnkWeb"
        Me.lnkWeb.Size = New System.Drawing.Size(263, 18)
        Me.lnkWeb.TabIndex = 24
        Me.lnkWeb.TabStop = True
        Me.lnkWeb.Text = "http://contoso.example"
        '
        'lblDonate
        '
        Me.lblDonate.Location = New System.Drawing.Point(11, 180)
        Me.lblDonate.Name = "lblDonate"
        Me.lblDonate.Size = New System.Drawing.Size(328, 81)
        Me.lblDonate.TabIndex = 26
        Me.lblDonate.Text = "Little Explorer is free for non-commerical use." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "If you enjoy using it, p" & _
            "lease consider a donation. We can continue to do more with your help."
        '
        'lnkDonate
        '
        Me.lnkDonate.Location = New System.Drawing.Point(11, 261)
        Me.lnkDonate.Name = "lnkDonate"
        Me.lnkDonate.Size = New System.Drawing.Size(328, 18)
        Me.lnkDonate.TabIndex = 27
        Me.lnkDonate.TabStop = True
        Me.lnkDonate.Text = "http://contoso.example/donate.aspx"
        '
        'frmOptions
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(382, 391)
        Me.Controls.Add(Me.tabOptions)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.pgAllowedSites.ResumeLayout(False)
        Me.pgAllowedSites.PerformLayout()
        Me.pgSecurity.ResumeLayout(False)
        Me.grpPassword.ResumeLayout(False)
        Me.grpLockDown.ResumeLayout(False)
        Me.grpLockDown.PerformLayout()
        Me.pgFavorites.ResumeLayout(False)
        Me.pgGeneral.ResumeLayout(False)
        Me.grpPrinting.ResumeLayout(False)
        Me.grpPrinting.PerformLayout()
        Me.grpHomePage.ResumeLayout(False)
        Me.tabOptions.ResumeLayout(False)
        Me.pgAbout.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pgAllowedSites As System.Windows.Forms.TabPage
    Friend WithEvents rdoUseAllowedSites As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAllowAllSites As System.Windows.Forms.RadioButton
    Friend WithEvents lblAllowSite As System.Windows.Forms.Label
    Friend WithEvents txtAllowSite As System.Windows.Forms.TextBox
    Friend WithEvents btnRemoveAllowedSite As System.Windows.Forms.Button
    Friend WithEvents lblAllowedSites As System.Windows.Forms.Label
    Friend WithEvents btnAddAllowedSite As System.Windows.Forms.Button
    Friend WithEvents pgSecurity As System.Windows.Forms.TabPage
    Friend WithEvents grpPassword As System.Windows.Forms.GroupBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents btnChangePassword As System.Windows.Forms.Button
    Friend WithEvents grpLockDown As System.Windows.Forms.GroupBox
    Friend WithEvents lblLockDown As System.Windows.Forms.Label
    Friend WithEvents chkLockDown As System.Windows.Forms.CheckBox
    Friend WithEvents pgFavorites As System.Windows.Forms.TabPage
    Friend WithEvents btnDeleteFavorite As System.Windows.Forms.Button
    Friend WithEvents btnEditFavorite As System.Windows.Forms.Button
    Friend WithEvents btnAddFavorite As System.Windows.Forms.Button
    Friend WithEvents pgGeneral As System.Windows.Forms.TabPage
    Friend WithEvents grpPrinting As System.Windows.Forms.GroupBox
    Friend WithEvents lblPrintingNote As System.Windows.Forms.Label
    Friend WithEvents chkPrintPassword As System.Windows.Forms.CheckBox
    Friend WithEvents grpHomePage As System.Windows.Forms.GroupBox
    Friend WithEvents btnUseDefault As System.Windows.Forms.Button
    Friend WithEvents btnUseCurrent As System.Windows.Forms.Button
    Friend WithEvents cboHomePage As System.Windows.Forms.ComboBox
    Friend WithEvents tabOptions As System.Windows.Forms.TabControl
    Friend WithEvents imglstFavorites As System.Windows.Forms.ImageList
    Friend WithEvents lvwAllowedSites As System.Windows.Forms.ListView
    Friend WithEvents colSite As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwFavorites As System.Windows.Forms.ListView
    Friend WithEvents colFavoriteName As System.Windows.Forms.ColumnHeader
    Friend WithEvents pgAbout As System.Windows.Forms.TabPage
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblApp As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lnkWeb As System.Windows.Forms.LinkLabel
    Friend WithEvents lblDonate As System.Windows.Forms.Label
    Friend WithEvents lnkDonate As System.Windows.Forms.LinkLabel
End Class
