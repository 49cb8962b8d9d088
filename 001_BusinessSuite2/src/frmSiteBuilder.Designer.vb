<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSiteBuilder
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSiteBuilder))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tbcMain = New System.Windows.Forms.TabControl
        Me.tabStyle = New System.Windows.Forms.TabPage
        Me.nmrPageHeight = New System.Windows.Forms.NumericUpDown
        Me.btnDeleteAllPage = New System.Windows.Forms.Button
        Me.grpLogo = New System.Windows.Forms.GroupBox
        Me.btnGetLogo = New System.Windows.Forms.Button
        Me.radLogoFrFile = New System.Windows.Forms.RadioButton
        Me.Label12 = New System.Windows.Forms.Label
        Me.radLogoFrDB = New System.Windows.Forms.RadioButton
        Me.Label11 = New System.Windows.Forms.Label
        Me.nmrLogoWidth = New System.Windows.Forms.NumericUpDown
        Me.nmrLogoTextSize = New System.Windows.Forms.NumericUpDown
        Me.Label10 = New System.Windows.Forms.Label
        Me.nmrMenuSize = New System.Windows.Forms.NumericUpDown
        Me.btnMenuColor = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtMenuColor = New System.Windows.Forms.TextBox
        Me.btnMenuBGColor = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtMenuBGColor = New System.Windows.Forms.TextBox
        Me.btnPageBGColor = New System.Windows.Forms.Button
        Me.btnScreenBGColor = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.nmrPageWidth = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtPageBGColor = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.nmrContentSize = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtScreenBGColor = New System.Windows.Forms.TextBox
        Me.nmrH2Size = New System.Windows.Forms.NumericUpDown
        Me.nmrH1Size = New System.Windows.Forms.NumericUpDown
        Me.wsfWebSafeFont = New RalleTro.WebSafeFont
        Me.tabHome = New System.Windows.Forms.TabPage
        Me.sctHome = New System.Windows.Forms.SplitContainer
        Me.chkShowHomeImage1 = New System.Windows.Forms.CheckBox
        Me.btnHomeImage1 = New System.Windows.Forms.Button
        Me.nmrHomeImage1Width = New System.Windows.Forms.NumericUpDown
        Me.txtHomeTopic1 = New System.Windows.Forms.TextBox
        Me.txtHomeContent1 = New System.Windows.Forms.TextBox
        Me.chkShowHomeImage2 = New System.Windows.Forms.CheckBox
        Me.btnHomeImage2 = New System.Windows.Forms.Button
        Me.nmrHomeImage2Width = New System.Windows.Forms.NumericUpDown
        Me.txtHomeContent2 = New System.Windows.Forms.TextBox
        Me.txtHomeTopic2 = New System.Windows.Forms.TextBox
        Me.txtHomeTitle = New System.Windows.Forms.TextBox
        Me.txtCopyright = New System.Windows.Forms.TextBox
        Me.tabProduct = New System.Windows.Forms.TabPage
        Me.chkShowFeature = New System.Windows.Forms.CheckBox
        Me.chkShowPrice = New System.Windows.Forms.CheckBox
        Me.chkShowSpecification = New System.Windows.Forms.CheckBox
        Me.nmrProductMaxColumn = New System.Windows.Forms.NumericUpDown
        Me.chkIncludeProduct = New System.Windows.Forms.CheckBox
        Me.btnAddAllProduct = New System.Windows.Forms.Button
        Me.btnDeleteAllProduct = New System.Windows.Forms.Button
        Me.txtProductNote = New System.Windows.Forms.TextBox
        Me.txtProductTitle = New System.Windows.Forms.TextBox
        Me.dgvProductPage = New BusinessSuite2.dgvProductPage
        Me.tabAboutUs = New System.Windows.Forms.TabPage
        Me.chkIncludeAbout = New System.Windows.Forms.CheckBox
        Me.sctAbout = New System.Windows.Forms.SplitContainer
        Me.chkShowAboutImage1 = New System.Windows.Forms.CheckBox
        Me.btnAboutImage1 = New System.Windows.Forms.Button
        Me.txtAboutContent1 = New System.Windows.Forms.TextBox
        Me.txtAboutTopic1 = New System.Windows.Forms.TextBox
        Me.nmrAboutImage1Width = New System.Windows.Forms.NumericUpDown
        Me.txtAboutContent2 = New System.Windows.Forms.TextBox
        Me.txtAboutTopic2 = New System.Windows.Forms.TextBox
        Me.chkShowAboutImage2 = New System.Windows.Forms.CheckBox
        Me.btnAboutImage2 = New System.Windows.Forms.Button
        Me.nmrAboutImage2Width = New System.Windows.Forms.NumericUpDown
        Me.txtAboutTitle = New System.Windows.Forms.TextBox
        Me.tabContactUs = New System.Windows.Forms.TabPage
        Me.chkIncludeContactUs = New System.Windows.Forms.CheckBox
        Me.txtContactUsTitle = New System.Windows.Forms.TextBox
        Me.txtContactAddress = New System.Windows.Forms.TextBox
        Me.txtContactUsNote = New System.Windows.Forms.TextBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.webPreview = New System.Windows.Forms.WebBrowser
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnPreview = New System.Windows.Forms.Button
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.btnBuild = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.sctMain = New System.Windows.Forms.SplitContainer
        Me.tbcMain.SuspendLayout()
        Me.tabStyle.SuspendLayout()
        CType(Me.nmrPageHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLogo.SuspendLayout()
        CType(Me.nmrLogoWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nmrLogoTextSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nmrMenuSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nmrPageWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nmrContentSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nmrH2Size, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nmrH1Size, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabHome.SuspendLayout()
        CType(Me.sctHome, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.sctHome.Panel1.SuspendLayout()
        Me.sctHome.Panel2.SuspendLayout()
        Me.sctHome.SuspendLayout()
        CType(Me.nmrHomeImage1Width, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nmrHomeImage2Width, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabProduct.SuspendLayout()
        CType(Me.nmrProductMaxColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvProductPage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabAboutUs.SuspendLayout()
        CType(Me.sctAbout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.sctAbout.Panel1.SuspendLayout()
        Me.sctAbout.Panel2.SuspendLayout()
        Me.sctAbout.SuspendLayout()
        CType(Me.nmrAboutImage1Width, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nmrAboutImage2Width, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabContactUs.SuspendLayout()
        CType(Me.sctMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.sctMain.Panel1.SuspendLayout()
        Me.sctMain.Panel2.SuspendLayout()
        Me.sctMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbcMain
        '
        Me.tbcMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tbcMain.Controls.Add(Me.tabStyle)
        Me.tbcMain.Controls.Add(Me.tabHome)
        Me.tbcMain.Controls.Add(Me.tabProduct)
        Me.tbcMain.Controls.Add(Me.tabAboutUs)
        Me.tbcMain.Controls.Add(Me.tabContactUs)
        Me.tbcMain.Location = New System.Drawing.Point(0, 3)
        Me.tbcMain.Name = "tbcMain"
        Me.tbcMain.SelectedIndex = 0
        Me.tbcMain.Size = New System.Drawing.Size(357, 438)
        Me.tbcMain.TabIndex = 0
        '
        'tabStyle
        '
        Me.tabStyle.BackColor = System.Drawing.SystemColors.Control
        Me.tabStyle.Controls.Add(Me.nmrPageHeight)
        Me.tabStyle.Controls.Add(Me.btnDeleteAllPage)
        Me.tabStyle.Controls.Add(Me.grpLogo)
        Me.tabStyle.Controls.Add(Me.Label10)
        Me.tabStyle.Controls.Add(Me.nmrMenuSize)
        Me.tabStyle.Controls.Add(Me.btnMenuColor)
        Me.tabStyle.Controls.Add(Me.Label9)
        Me.tabStyle.Controls.Add(Me.txtMenuColor)
        Me.tabStyle.Controls.Add(Me.btnMenuBGColor)
        Me.tabStyle.Controls.Add(Me.Label8)
        Me.tabStyle.Controls.Add(Me.txtMenuBGColor)
        Me.tabStyle.Controls.Add(Me.btnPageBGColor)
        Me.tabStyle.Controls.Add(Me.btnScreenBGColor)
        Me.tabStyle.Controls.Add(Me.Label7)
        Me.tabStyle.Controls.Add(Me.nmrPageWidth)
        Me.tabStyle.Controls.Add(Me.Label6)
        Me.tabStyle.Controls.Add(Me.Label5)
        Me.tabStyle.Controls.Add(Me.txtPageBGColor)
        Me.tabStyle.Controls.Add(Me.Label4)
        Me.tabStyle.Controls.Add(Me.nmrContentSize)
        Me.tabStyle.Controls.Add(Me.Label3)
        Me.tabStyle.Controls.Add(Me.Label2)
        Me.tabStyle.Controls.Add(Me.Label1)
        Me.tabStyle.Controls.Add(Me.txtScreenBGColor)
        Me.tabStyle.Controls.Add(Me.nmrH2Size)
        Me.tabStyle.Controls.Add(Me.nmrH1Size)
        Me.tabStyle.Controls.Add(Me.wsfWebSafeFont)
        Me.tabStyle.Location = New System.Drawing.Point(4, 22)
        Me.tabStyle.Name = "tabStyle"
        Me.tabStyle.Padding = New System.Windows.Forms.Padding(3)
        Me.tabStyle.Size = New System.Drawing.Size(349, 412)
        Me.tabStyle.TabIndex = 0
        Me.tabStyle.Text = "Style"
        '
        'nmrPageHeight
        '
        Me.nmrPageHeight.Increment = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nmrPageHeight.Location = New System.Drawing.Point(287, 311)
        Me.nmrPageHeight.Maximum = New Decimal(New Integer() {1600, 0, 0, 0})
        Me.nmrPageHeight.Minimum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.nmrPageHeight.Name = "nmrPageHeight"
        Me.nmrPageHeight.Size = New System.Drawing.Size(52, 20)
        Me.nmrPageHeight.TabIndex = 15
        Me.nmrPageHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nmrPageHeight.Value = New Decimal(New Integer() {800, 0, 0, 0})
        '
        'btnDeleteAllPage
        '
        Me.btnDeleteAllPage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteAllPage.Location = New System.Drawing.Point(11, 249)
        Me.btnDeleteAllPage.Name = "btnDeleteAllPage"
        Me.btnDeleteAllPage.Size = New System.Drawing.Size(75, 23)
        Me.btnDeleteAllPage.TabIndex = 13
        Me.btnDeleteAllPage.Text = "Delete All"
        Me.btnDeleteAllPage.UseVisualStyleBackColor = True
        '
        'grpLogo
        '
        Me.grpLogo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpLogo.Controls.Add(Me.btnGetLogo)
        Me.grpLogo.Controls.Add(Me.radLogoFrFile)
        Me.grpLogo.Controls.Add(Me.Label12)
        Me.grpLogo.Controls.Add(Me.radLogoFrDB)
        Me.grpLogo.Controls.Add(Me.Label11)
        Me.grpLogo.Controls.Add(Me.nmrLogoWidth)
        Me.grpLogo.Controls.Add(Me.nmrLogoTextSize)
        Me.grpLogo.Location = New System.Drawing.Point(1, 337)
        Me.grpLogo.Name = "grpLogo"
        Me.grpLogo.Size = New System.Drawing.Size(345, 72)
        Me.grpLogo.TabIndex = 16
        Me.grpLogo.TabStop = False
        Me.grpLogo.Text = "Logo"
        '
        'btnGetLogo
        '
        Me.btnGetLogo.Location = New System.Drawing.Point(93, 43)
        Me.btnGetLogo.Name = "btnGetLogo"
        Me.btnGetLogo.Size = New System.Drawing.Size(75, 23)
        Me.btnGetLogo.TabIndex = 2
        Me.btnGetLogo.Text = "Get Logo"
        Me.btnGetLogo.UseVisualStyleBackColor = True
        '
        'radLogoFrFile
        '
        Me.radLogoFrFile.AutoSize = True
        Me.radLogoFrFile.Location = New System.Drawing.Point(3, 49)
        Me.radLogoFrFile.Name = "radLogoFrFile"
        Me.radLogoFrFile.Size = New System.Drawing.Size(41, 17)
        Me.radLogoFrFile.TabIndex = 1
        Me.radLogoFrFile.Text = "File"
        Me.radLogoFrFile.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(198, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(82, 13)
        Me.Label12.TabIndex = 49
        Me.Label12.Text = "Width (0 actual)"
        '
        'radLogoFrDB
        '
        Me.radLogoFrDB.AutoSize = True
        Me.radLogoFrDB.Checked = True
        Me.radLogoFrDB.Location = New System.Drawing.Point(3, 26)
        Me.radLogoFrDB.Name = "radLogoFrDB"
        Me.radLogoFrDB.Size = New System.Drawing.Size(71, 17)
        Me.radLogoFrDB.TabIndex = 0
        Me.radLogoFrDB.TabStop = True
        Me.radLogoFrDB.Text = "Database"
        Me.radLogoFrDB.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(198, 26)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(78, 13)
        Me.Label11.TabIndex = 47
        Me.Label11.Text = "Logo Text Size"
        '
        'nmrLogoWidth
        '
        Me.nmrLogoWidth.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nmrLogoWidth.Increment = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nmrLogoWidth.Location = New System.Drawing.Point(286, 46)
        Me.nmrLogoWidth.Maximum = New Decimal(New Integer() {1920, 0, 0, 0})
        Me.nmrLogoWidth.Name = "nmrLogoWidth"
        Me.nmrLogoWidth.Size = New System.Drawing.Size(52, 20)
        Me.nmrLogoWidth.TabIndex = 4
        Me.nmrLogoWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'nmrLogoTextSize
        '
        Me.nmrLogoTextSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nmrLogoTextSize.Location = New System.Drawing.Point(286, 20)
        Me.nmrLogoTextSize.Maximum = New Decimal(New Integer() {48, 0, 0, 0})
        Me.nmrLogoTextSize.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.nmrLogoTextSize.Name = "nmrLogoTextSize"
        Me.nmrLogoTextSize.Size = New System.Drawing.Size(52, 20)
        Me.nmrLogoTextSize.TabIndex = 3
        Me.nmrLogoTextSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nmrLogoTextSize.Value = New Decimal(New Integer() {36, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(5, 61)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(81, 13)
        Me.Label10.TabIndex = 42
        Me.Label10.Text = "Menu Font Size"
        '
        'nmrMenuSize
        '
        Me.nmrMenuSize.Location = New System.Drawing.Point(292, 59)
        Me.nmrMenuSize.Maximum = New Decimal(New Integer() {48, 0, 0, 0})
        Me.nmrMenuSize.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.nmrMenuSize.Name = "nmrMenuSize"
        Me.nmrMenuSize.Size = New System.Drawing.Size(52, 20)
        Me.nmrMenuSize.TabIndex = 2
        Me.nmrMenuSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nmrMenuSize.Value = New Decimal(New Integer() {14, 0, 0, 0})
        '
        'btnMenuColor
        '
        Me.btnMenuColor.Location = New System.Drawing.Point(320, 228)
        Me.btnMenuColor.Name = "btnMenuColor"
        Me.btnMenuColor.Size = New System.Drawing.Size(24, 23)
        Me.btnMenuColor.TabIndex = 12
        Me.btnMenuColor.Text = "..."
        Me.btnMenuColor.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 233)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(61, 13)
        Me.Label9.TabIndex = 39
        Me.Label9.Text = "Menu Color"
        '
        'txtMenuColor
        '
        Me.txtMenuColor.Location = New System.Drawing.Point(214, 230)
        Me.txtMenuColor.MaxLength = 100
        Me.txtMenuColor.Name = "txtMenuColor"
        Me.txtMenuColor.Size = New System.Drawing.Size(100, 20)
        Me.txtMenuColor.TabIndex = 11
        Me.txtMenuColor.Text = "White"
        '
        'btnMenuBGColor
        '
        Me.btnMenuBGColor.Location = New System.Drawing.Point(320, 202)
        Me.btnMenuBGColor.Name = "btnMenuBGColor"
        Me.btnMenuBGColor.Size = New System.Drawing.Size(24, 23)
        Me.btnMenuBGColor.TabIndex = 10
        Me.btnMenuBGColor.Text = "..."
        Me.btnMenuBGColor.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 207)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(122, 13)
        Me.Label8.TabIndex = 36
        Me.Label8.Text = "Menu Background Color"
        '
        'txtMenuBGColor
        '
        Me.txtMenuBGColor.Location = New System.Drawing.Point(214, 204)
        Me.txtMenuBGColor.MaxLength = 100
        Me.txtMenuBGColor.Name = "txtMenuBGColor"
        Me.txtMenuBGColor.Size = New System.Drawing.Size(100, 20)
        Me.txtMenuBGColor.TabIndex = 9
        Me.txtMenuBGColor.Text = "Blue"
        '
        'btnPageBGColor
        '
        Me.btnPageBGColor.Location = New System.Drawing.Point(320, 176)
        Me.btnPageBGColor.Name = "btnPageBGColor"
        Me.btnPageBGColor.Size = New System.Drawing.Size(24, 23)
        Me.btnPageBGColor.TabIndex = 8
        Me.btnPageBGColor.Text = "..."
        Me.btnPageBGColor.UseVisualStyleBackColor = True
        '
        'btnScreenBGColor
        '
        Me.btnScreenBGColor.Location = New System.Drawing.Point(320, 149)
        Me.btnScreenBGColor.Name = "btnScreenBGColor"
        Me.btnScreenBGColor.Size = New System.Drawing.Size(24, 23)
        Me.btnScreenBGColor.TabIndex = 6
        Me.btnScreenBGColor.Text = "..."
        Me.btnScreenBGColor.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 299)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(107, 13)
        Me.Label7.TabIndex = 31
        Me.Label7.Text = "Page Minimum Width"
        '
        'nmrPageWidth
        '
        Me.nmrPageWidth.Increment = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nmrPageWidth.Location = New System.Drawing.Point(168, 311)
        Me.nmrPageWidth.Maximum = New Decimal(New Integer() {1920, 0, 0, 0})
        Me.nmrPageWidth.Minimum = New Decimal(New Integer() {480, 0, 0, 0})
        Me.nmrPageWidth.Name = "nmrPageWidth"
        Me.nmrPageWidth.Size = New System.Drawing.Size(52, 20)
        Me.nmrPageWidth.TabIndex = 14
        Me.nmrPageWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nmrPageWidth.Value = New Decimal(New Integer() {960, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 181)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(120, 13)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Page Background Color"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 155)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(129, 13)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "Screen Background Color"
        '
        'txtPageBGColor
        '
        Me.txtPageBGColor.Location = New System.Drawing.Point(214, 178)
        Me.txtPageBGColor.MaxLength = 100
        Me.txtPageBGColor.Name = "txtPageBGColor"
        Me.txtPageBGColor.Size = New System.Drawing.Size(100, 20)
        Me.txtPageBGColor.TabIndex = 7
        Me.txtPageBGColor.Text = "White"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 113)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(91, 13)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "Content Font Size"
        '
        'nmrContentSize
        '
        Me.nmrContentSize.Location = New System.Drawing.Point(292, 111)
        Me.nmrContentSize.Maximum = New Decimal(New Integer() {48, 0, 0, 0})
        Me.nmrContentSize.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.nmrContentSize.Name = "nmrContentSize"
        Me.nmrContentSize.Size = New System.Drawing.Size(52, 20)
        Me.nmrContentSize.TabIndex = 4
        Me.nmrContentSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nmrContentSize.Value = New Decimal(New Integer() {12, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 13)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Subject Font Size"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 13)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Title Font Size"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Font Family"
        '
        'txtScreenBGColor
        '
        Me.txtScreenBGColor.Location = New System.Drawing.Point(214, 152)
        Me.txtScreenBGColor.MaxLength = 100
        Me.txtScreenBGColor.Name = "txtScreenBGColor"
        Me.txtScreenBGColor.Size = New System.Drawing.Size(100, 20)
        Me.txtScreenBGColor.TabIndex = 5
        Me.txtScreenBGColor.Text = "ButtonFace"
        '
        'nmrH2Size
        '
        Me.nmrH2Size.Location = New System.Drawing.Point(292, 85)
        Me.nmrH2Size.Maximum = New Decimal(New Integer() {48, 0, 0, 0})
        Me.nmrH2Size.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.nmrH2Size.Name = "nmrH2Size"
        Me.nmrH2Size.Size = New System.Drawing.Size(52, 20)
        Me.nmrH2Size.TabIndex = 3
        Me.nmrH2Size.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nmrH2Size.Value = New Decimal(New Integer() {14, 0, 0, 0})
        '
        'nmrH1Size
        '
        Me.nmrH1Size.Location = New System.Drawing.Point(292, 33)
        Me.nmrH1Size.Maximum = New Decimal(New Integer() {48, 0, 0, 0})
        Me.nmrH1Size.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.nmrH1Size.Name = "nmrH1Size"
        Me.nmrH1Size.Size = New System.Drawing.Size(52, 20)
        Me.nmrH1Size.TabIndex = 1
        Me.nmrH1Size.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nmrH1Size.Value = New Decimal(New Integer() {24, 0, 0, 0})
        '
        'wsfWebSafeFont
        '
        Me.wsfWebSafeFont.AllowEdit = False
        Me.wsfWebSafeFont.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wsfWebSafeFont.ForeColor = System.Drawing.Color.Blue
        Me.wsfWebSafeFont.FormattingEnabled = True
        Me.wsfWebSafeFont.Location = New System.Drawing.Point(68, 6)
        Me.wsfWebSafeFont.Name = "wsfWebSafeFont"
        Me.wsfWebSafeFont.Size = New System.Drawing.Size(274, 21)
        Me.wsfWebSafeFont.TabIndex = 0
        '
        'tabHome
        '
        Me.tabHome.BackColor = System.Drawing.SystemColors.Control
        Me.tabHome.Controls.Add(Me.sctHome)
        Me.tabHome.Controls.Add(Me.txtHomeTitle)
        Me.tabHome.Controls.Add(Me.txtCopyright)
        Me.tabHome.Location = New System.Drawing.Point(4, 22)
        Me.tabHome.Name = "tabHome"
        Me.tabHome.Size = New System.Drawing.Size(349, 412)
        Me.tabHome.TabIndex = 3
        Me.tabHome.Text = "Home"
        '
        'sctHome
        '
        Me.sctHome.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sctHome.Location = New System.Drawing.Point(3, 29)
        Me.sctHome.Name = "sctHome"
        Me.sctHome.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'sctHome.Panel1
        '
        Me.sctHome.Panel1.Controls.Add(Me.chkShowHomeImage1)
        Me.sctHome.Panel1.Controls.Add(Me.btnHomeImage1)
        Me.sctHome.Panel1.Controls.Add(Me.nmrHomeImage1Width)
        Me.sctHome.Panel1.Controls.Add(Me.txtHomeTopic1)
        Me.sctHome.Panel1.Controls.Add(Me.txtHomeContent1)
        '
        'sctHome.Panel2
        '
        Me.sctHome.Panel2.Controls.Add(Me.chkShowHomeImage2)
        Me.sctHome.Panel2.Controls.Add(Me.btnHomeImage2)
        Me.sctHome.Panel2.Controls.Add(Me.nmrHomeImage2Width)
        Me.sctHome.Panel2.Controls.Add(Me.txtHomeContent2)
        Me.sctHome.Panel2.Controls.Add(Me.txtHomeTopic2)
        Me.sctHome.Size = New System.Drawing.Size(343, 354)
        Me.sctHome.SplitterDistance = 177
        Me.sctHome.TabIndex = 45
        '
        'chkShowHomeImage1
        '
        Me.chkShowHomeImage1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkShowHomeImage1.AutoSize = True
        Me.chkShowHomeImage1.Location = New System.Drawing.Point(3, 157)
        Me.chkShowHomeImage1.Name = "chkShowHomeImage1"
        Me.chkShowHomeImage1.Size = New System.Drawing.Size(85, 17)
        Me.chkShowHomeImage1.TabIndex = 2
        Me.chkShowHomeImage1.Text = "Show Image"
        Me.chkShowHomeImage1.UseVisualStyleBackColor = True
        '
        'btnHomeImage1
        '
        Me.btnHomeImage1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHomeImage1.Location = New System.Drawing.Point(250, 151)
        Me.btnHomeImage1.Name = "btnHomeImage1"
        Me.btnHomeImage1.Size = New System.Drawing.Size(90, 23)
        Me.btnHomeImage1.TabIndex = 4
        Me.btnHomeImage1.Text = "Import Image"
        Me.btnHomeImage1.UseVisualStyleBackColor = True
        '
        'nmrHomeImage1Width
        '
        Me.nmrHomeImage1Width.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nmrHomeImage1Width.Increment = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nmrHomeImage1Width.Location = New System.Drawing.Point(192, 154)
        Me.nmrHomeImage1Width.Maximum = New Decimal(New Integer() {1200, 0, 0, 0})
        Me.nmrHomeImage1Width.Minimum = New Decimal(New Integer() {240, 0, 0, 0})
        Me.nmrHomeImage1Width.Name = "nmrHomeImage1Width"
        Me.nmrHomeImage1Width.Size = New System.Drawing.Size(52, 20)
        Me.nmrHomeImage1Width.TabIndex = 3
        Me.nmrHomeImage1Width.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nmrHomeImage1Width.Value = New Decimal(New Integer() {480, 0, 0, 0})
        '
        'txtHomeTopic1
        '
        Me.txtHomeTopic1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHomeTopic1.Location = New System.Drawing.Point(3, 3)
        Me.txtHomeTopic1.MaxLength = 4000
        Me.txtHomeTopic1.Name = "txtHomeTopic1"
        Me.txtHomeTopic1.Size = New System.Drawing.Size(337, 20)
        Me.txtHomeTopic1.TabIndex = 0
        Me.txtHomeTopic1.Text = "Home Topic 1"
        '
        'txtHomeContent1
        '
        Me.txtHomeContent1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHomeContent1.Location = New System.Drawing.Point(3, 29)
        Me.txtHomeContent1.MaxLength = 4000
        Me.txtHomeContent1.Multiline = True
        Me.txtHomeContent1.Name = "txtHomeContent1"
        Me.txtHomeContent1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHomeContent1.Size = New System.Drawing.Size(337, 116)
        Me.txtHomeContent1.TabIndex = 1
        Me.txtHomeContent1.Text = "Home Content 1"
        '
        'chkShowHomeImage2
        '
        Me.chkShowHomeImage2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkShowHomeImage2.AutoSize = True
        Me.chkShowHomeImage2.Location = New System.Drawing.Point(3, 150)
        Me.chkShowHomeImage2.Name = "chkShowHomeImage2"
        Me.chkShowHomeImage2.Size = New System.Drawing.Size(85, 17)
        Me.chkShowHomeImage2.TabIndex = 2
        Me.chkShowHomeImage2.Text = "Show Image"
        Me.chkShowHomeImage2.UseVisualStyleBackColor = True
        '
        'btnHomeImage2
        '
        Me.btnHomeImage2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHomeImage2.Location = New System.Drawing.Point(250, 147)
        Me.btnHomeImage2.Name = "btnHomeImage2"
        Me.btnHomeImage2.Size = New System.Drawing.Size(90, 23)
        Me.btnHomeImage2.TabIndex = 4
        Me.btnHomeImage2.Text = "Import Image"
        Me.btnHomeImage2.UseVisualStyleBackColor = True
        '
        'nmrHomeImage2Width
        '
        Me.nmrHomeImage2Width.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nmrHomeImage2Width.Increment = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nmrHomeImage2Width.Location = New System.Drawing.Point(192, 150)
        Me.nmrHomeImage2Width.Maximum = New Decimal(New Integer() {1200, 0, 0, 0})
        Me.nmrHomeImage2Width.Minimum = New Decimal(New Integer() {240, 0, 0, 0})
        Me.nmrHomeImage2Width.Name = "nmrHomeImage2Width"
        Me.nmrHomeImage2Width.Size = New System.Drawing.Size(52, 20)
        Me.nmrHomeImage2Width.TabIndex = 3
        Me.nmrHomeImage2Width.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nmrHomeImage2Width.Value = New Decimal(New Integer() {480, 0, 0, 0})
        '
        'txtHomeContent2
        '
        Me.txtHomeContent2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHomeContent2.Location = New System.Drawing.Point(3, 25)
        Me.txtHomeContent2.MaxLength = 4000
        Me.txtHomeContent2.Multiline = True
        Me.txtHomeContent2.Name = "txtHomeContent2"
        Me.txtHomeContent2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHomeContent2.Size = New System.Drawing.Size(338, 116)
        Me.txtHomeContent2.TabIndex = 1
        Me.txtHomeContent2.Text = "Home Content 2"
        '
        'txtHomeTopic2
        '
        Me.txtHomeTopic2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHomeTopic2.Location = New System.Drawing.Point(3, 3)
        Me.txtHomeTopic2.MaxLength = 4000
        Me.txtHomeTopic2.Name = "txtHomeTopic2"
        Me.txtHomeTopic2.Size = New System.Drawing.Size(340, 20)
        Me.txtHomeTopic2.TabIndex = 0
        Me.txtHomeTopic2.Text = "Home Topic 2"
        '
        'txtHomeTitle
        '
        Me.txtHomeTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHomeTitle.Location = New System.Drawing.Point(6, 3)
        Me.txtHomeTitle.MaxLength = 4000
        Me.txtHomeTitle.Name = "txtHomeTitle"
        Me.txtHomeTitle.Size = New System.Drawing.Size(337, 20)
        Me.txtHomeTitle.TabIndex = 0
        Me.txtHomeTitle.Text = "Welcome to Sample Demo Homepage"
        '
        'txtCopyright
        '
        Me.txtCopyright.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCopyright.Location = New System.Drawing.Point(6, 389)
        Me.txtCopyright.MaxLength = 4000
        Me.txtCopyright.Name = "txtCopyright"
        Me.txtCopyright.Size = New System.Drawing.Size(337, 20)
        Me.txtCopyright.TabIndex = 1
        Me.txtCopyright.Text = "2013 Sample Software. All rights reserved."
        '
        'tabProduct
        '
        Me.tabProduct.BackColor = System.Drawing.SystemColors.Control
        Me.tabProduct.Controls.Add(Me.chkShowFeature)
        Me.tabProduct.Controls.Add(Me.chkShowPrice)
        Me.tabProduct.Controls.Add(Me.chkShowSpecification)
        Me.tabProduct.Controls.Add(Me.nmrProductMaxColumn)
        Me.tabProduct.Controls.Add(Me.chkIncludeProduct)
        Me.tabProduct.Controls.Add(Me.btnAddAllProduct)
        Me.tabProduct.Controls.Add(Me.btnDeleteAllProduct)
        Me.tabProduct.Controls.Add(Me.txtProductNote)
        Me.tabProduct.Controls.Add(Me.txtProductTitle)
        Me.tabProduct.Controls.Add(Me.dgvProductPage)
        Me.tabProduct.Location = New System.Drawing.Point(4, 22)
        Me.tabProduct.Name = "tabProduct"
        Me.tabProduct.Padding = New System.Windows.Forms.Padding(3)
        Me.tabProduct.Size = New System.Drawing.Size(349, 412)
        Me.tabProduct.TabIndex = 1
        Me.tabProduct.Text = "Product"
        '
        'chkShowFeature
        '
        Me.chkShowFeature.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkShowFeature.AutoSize = True
        Me.chkShowFeature.Location = New System.Drawing.Point(6, 314)
        Me.chkShowFeature.Name = "chkShowFeature"
        Me.chkShowFeature.Size = New System.Drawing.Size(92, 17)
        Me.chkShowFeature.TabIndex = 55
        Me.chkShowFeature.Text = "Show Feature"
        Me.chkShowFeature.UseVisualStyleBackColor = True
        '
        'chkShowPrice
        '
        Me.chkShowPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkShowPrice.AutoSize = True
        Me.chkShowPrice.Location = New System.Drawing.Point(6, 291)
        Me.chkShowPrice.Name = "chkShowPrice"
        Me.chkShowPrice.Size = New System.Drawing.Size(80, 17)
        Me.chkShowPrice.TabIndex = 54
        Me.chkShowPrice.Text = "Show Price"
        Me.chkShowPrice.UseVisualStyleBackColor = True
        '
        'chkShowSpecification
        '
        Me.chkShowSpecification.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkShowSpecification.AutoSize = True
        Me.chkShowSpecification.Location = New System.Drawing.Point(93, 291)
        Me.chkShowSpecification.Name = "chkShowSpecification"
        Me.chkShowSpecification.Size = New System.Drawing.Size(117, 17)
        Me.chkShowSpecification.TabIndex = 53
        Me.chkShowSpecification.Text = "Show Specification"
        Me.chkShowSpecification.UseVisualStyleBackColor = True
        '
        'nmrProductMaxColumn
        '
        Me.nmrProductMaxColumn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nmrProductMaxColumn.Location = New System.Drawing.Point(210, 311)
        Me.nmrProductMaxColumn.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nmrProductMaxColumn.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nmrProductMaxColumn.Name = "nmrProductMaxColumn"
        Me.nmrProductMaxColumn.Size = New System.Drawing.Size(52, 20)
        Me.nmrProductMaxColumn.TabIndex = 52
        Me.nmrProductMaxColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nmrProductMaxColumn.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'chkIncludeProduct
        '
        Me.chkIncludeProduct.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkIncludeProduct.AutoSize = True
        Me.chkIncludeProduct.Checked = True
        Me.chkIncludeProduct.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludeProduct.Location = New System.Drawing.Point(285, 8)
        Me.chkIncludeProduct.Name = "chkIncludeProduct"
        Me.chkIncludeProduct.Size = New System.Drawing.Size(61, 17)
        Me.chkIncludeProduct.TabIndex = 51
        Me.chkIncludeProduct.Text = "Include"
        Me.chkIncludeProduct.UseVisualStyleBackColor = True
        '
        'btnAddAllProduct
        '
        Me.btnAddAllProduct.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddAllProduct.Location = New System.Drawing.Point(268, 279)
        Me.btnAddAllProduct.Name = "btnAddAllProduct"
        Me.btnAddAllProduct.Size = New System.Drawing.Size(75, 23)
        Me.btnAddAllProduct.TabIndex = 47
        Me.btnAddAllProduct.Text = "Add All"
        Me.btnAddAllProduct.UseVisualStyleBackColor = True
        '
        'btnDeleteAllProduct
        '
        Me.btnDeleteAllProduct.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteAllProduct.Location = New System.Drawing.Point(268, 308)
        Me.btnDeleteAllProduct.Name = "btnDeleteAllProduct"
        Me.btnDeleteAllProduct.Size = New System.Drawing.Size(75, 23)
        Me.btnDeleteAllProduct.TabIndex = 46
        Me.btnDeleteAllProduct.Text = "Delete All"
        Me.btnDeleteAllProduct.UseVisualStyleBackColor = True
        '
        'txtProductNote
        '
        Me.txtProductNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProductNote.Location = New System.Drawing.Point(3, 337)
        Me.txtProductNote.MaxLength = 4000
        Me.txtProductNote.Multiline = True
        Me.txtProductNote.Name = "txtProductNote"
        Me.txtProductNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProductNote.Size = New System.Drawing.Size(343, 78)
        Me.txtProductNote.TabIndex = 5
        Me.txtProductNote.Text = "Price subject to change without notice."
        '
        'txtProductTitle
        '
        Me.txtProductTitle.Location = New System.Drawing.Point(3, 6)
        Me.txtProductTitle.MaxLength = 4000
        Me.txtProductTitle.Name = "txtProductTitle"
        Me.txtProductTitle.Size = New System.Drawing.Size(276, 20)
        Me.txtProductTitle.TabIndex = 4
        Me.txtProductTitle.Text = "Our Product"
        '
        'dgvProductPage
        '
        Me.dgvProductPage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvProductPage.AutoNumber = False
        Me.dgvProductPage.AvoidValidating = False
        Me.dgvProductPage.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProductPage.Location = New System.Drawing.Point(3, 32)
        Me.dgvProductPage.MaxRecord = CType(500, Short)
        Me.dgvProductPage.Name = "dgvProductPage"
        Me.dgvProductPage.PageNo = CType(1, Short)
        Me.dgvProductPage.QueryOnly = False
        Me.dgvProductPage.ShowColumn = BusinessSuite2.dgvProductPage.eGridStyle.Name
        Me.dgvProductPage.Size = New System.Drawing.Size(343, 241)
        Me.dgvProductPage.SortBy = BusinessSuite2.dgvProductPage.eSortOrder.Item
        Me.dgvProductPage.TabIndex = 6
        '
        'tabAboutUs
        '
        Me.tabAboutUs.BackColor = System.Drawing.SystemColors.Control
        Me.tabAboutUs.Controls.Add(Me.chkIncludeAbout)
        Me.tabAboutUs.Controls.Add(Me.sctAbout)
        Me.tabAboutUs.Controls.Add(Me.txtAboutTitle)
        Me.tabAboutUs.Location = New System.Drawing.Point(4, 22)
        Me.tabAboutUs.Name = "tabAboutUs"
        Me.tabAboutUs.Size = New System.Drawing.Size(349, 412)
        Me.tabAboutUs.TabIndex = 4
        Me.tabAboutUs.Text = "About Us"
        '
        'chkIncludeAbout
        '
        Me.chkIncludeAbout.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkIncludeAbout.AutoSize = True
        Me.chkIncludeAbout.Checked = True
        Me.chkIncludeAbout.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludeAbout.Location = New System.Drawing.Point(283, 5)
        Me.chkIncludeAbout.Name = "chkIncludeAbout"
        Me.chkIncludeAbout.Size = New System.Drawing.Size(61, 17)
        Me.chkIncludeAbout.TabIndex = 50
        Me.chkIncludeAbout.Text = "Include"
        Me.chkIncludeAbout.UseVisualStyleBackColor = True
        '
        'sctAbout
        '
        Me.sctAbout.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sctAbout.Location = New System.Drawing.Point(3, 29)
        Me.sctAbout.Name = "sctAbout"
        Me.sctAbout.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'sctAbout.Panel1
        '
        Me.sctAbout.Panel1.Controls.Add(Me.chkShowAboutImage1)
        Me.sctAbout.Panel1.Controls.Add(Me.btnAboutImage1)
        Me.sctAbout.Panel1.Controls.Add(Me.txtAboutContent1)
        Me.sctAbout.Panel1.Controls.Add(Me.txtAboutTopic1)
        Me.sctAbout.Panel1.Controls.Add(Me.nmrAboutImage1Width)
        '
        'sctAbout.Panel2
        '
        Me.sctAbout.Panel2.Controls.Add(Me.txtAboutContent2)
        Me.sctAbout.Panel2.Controls.Add(Me.txtAboutTopic2)
        Me.sctAbout.Panel2.Controls.Add(Me.chkShowAboutImage2)
        Me.sctAbout.Panel2.Controls.Add(Me.btnAboutImage2)
        Me.sctAbout.Panel2.Controls.Add(Me.nmrAboutImage2Width)
        Me.sctAbout.Size = New System.Drawing.Size(343, 383)
        Me.sctAbout.SplitterDistance = 190
        Me.sctAbout.TabIndex = 49
        '
        'chkShowAboutImage1
        '
        Me.chkShowAboutImage1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkShowAboutImage1.AutoSize = True
        Me.chkShowAboutImage1.Location = New System.Drawing.Point(3, 171)
        Me.chkShowAboutImage1.Name = "chkShowAboutImage1"
        Me.chkShowAboutImage1.Size = New System.Drawing.Size(85, 17)
        Me.chkShowAboutImage1.TabIndex = 50
        Me.chkShowAboutImage1.Text = "Show Image"
        Me.chkShowAboutImage1.UseVisualStyleBackColor = True
        '
        'btnAboutImage1
        '
        Me.btnAboutImage1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAboutImage1.Location = New System.Drawing.Point(250, 164)
        Me.btnAboutImage1.Name = "btnAboutImage1"
        Me.btnAboutImage1.Size = New System.Drawing.Size(90, 23)
        Me.btnAboutImage1.TabIndex = 46
        Me.btnAboutImage1.Text = "Import Image"
        Me.btnAboutImage1.UseVisualStyleBackColor = True
        '
        'txtAboutContent1
        '
        Me.txtAboutContent1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAboutContent1.Location = New System.Drawing.Point(3, 29)
        Me.txtAboutContent1.MaxLength = 4000
        Me.txtAboutContent1.Multiline = True
        Me.txtAboutContent1.Name = "txtAboutContent1"
        Me.txtAboutContent1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAboutContent1.Size = New System.Drawing.Size(337, 129)
        Me.txtAboutContent1.TabIndex = 45
        Me.txtAboutContent1.Text = resources.GetString("txtAboutContent1.Text")
        '
        'txtAboutTopic1
        '
        Me.txtAboutTopic1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAboutTopic1.Location = New System.Drawing.Point(3, 3)
        Me.txtAboutTopic1.MaxLength = 4000
        Me.txtAboutTopic1.Name = "txtAboutTopic1"
        Me.txtAboutTopic1.Size = New System.Drawing.Size(337, 20)
        Me.txtAboutTopic1.TabIndex = 44
        Me.txtAboutTopic1.Text = "Company Profile"
        '
        'nmrAboutImage1Width
        '
        Me.nmrAboutImage1Width.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nmrAboutImage1Width.Increment = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nmrAboutImage1Width.Location = New System.Drawing.Point(192, 167)
        Me.nmrAboutImage1Width.Maximum = New Decimal(New Integer() {1200, 0, 0, 0})
        Me.nmrAboutImage1Width.Minimum = New Decimal(New Integer() {240, 0, 0, 0})
        Me.nmrAboutImage1Width.Name = "nmrAboutImage1Width"
        Me.nmrAboutImage1Width.Size = New System.Drawing.Size(52, 20)
        Me.nmrAboutImage1Width.TabIndex = 48
        Me.nmrAboutImage1Width.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nmrAboutImage1Width.Value = New Decimal(New Integer() {480, 0, 0, 0})
        '
        'txtAboutContent2
        '
        Me.txtAboutContent2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAboutContent2.Location = New System.Drawing.Point(3, 29)
        Me.txtAboutContent2.MaxLength = 4000
        Me.txtAboutContent2.Multiline = True
        Me.txtAboutContent2.Name = "txtAboutContent2"
        Me.txtAboutContent2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAboutContent2.Size = New System.Drawing.Size(337, 131)
        Me.txtAboutContent2.TabIndex = 55
        Me.txtAboutContent2.Text = resources.GetString("txtAboutContent2.Text")
        '
        'txtAboutTopic2
        '
        Me.txtAboutTopic2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAboutTopic2.Location = New System.Drawing.Point(3, 3)
        Me.txtAboutTopic2.MaxLength = 4000
        Me.txtAboutTopic2.Name = "txtAboutTopic2"
        Me.txtAboutTopic2.Size = New System.Drawing.Size(337, 20)
        Me.txtAboutTopic2.TabIndex = 54
        Me.txtAboutTopic2.Text = "Our Branch"
        '
        'chkShowAboutImage2
        '
        Me.chkShowAboutImage2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkShowAboutImage2.AutoSize = True
        Me.chkShowAboutImage2.Location = New System.Drawing.Point(3, 170)
        Me.chkShowAboutImage2.Name = "chkShowAboutImage2"
        Me.chkShowAboutImage2.Size = New System.Drawing.Size(85, 17)
        Me.chkShowAboutImage2.TabIndex = 53
        Me.chkShowAboutImage2.Text = "Show Image"
        Me.chkShowAboutImage2.UseVisualStyleBackColor = True
        '
        'btnAboutImage2
        '
        Me.btnAboutImage2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAboutImage2.Location = New System.Drawing.Point(250, 163)
        Me.btnAboutImage2.Name = "btnAboutImage2"
        Me.btnAboutImage2.Size = New System.Drawing.Size(90, 23)
        Me.btnAboutImage2.TabIndex = 51
        Me.btnAboutImage2.Text = "Import Image"
        Me.btnAboutImage2.UseVisualStyleBackColor = True
        '
        'nmrAboutImage2Width
        '
        Me.nmrAboutImage2Width.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nmrAboutImage2Width.Increment = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nmrAboutImage2Width.Location = New System.Drawing.Point(192, 166)
        Me.nmrAboutImage2Width.Maximum = New Decimal(New Integer() {1200, 0, 0, 0})
        Me.nmrAboutImage2Width.Minimum = New Decimal(New Integer() {240, 0, 0, 0})
        Me.nmrAboutImage2Width.Name = "nmrAboutImage2Width"
        Me.nmrAboutImage2Width.Size = New System.Drawing.Size(52, 20)
        Me.nmrAboutImage2Width.TabIndex = 52
        Me.nmrAboutImage2Width.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nmrAboutImage2Width.Value = New Decimal(New Integer() {480, 0, 0, 0})
        '
        'txtAboutTitle
        '
        Me.txtAboutTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAboutTitle.Location = New System.Drawing.Point(6, 3)
        Me.txtAboutTitle.MaxLength = 4000
        Me.txtAboutTitle.Name = "txtAboutTitle"
        Me.txtAboutTitle.Size = New System.Drawing.Size(269, 20)
        Me.txtAboutTitle.TabIndex = 47
        Me.txtAboutTitle.Text = "About Us"
        '
        'tabContactUs
        '
        Me.tabContactUs.BackColor = System.Drawing.SystemColors.Control
        Me.tabContactUs.Controls.Add(Me.chkIncludeContactUs)
        Me.tabContactUs.Controls.Add(Me.txtContactUsTitle)
        Me.tabContactUs.Controls.Add(Me.txtContactAddress)
        Me.tabContactUs.Controls.Add(Me.txtContactUsNote)
        Me.tabContactUs.Location = New System.Drawing.Point(4, 22)
        Me.tabContactUs.Name = "tabContactUs"
        Me.tabContactUs.Size = New System.Drawing.Size(349, 412)
        Me.tabContactUs.TabIndex = 2
        Me.tabContactUs.Text = "Contact Us"
        '
        'chkIncludeContactUs
        '
        Me.chkIncludeContactUs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkIncludeContactUs.AutoSize = True
        Me.chkIncludeContactUs.Checked = True
        Me.chkIncludeContactUs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludeContactUs.Location = New System.Drawing.Point(283, 3)
        Me.chkIncludeContactUs.Name = "chkIncludeContactUs"
        Me.chkIncludeContactUs.Size = New System.Drawing.Size(61, 17)
        Me.chkIncludeContactUs.TabIndex = 51
        Me.chkIncludeContactUs.Text = "Include"
        Me.chkIncludeContactUs.UseVisualStyleBackColor = True
        '
        'txtContactUsTitle
        '
        Me.txtContactUsTitle.Location = New System.Drawing.Point(3, 26)
        Me.txtContactUsTitle.MaxLength = 4000
        Me.txtContactUsTitle.Name = "txtContactUsTitle"
        Me.txtContactUsTitle.Size = New System.Drawing.Size(341, 20)
        Me.txtContactUsTitle.TabIndex = 3
        Me.txtContactUsTitle.Text = "Contact Information"
        '
        'txtContactAddress
        '
        Me.txtContactAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtContactAddress.Location = New System.Drawing.Point(3, 225)
        Me.txtContactAddress.MaxLength = 4000
        Me.txtContactAddress.Multiline = True
        Me.txtContactAddress.Name = "txtContactAddress"
        Me.txtContactAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtContactAddress.Size = New System.Drawing.Size(343, 154)
        Me.txtContactAddress.TabIndex = 2
        Me.txtContactAddress.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtContactUsNote
        '
        Me.txtContactUsNote.Location = New System.Drawing.Point(3, 68)
        Me.txtContactUsNote.MaxLength = 4000
        Me.txtContactUsNote.Multiline = True
        Me.txtContactUsNote.Name = "txtContactUsNote"
        Me.txtContactUsNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtContactUsNote.Size = New System.Drawing.Size(345, 43)
        Me.txtContactUsNote.TabIndex = 0
        Me.txtContactUsNote.Text = "If you have any further question, please contact us, our contact information are" & _
            " as follow:-"
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(42, 443)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'webPreview
        '
        Me.webPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webPreview.Location = New System.Drawing.Point(0, 0)
        Me.webPreview.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webPreview.Name = "webPreview"
        Me.webPreview.ScriptErrorsSuppressed = True
        Me.webPreview.Size = New System.Drawing.Size(634, 474)
        Me.webPreview.TabIndex = 0
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Location = New System.Drawing.Point(285, 443)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "E&xit"
        '
        'btnPreview
        '
        Me.btnPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPreview.Location = New System.Drawing.Point(123, 443)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(75, 23)
        Me.btnPreview.TabIndex = 2
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'ColorDialog1
        '
        Me.ColorDialog1.ShowHelp = True
        Me.ColorDialog1.SolidColorOnly = True
        '
        'btnBuild
        '
        Me.btnBuild.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBuild.Location = New System.Drawing.Point(204, 443)
        Me.btnBuild.Name = "btnBuild"
        Me.btnBuild.Size = New System.Drawing.Size(75, 23)
        Me.btnBuild.TabIndex = 3
        Me.btnBuild.Text = "Build"
        Me.btnBuild.UseVisualStyleBackColor = True
        '
        'sctMain
        '
        Me.sctMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sctMain.Location = New System.Drawing.Point(0, 0)
        Me.sctMain.Name = "sctMain"
        '
        'sctMain.Panel1
        '
        Me.sctMain.Panel1.Controls.Add(Me.webPreview)
        '
        'sctMain.Panel2
        '
        Me.sctMain.Panel2.Controls.Add(Me.tbcMain)
        Me.sctMain.Panel2.Controls.Add(Me.btnBuild)
        Me.sctMain.Panel2.Controls.Add(Me.btnExit)
        Me.sctMain.Panel2.Controls.Add(Me.btnPreview)
        Me.sctMain.Panel2.Controls.Add(Me.btnSave)
        Me.sctMain.Panel2MinSize = 360
        Me.sctMain.Size = New System.Drawing.Size(998, 474)
        Me.sctMain.SplitterDistance = 634
        Me.sctMain.TabIndex = 0
        '
        'frmSiteBuilder
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(998, 474)
        Me.Controls.Add(Me.sctMain)
        Me.Name = "frmSiteBuilder"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Site Builder"
        Me.tbcMain.ResumeLayout(False)
        Me.tabStyle.ResumeLayout(False)
        Me.tabStyle.PerformLayout()
        CType(Me.nmrPageHeight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLogo.ResumeLayout(False)
        Me.grpLogo.PerformLayout()
        CType(Me.nmrLogoWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nmrLogoTextSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nmrMenuSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nmrPageWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nmrContentSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nmrH2Size, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nmrH1Size, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabHome.ResumeLayout(False)
        Me.tabHome.PerformLayout()
        Me.sctHome.Panel1.ResumeLayout(False)
        Me.sctHome.Panel1.PerformLayout()
        Me.sctHome.Panel2.ResumeLayout(False)
        Me.sctHome.Panel2.PerformLayout()
        CType(Me.sctHome, System.ComponentModel.ISupportInitialize).EndInit()
        Me.sctHome.ResumeLayout(False)
        CType(Me.nmrHomeImage1Width, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nmrHomeImage2Width, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabProduct.ResumeLayout(False)
        Me.tabProduct.PerformLayout()
        CType(Me.nmrProductMaxColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvProductPage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabAboutUs.ResumeLayout(False)
        Me.tabAboutUs.PerformLayout()
        Me.sctAbout.Panel1.ResumeLayout(False)
        Me.sctAbout.Panel1.PerformLayout()
        Me.sctAbout.Panel2.ResumeLayout(False)
        Me.sctAbout.Panel2.PerformLayout()
        CType(Me.sctAbout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.sctAbout.ResumeLayout(False)
        CType(Me.nmrAboutImage1Width, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nmrAboutImage2Width, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabContactUs.ResumeLayout(False)
        Me.tabContactUs.PerformLayout()
        Me.sctMain.Panel1.ResumeLayout(False)
        Me.sctMain.Panel2.ResumeLayout(False)
        CType(Me.sctMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.sctMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tbcMain As System.Windows.Forms.TabControl
    Friend WithEvents tabStyle As System.Windows.Forms.TabPage
    Friend WithEvents tabProduct As System.Windows.Forms.TabPage
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents webPreview As System.Windows.Forms.WebBrowser
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents wsfWebSafeFont As RalleTro.WebSafeFont
    Friend WithEvents nmrH1Size As System.Windows.Forms.NumericUpDown
    Friend WithEvents nmrH2Size As System.Windows.Forms.NumericUpDown
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents txtScreenBGColor As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPageBGColor As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents nmrContentSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents nmrPageWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnPageBGColor As System.Windows.Forms.Button
    Friend WithEvents btnScreenBGColor As System.Windows.Forms.Button
    Friend WithEvents btnBuild As System.Windows.Forms.Button
    Friend WithEvents btnMenuBGColor As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtMenuBGColor As System.Windows.Forms.TextBox
    Friend WithEvents btnMenuColor As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtMenuColor As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents nmrMenuSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents tabContactUs As System.Windows.Forms.TabPage
    Friend WithEvents txtContactUsNote As System.Windows.Forms.TextBox
    Friend WithEvents radLogoFrFile As System.Windows.Forms.RadioButton
    Friend WithEvents radLogoFrDB As System.Windows.Forms.RadioButton
    Friend WithEvents btnGetLogo As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents nmrLogoTextSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents nmrLogoWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtContactAddress As System.Windows.Forms.TextBox
    Friend WithEvents tabHome As System.Windows.Forms.TabPage
    Friend WithEvents txtHomeContent2 As System.Windows.Forms.TextBox
    Friend WithEvents txtHomeTopic2 As System.Windows.Forms.TextBox
    Friend WithEvents txtHomeContent1 As System.Windows.Forms.TextBox
    Friend WithEvents txtHomeTopic1 As System.Windows.Forms.TextBox
    Friend WithEvents txtCopyright As System.Windows.Forms.TextBox
    Friend WithEvents btnHomeImage1 As System.Windows.Forms.Button
    Friend WithEvents btnHomeImage2 As System.Windows.Forms.Button
    Friend WithEvents btnDeleteAllPage As System.Windows.Forms.Button
    Friend WithEvents grpLogo As System.Windows.Forms.GroupBox
    Friend WithEvents txtContactUsTitle As System.Windows.Forms.TextBox
    Friend WithEvents txtHomeTitle As System.Windows.Forms.TextBox
    Friend WithEvents txtProductNote As System.Windows.Forms.TextBox
    Friend WithEvents txtProductTitle As System.Windows.Forms.TextBox
    Friend WithEvents nmrHomeImage2Width As System.Windows.Forms.NumericUpDown
    Friend WithEvents nmrHomeImage1Width As System.Windows.Forms.NumericUpDown
    Friend WithEvents dgvProductPage As BusinessSuite2.dgvProductPage
    Friend WithEvents btnDeleteAllProduct As System.Windows.Forms.Button
    Friend WithEvents tabAboutUs As System.Windows.Forms.TabPage
    Friend WithEvents nmrAboutImage1Width As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtAboutTitle As System.Windows.Forms.TextBox
    Friend WithEvents btnAboutImage1 As System.Windows.Forms.Button
    Friend WithEvents txtAboutContent1 As System.Windows.Forms.TextBox
    Friend WithEvents txtAboutTopic1 As System.Windows.Forms.TextBox
    Friend WithEvents sctHome As System.Windows.Forms.SplitContainer
    Friend WithEvents btnAddAllProduct As System.Windows.Forms.Button
    Friend WithEvents sctAbout As System.Windows.Forms.SplitContainer
    Friend WithEvents chkShowAboutImage1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtAboutContent2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAboutTopic2 As System.Windows.Forms.TextBox
    Friend WithEvents chkShowAboutImage2 As System.Windows.Forms.CheckBox
    Friend WithEvents btnAboutImage2 As System.Windows.Forms.Button
    Friend WithEvents nmrAboutImage2Width As System.Windows.Forms.NumericUpDown
    Friend WithEvents sctMain As System.Windows.Forms.SplitContainer
    Friend WithEvents chkShowHomeImage1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowHomeImage2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeProduct As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeAbout As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeContactUs As System.Windows.Forms.CheckBox
    Friend WithEvents nmrProductMaxColumn As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkShowFeature As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowPrice As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowSpecification As System.Windows.Forms.CheckBox
    Friend WithEvents nmrPageHeight As System.Windows.Forms.NumericUpDown

End Class
