Partial Class frmSaft
    Inherits DevComponents.DotNetBar.Office2007Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Label2 As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim AuditFileVersionLabel As System.Windows.Forms.Label
        Dim CompanyIDLabel As System.Windows.Forms.Label
        Dim TaxRegistrationNumberLabel As System.Windows.Forms.Label
        Dim TaxAccountingBasisLabel As System.Windows.Forms.Label
        Dim CompanyNameLabel As System.Windows.Forms.Label
        Dim CompanyAddressLabel As System.Windows.Forms.Label
        Dim BuildingNumberLabel As System.Windows.Forms.Label
        Dim StreetNameLabel As System.Windows.Forms.Label
        Dim AddressDetailLabel As System.Windows.Forms.Label
        Dim CityLabel As System.Windows.Forms.Label
        Dim PostalCodeLabel As System.Windows.Forms.Label
        Dim RegionLabel As System.Windows.Forms.Label
        Dim CountryLabel As System.Windows.Forms.Label
        Dim FiscalYearLabel As System.Windows.Forms.Label
        Dim StartDateLabel As System.Windows.Forms.Label
        Dim EndDateLabel As System.Windows.Forms.Label
        Dim CurrencyCodeLabel As System.Windows.Forms.Label
        Dim DateCreatedLabel As System.Windows.Forms.Label
        Dim ProductIDLabel As System.Windows.Forms.Label
        Dim ProductVersionLabel As System.Windows.Forms.Label
        Dim HeaderCommentLabel As System.Windows.Forms.Label
        Dim TelephoneLabel As System.Windows.Forms.Label
        Dim FaxLabel As System.Windows.Forms.Label
        Dim EmailLabel As System.Windows.Forms.Label
        Dim WebsiteLabel As System.Windows.Forms.Label
        Dim TaxEntityLabel As System.Windows.Forms.Label
        Dim HashControlLabel As System.Windows.Forms.Label
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DtpFinal = New System.Windows.Forms.DateTimePicker()
        Me.DtpInicio = New System.Windows.Forms.DateTimePicker()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.HashControlTextBox = New System.Windows.Forms.TextBox()
        Me.EMPRESABindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BrirobexDataset = New Brirobex.BrirobexDataset()
        Me.TaxEntityTextBox = New System.Windows.Forms.TextBox()
        Me.AuditFileVersionTextBox = New System.Windows.Forms.TextBox()
        Me.CompanyIDTextBox = New System.Windows.Forms.TextBox()
        Me.TaxRegistrationNumberTextBox = New System.Windows.Forms.TextBox()
        Me.TaxAccountingBasisTextBox = New System.Windows.Forms.TextBox()
        Me.CompanyNameTextBox = New System.Windows.Forms.TextBox()
        Me.CompanyAddressTextBox = New System.Windows.Forms.TextBox()
        Me.BuildingNumberTextBox = New System.Windows.Forms.TextBox()
        Me.StreetNameTextBox = New System.Windows.Forms.TextBox()
        Me.AddressDetailTextBox = New System.Windows.Forms.TextBox()
        Me.CityTextBox = New System.Windows.Forms.TextBox()
        Me.PostalCodeTextBox = New System.Windows.Forms.TextBox()
        Me.RegionTextBox = New System.Windows.Forms.TextBox()
        Me.CountryTextBox = New System.Windows.Forms.TextBox()
        Me.FiscalYearTextBox = New System.Windows.Forms.TextBox()
        Me.StartDateTextBox = New System.Windows.Forms.TextBox()
        Me.EndDateTextBox = New System.Windows.Forms.TextBox()
        Me.CurrencyCodeTextBox = New System.Windows.Forms.TextBox()
        Me.DateCreatedTextBox = New System.Windows.Forms.TextBox()
        Me.ProductIDTextBox = New System.Windows.Forms.TextBox()
        Me.ProductVersionTextBox = New System.Windows.Forms.TextBox()
        Me.HeaderCommentTextBox = New System.Windows.Forms.TextBox()
        Me.TelephoneTextBox = New System.Windows.Forms.TextBox()
        Me.FaxTextBox = New System.Windows.Forms.TextBox()
        Me.EmailTextBox = New System.Windows.Forms.TextBox()
        Me.WebsiteTextBox = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.dgvClientes = New System.Windows.Forms.DataGridView()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.DGridFornecedores = New System.Windows.Forms.DataGridView()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.dgvTipo_Iva = New System.Windows.Forms.DataGridView()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.dgvFacturas_Lin_VD_VT = New System.Windows.Forms.DataGridView()
        Me.dgvFacturas_Lin = New System.Windows.Forms.DataGridView()
        Me.dgvFacturas_Cabec = New System.Windows.Forms.DataGridView()
        Me.dgvFacturas = New System.Windows.Forms.DataGridView()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.dgvProdutos = New System.Windows.Forms.DataGridView()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.EMPRESATableAdapter = New Brirobex.BrirobexDatasetTableAdapters.EMPRESATableAdapter()
        Me.TableAdapterManager = New Brirobex.BrirobexDatasetTableAdapters.TableAdapterManager()
        Me.EMPRESABindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.EMPRESABindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton()
        Me.chkFacturas = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Label2 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        AuditFileVersionLabel = New System.Windows.Forms.Label()
        CompanyIDLabel = New System.Windows.Forms.Label()
        TaxRegistrationNumberLabel = New System.Windows.Forms.Label()
        TaxAccountingBasisLabel = New System.Windows.Forms.Label()
        CompanyNameLabel = New System.Windows.Forms.Label()
        CompanyAddressLabel = New System.Windows.Forms.Label()
        BuildingNumberLabel = New System.Windows.Forms.Label()
        StreetNameLabel = New System.Windows.Forms.Label()
        AddressDetailLabel = New System.Windows.Forms.Label()
        CityLabel = New System.Windows.Forms.Label()
        PostalCodeLabel = New System.Windows.Forms.Label()
        RegionLabel = New System.Windows.Forms.Label()
        CountryLabel = New System.Windows.Forms.Label()
        FiscalYearLabel = New System.Windows.Forms.Label()
        StartDateLabel = New System.Windows.Forms.Label()
        EndDateLabel = New System.Windows.Forms.Label()
        CurrencyCodeLabel = New System.Windows.Forms.Label()
        DateCreatedLabel = New System.Windows.Forms.Label()
        ProductIDLabel = New System.Windows.Forms.Label()
        ProductVersionLabel = New System.Windows.Forms.Label()
        HeaderCommentLabel = New System.Windows.Forms.Label()
        TelephoneLabel = New System.Windows.Forms.Label()
        FaxLabel = New System.Windows.Forms.Label()
        EmailLabel = New System.Windows.Forms.Label()
        WebsiteLabel = New System.Windows.Forms.Label()
        TaxEntityLabel = New System.Windows.Forms.Label()
        HashControlLabel = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.EMPRESABindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BrirobexDataset, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.dgvClientes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        CType(Me.DGridFornecedores, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.dgvTipo_Iva, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.dgvFacturas_Lin_VD_VT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvFacturas_Lin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvFacturas_Cabec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvFacturas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        CType(Me.dgvProdutos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EMPRESABindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.EMPRESABindingNavigator.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Label2.AutoSize = True
        Label2.BackColor = System.Drawing.Color.Transparent
        Label2.Location = New System.Drawing.Point(294, 21)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(58, 13)
        Label2.TabIndex = 55
        Label2.Text = "Data Final:"
        '
        'Label1
        '
        Label1.AutoSize = True
        Label1.BackColor = System.Drawing.Color.Transparent
        Label1.Location = New System.Drawing.Point(121, 21)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(61, 13)
        Label1.TabIndex = 54
        Label1.Text = "Data Inicio:"
        '
        'AuditFileVersionLabel
        '
        AuditFileVersionLabel.AutoSize = True
        AuditFileVersionLabel.Location = New System.Drawing.Point(34, 48)
        AuditFileVersionLabel.Name = "AuditFileVersionLabel"
        AuditFileVersionLabel.Size = New System.Drawing.Size(91, 13)
        AuditFileVersionLabel.TabIndex = 0
        AuditFileVersionLabel.Text = "Audit File Version:"
        '
        'CompanyIDLabel
        '
        CompanyIDLabel.AutoSize = True
        CompanyIDLabel.Location = New System.Drawing.Point(34, 74)
        CompanyIDLabel.Name = "CompanyIDLabel"
        CompanyIDLabel.Size = New System.Drawing.Size(68, 13)
        CompanyIDLabel.TabIndex = 2
        CompanyIDLabel.Text = "Company ID:"
        '
        'TaxRegistrationNumberLabel
        '
        TaxRegistrationNumberLabel.AutoSize = True
        TaxRegistrationNumberLabel.Location = New System.Drawing.Point(34, 100)
        TaxRegistrationNumberLabel.Name = "TaxRegistrationNumberLabel"
        TaxRegistrationNumberLabel.Size = New System.Drawing.Size(127, 13)
        TaxRegistrationNumberLabel.TabIndex = 4
        TaxRegistrationNumberLabel.Text = "Tax Registration Number:"
        '
        'TaxAccountingBasisLabel
        '
        TaxAccountingBasisLabel.AutoSize = True
        TaxAccountingBasisLabel.Location = New System.Drawing.Point(34, 126)
        TaxAccountingBasisLabel.Name = "TaxAccountingBasisLabel"
        TaxAccountingBasisLabel.Size = New System.Drawing.Size(113, 13)
        TaxAccountingBasisLabel.TabIndex = 6
        TaxAccountingBasisLabel.Text = "Tax Accounting Basis:"
        '
        'CompanyNameLabel
        '
        CompanyNameLabel.AutoSize = True
        CompanyNameLabel.Location = New System.Drawing.Point(34, 152)
        CompanyNameLabel.Name = "CompanyNameLabel"
        CompanyNameLabel.Size = New System.Drawing.Size(85, 13)
        CompanyNameLabel.TabIndex = 8
        CompanyNameLabel.Text = "Company Name:"
        '
        'CompanyAddressLabel
        '
        CompanyAddressLabel.AutoSize = True
        CompanyAddressLabel.Location = New System.Drawing.Point(34, 178)
        CompanyAddressLabel.Name = "CompanyAddressLabel"
        CompanyAddressLabel.Size = New System.Drawing.Size(95, 13)
        CompanyAddressLabel.TabIndex = 10
        CompanyAddressLabel.Text = "Company Address:"
        '
        'BuildingNumberLabel
        '
        BuildingNumberLabel.AutoSize = True
        BuildingNumberLabel.Location = New System.Drawing.Point(34, 204)
        BuildingNumberLabel.Name = "BuildingNumberLabel"
        BuildingNumberLabel.Size = New System.Drawing.Size(87, 13)
        BuildingNumberLabel.TabIndex = 12
        BuildingNumberLabel.Text = "Building Number:"
        '
        'StreetNameLabel
        '
        StreetNameLabel.AutoSize = True
        StreetNameLabel.Location = New System.Drawing.Point(34, 230)
        StreetNameLabel.Name = "StreetNameLabel"
        StreetNameLabel.Size = New System.Drawing.Size(69, 13)
        StreetNameLabel.TabIndex = 14
        StreetNameLabel.Text = "Street Name:"
        '
        'AddressDetailLabel
        '
        AddressDetailLabel.AutoSize = True
        AddressDetailLabel.Location = New System.Drawing.Point(34, 256)
        AddressDetailLabel.Name = "AddressDetailLabel"
        AddressDetailLabel.Size = New System.Drawing.Size(78, 13)
        AddressDetailLabel.TabIndex = 16
        AddressDetailLabel.Text = "Address Detail:"
        '
        'CityLabel
        '
        CityLabel.AutoSize = True
        CityLabel.Location = New System.Drawing.Point(34, 282)
        CityLabel.Name = "CityLabel"
        CityLabel.Size = New System.Drawing.Size(27, 13)
        CityLabel.TabIndex = 18
        CityLabel.Text = "City:"
        '
        'PostalCodeLabel
        '
        PostalCodeLabel.AutoSize = True
        PostalCodeLabel.Location = New System.Drawing.Point(418, 100)
        PostalCodeLabel.Name = "PostalCodeLabel"
        PostalCodeLabel.Size = New System.Drawing.Size(67, 13)
        PostalCodeLabel.TabIndex = 20
        PostalCodeLabel.Text = "Postal Code:"
        '
        'RegionLabel
        '
        RegionLabel.AutoSize = True
        RegionLabel.Location = New System.Drawing.Point(418, 126)
        RegionLabel.Name = "RegionLabel"
        RegionLabel.Size = New System.Drawing.Size(44, 13)
        RegionLabel.TabIndex = 22
        RegionLabel.Text = "Region:"
        '
        'CountryLabel
        '
        CountryLabel.AutoSize = True
        CountryLabel.Location = New System.Drawing.Point(418, 152)
        CountryLabel.Name = "CountryLabel"
        CountryLabel.Size = New System.Drawing.Size(46, 13)
        CountryLabel.TabIndex = 24
        CountryLabel.Text = "Country:"
        '
        'FiscalYearLabel
        '
        FiscalYearLabel.AutoSize = True
        FiscalYearLabel.Location = New System.Drawing.Point(418, 178)
        FiscalYearLabel.Name = "FiscalYearLabel"
        FiscalYearLabel.Size = New System.Drawing.Size(62, 13)
        FiscalYearLabel.TabIndex = 26
        FiscalYearLabel.Text = "Fiscal Year:"
        '
        'StartDateLabel
        '
        StartDateLabel.AutoSize = True
        StartDateLabel.Location = New System.Drawing.Point(418, 204)
        StartDateLabel.Name = "StartDateLabel"
        StartDateLabel.Size = New System.Drawing.Size(58, 13)
        StartDateLabel.TabIndex = 28
        StartDateLabel.Text = "Start Date:"
        '
        'EndDateLabel
        '
        EndDateLabel.AutoSize = True
        EndDateLabel.Location = New System.Drawing.Point(418, 230)
        EndDateLabel.Name = "EndDateLabel"
        EndDateLabel.Size = New System.Drawing.Size(55, 13)
        EndDateLabel.TabIndex = 30
        EndDateLabel.Text = "End Date:"
        '
        'CurrencyCodeLabel
        '
        CurrencyCodeLabel.AutoSize = True
        CurrencyCodeLabel.Location = New System.Drawing.Point(418, 256)
        CurrencyCodeLabel.Name = "CurrencyCodeLabel"
        CurrencyCodeLabel.Size = New System.Drawing.Size(80, 13)
        CurrencyCodeLabel.TabIndex = 32
        CurrencyCodeLabel.Text = "Currency Code:"
        '
        'DateCreatedLabel
        '
        DateCreatedLabel.AutoSize = True
        DateCreatedLabel.Location = New System.Drawing.Point(418, 282)
        DateCreatedLabel.Name = "DateCreatedLabel"
        DateCreatedLabel.Size = New System.Drawing.Size(73, 13)
        DateCreatedLabel.TabIndex = 34
        DateCreatedLabel.Text = "Date Created:"
        '
        'ProductIDLabel
        '
        ProductIDLabel.AutoSize = True
        ProductIDLabel.Location = New System.Drawing.Point(724, 126)
        ProductIDLabel.Name = "ProductIDLabel"
        ProductIDLabel.Size = New System.Drawing.Size(61, 13)
        ProductIDLabel.TabIndex = 36
        ProductIDLabel.Text = "Product ID:"
        '
        'ProductVersionLabel
        '
        ProductVersionLabel.AutoSize = True
        ProductVersionLabel.Location = New System.Drawing.Point(724, 152)
        ProductVersionLabel.Name = "ProductVersionLabel"
        ProductVersionLabel.Size = New System.Drawing.Size(85, 13)
        ProductVersionLabel.TabIndex = 38
        ProductVersionLabel.Text = "Product Version:"
        '
        'HeaderCommentLabel
        '
        HeaderCommentLabel.AutoSize = True
        HeaderCommentLabel.Location = New System.Drawing.Point(724, 178)
        HeaderCommentLabel.Name = "HeaderCommentLabel"
        HeaderCommentLabel.Size = New System.Drawing.Size(92, 13)
        HeaderCommentLabel.TabIndex = 40
        HeaderCommentLabel.Text = "Header Comment:"
        '
        'TelephoneLabel
        '
        TelephoneLabel.AutoSize = True
        TelephoneLabel.Location = New System.Drawing.Point(724, 204)
        TelephoneLabel.Name = "TelephoneLabel"
        TelephoneLabel.Size = New System.Drawing.Size(61, 13)
        TelephoneLabel.TabIndex = 42
        TelephoneLabel.Text = "Telephone:"
        '
        'FaxLabel
        '
        FaxLabel.AutoSize = True
        FaxLabel.Location = New System.Drawing.Point(724, 230)
        FaxLabel.Name = "FaxLabel"
        FaxLabel.Size = New System.Drawing.Size(27, 13)
        FaxLabel.TabIndex = 44
        FaxLabel.Text = "Fax:"
        '
        'EmailLabel
        '
        EmailLabel.AutoSize = True
        EmailLabel.Location = New System.Drawing.Point(724, 256)
        EmailLabel.Name = "EmailLabel"
        EmailLabel.Size = New System.Drawing.Size(35, 13)
        EmailLabel.TabIndex = 46
        EmailLabel.Text = "Email:"
        '
        'WebsiteLabel
        '
        WebsiteLabel.AutoSize = True
        WebsiteLabel.Location = New System.Drawing.Point(724, 282)
        WebsiteLabel.Name = "WebsiteLabel"
        WebsiteLabel.Size = New System.Drawing.Size(49, 13)
        WebsiteLabel.TabIndex = 48
        WebsiteLabel.Text = "Website:"
        '
        'TaxEntityLabel
        '
        TaxEntityLabel.AutoSize = True
        TaxEntityLabel.Location = New System.Drawing.Point(724, 74)
        TaxEntityLabel.Name = "TaxEntityLabel"
        TaxEntityLabel.Size = New System.Drawing.Size(57, 13)
        TaxEntityLabel.TabIndex = 50
        TaxEntityLabel.Text = "Tax Entity:"
        '
        'HashControlLabel
        '
        HashControlLabel.AutoSize = True
        HashControlLabel.Location = New System.Drawing.Point(724, 103)
        HashControlLabel.Name = "HashControlLabel"
        HashControlLabel.Size = New System.Drawing.Size(71, 13)
        HashControlLabel.TabIndex = 52
        HashControlLabel.Text = "Hash Control:"
        '
        'DtpFinal
        '
        Me.DtpFinal.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtpFinal.CustomFormat = "dd-MM-yyyy"
        Me.DtpFinal.Location = New System.Drawing.Point(358, 17)
        Me.DtpFinal.Name = "DtpFinal"
        Me.DtpFinal.Size = New System.Drawing.Size(85, 20)
        Me.DtpFinal.TabIndex = 56
        '
        'DtpInicio
        '
        Me.DtpInicio.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtpInicio.CustomFormat = "dd-MM-yyyy"
        Me.DtpInicio.Location = New System.Drawing.Point(188, 17)
        Me.DtpInicio.MinDate = New Date(2008, 10, 14, 0, 0, 0, 0)
        Me.DtpInicio.Name = "DtpInicio"
        Me.DtpInicio.Size = New System.Drawing.Size(85, 20)
        Me.DtpInicio.TabIndex = 53
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(673, 18)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 36)
        Me.Button1.TabIndex = 52
        Me.Button1.Text = "Criar ficheiro"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(40, 63)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1050, 384)
        Me.TabControl1.TabIndex = 57
        '
        'TabPage1
        '
        Me.TabPage1.AutoScroll = True
        Me.TabPage1.Controls.Add(HashControlLabel)
        Me.TabPage1.Controls.Add(Me.HashControlTextBox)
        Me.TabPage1.Controls.Add(TaxEntityLabel)
        Me.TabPage1.Controls.Add(Me.TaxEntityTextBox)
        Me.TabPage1.Controls.Add(AuditFileVersionLabel)
        Me.TabPage1.Controls.Add(Me.AuditFileVersionTextBox)
        Me.TabPage1.Controls.Add(CompanyIDLabel)
        Me.TabPage1.Controls.Add(Me.CompanyIDTextBox)
        Me.TabPage1.Controls.Add(TaxRegistrationNumberLabel)
        Me.TabPage1.Controls.Add(Me.TaxRegistrationNumberTextBox)
        Me.TabPage1.Controls.Add(TaxAccountingBasisLabel)
        Me.TabPage1.Controls.Add(Me.TaxAccountingBasisTextBox)
        Me.TabPage1.Controls.Add(CompanyNameLabel)
        Me.TabPage1.Controls.Add(Me.CompanyNameTextBox)
        Me.TabPage1.Controls.Add(CompanyAddressLabel)
        Me.TabPage1.Controls.Add(Me.CompanyAddressTextBox)
        Me.TabPage1.Controls.Add(BuildingNumberLabel)
        Me.TabPage1.Controls.Add(Me.BuildingNumberTextBox)
        Me.TabPage1.Controls.Add(StreetNameLabel)
        Me.TabPage1.Controls.Add(Me.StreetNameTextBox)
        Me.TabPage1.Controls.Add(AddressDetailLabel)
        Me.TabPage1.Controls.Add(Me.AddressDetailTextBox)
        Me.TabPage1.Controls.Add(CityLabel)
        Me.TabPage1.Controls.Add(Me.CityTextBox)
        Me.TabPage1.Controls.Add(PostalCodeLabel)
        Me.TabPage1.Controls.Add(Me.PostalCodeTextBox)
        Me.TabPage1.Controls.Add(RegionLabel)
        Me.TabPage1.Controls.Add(Me.RegionTextBox)
        Me.TabPage1.Controls.Add(CountryLabel)
        Me.TabPage1.Controls.Add(Me.CountryTextBox)
        Me.TabPage1.Controls.Add(FiscalYearLabel)
        Me.TabPage1.Controls.Add(Me.FiscalYearTextBox)
        Me.TabPage1.Controls.Add(StartDateLabel)
        Me.TabPage1.Controls.Add(Me.StartDateTextBox)
        Me.TabPage1.Controls.Add(EndDateLabel)
        Me.TabPage1.Controls.Add(Me.EndDateTextBox)
        Me.TabPage1.Controls.Add(CurrencyCodeLabel)
        Me.TabPage1.Controls.Add(Me.CurrencyCodeTextBox)
        Me.TabPage1.Controls.Add(DateCreatedLabel)
        Me.TabPage1.Controls.Add(Me.DateCreatedTextBox)
        Me.TabPage1.Controls.Add(ProductIDLabel)
        Me.TabPage1.Controls.Add(Me.ProductIDTextBox)
        Me.TabPage1.Controls.Add(ProductVersionLabel)
        Me.TabPage1.Controls.Add(Me.ProductVersionTextBox)
        Me.TabPage1.Controls.Add(HeaderCommentLabel)
        Me.TabPage1.Controls.Add(Me.HeaderCommentTextBox)
        Me.TabPage1.Controls.Add(TelephoneLabel)
        Me.TabPage1.Controls.Add(Me.TelephoneTextBox)
        Me.TabPage1.Controls.Add(FaxLabel)
        Me.TabPage1.Controls.Add(Me.FaxTextBox)
        Me.TabPage1.Controls.Add(EmailLabel)
        Me.TabPage1.Controls.Add(Me.EmailTextBox)
        Me.TabPage1.Controls.Add(WebsiteLabel)
        Me.TabPage1.Controls.Add(Me.WebsiteTextBox)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1042, 358)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Header"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'HashControlTextBox
        '
        Me.HashControlTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EMPRESABindingSource, "HashControl", True))
        Me.HashControlTextBox.Location = New System.Drawing.Point(822, 100)
        Me.HashControlTextBox.Name = "HashControlTextBox"
        Me.HashControlTextBox.Size = New System.Drawing.Size(100, 20)
        Me.HashControlTextBox.TabIndex = 53
        '
        'EMPRESABindingSource
        '
        Me.EMPRESABindingSource.DataMember = "EMPRESA"
        Me.EMPRESABindingSource.DataSource = Me.BrirobexDataset
        '
        'BrirobexDataset
        '
        Me.BrirobexDataset.DataSetName = "BrirobexDataset"
        Me.BrirobexDataset.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'TaxEntityTextBox
        '
        Me.TaxEntityTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EMPRESABindingSource, "TaxEntity", True))
        Me.TaxEntityTextBox.Location = New System.Drawing.Point(822, 74)
        Me.TaxEntityTextBox.Name = "TaxEntityTextBox"
        Me.TaxEntityTextBox.Size = New System.Drawing.Size(100, 20)
        Me.TaxEntityTextBox.TabIndex = 51
        '
        'AuditFileVersionTextBox
        '
        Me.AuditFileVersionTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EMPRESABindingSource, "AuditFileVersion", True))
        Me.AuditFileVersionTextBox.Location = New System.Drawing.Point(167, 45)
        Me.AuditFileVersionTextBox.Name = "AuditFileVersionTextBox"
        Me.AuditFileVersionTextBox.Size = New System.Drawing.Size(219, 20)
        Me.AuditFileVersionTextBox.TabIndex = 1
        '
        'CompanyIDTextBox
        '
        Me.CompanyIDTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EMPRESABindingSource, "CompanyID", True))
        Me.CompanyIDTextBox.Location = New System.Drawing.Point(167, 71)
        Me.CompanyIDTextBox.Name = "CompanyIDTextBox"
        Me.CompanyIDTextBox.Size = New System.Drawing.Size(219, 20)
        Me.CompanyIDTextBox.TabIndex = 3
        '
        'TaxRegistrationNumberTextBox
        '
        Me.TaxRegistrationNumberTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EMPRESABindingSource, "TaxRegistrationNumber", True))
        Me.TaxRegistrationNumberTextBox.Location = New System.Drawing.Point(167, 97)
        Me.TaxRegistrationNumberTextBox.Name = "TaxRegistrationNumberTextBox"
        Me.TaxRegistrationNumberTextBox.Size = New System.Drawing.Size(219, 20)
        Me.TaxRegistrationNumberTextBox.TabIndex = 5
        '
        'TaxAccountingBasisTextBox
        '
        Me.TaxAccountingBasisTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EMPRESABindingSource, "TaxAccountingBasis", True))
        Me.TaxAccountingBasisTextBox.Location = New System.Drawing.Point(167, 123)
        Me.TaxAccountingBasisTextBox.Name = "TaxAccountingBasisTextBox"
        Me.TaxAccountingBasisTextBox.Size = New System.Drawing.Size(219, 20)
        Me.TaxAccountingBasisTextBox.TabIndex = 7
        '
        'CompanyNameTextBox
        '
        Me.CompanyNameTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EMPRESABindingSource, "CompanyName", True))
        Me.CompanyNameTextBox.Location = New System.Drawing.Point(167, 149)
        Me.CompanyNameTextBox.Name = "CompanyNameTextBox"
        Me.CompanyNameTextBox.Size = New System.Drawing.Size(219, 20)
        Me.CompanyNameTextBox.TabIndex = 9
        '
        'CompanyAddressTextBox
        '
        Me.CompanyAddressTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EMPRESABindingSource, "CompanyAddress", True))
        Me.CompanyAddressTextBox.Location = New System.Drawing.Point(167, 175)
        Me.CompanyAddressTextBox.Name = "CompanyAddressTextBox"
        Me.CompanyAddressTextBox.Size = New System.Drawing.Size(219, 20)
        Me.CompanyAddressTextBox.TabIndex = 11
        '
        'BuildingNumberTextBox
        '
        Me.BuildingNumberTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EMPRESABindingSource, "BuildingNumber", True))
        Me.BuildingNumberTextBox.Location = New System.Drawing.Point(167, 201)
        Me.BuildingNumberTextBox.Name = "BuildingNumberTextBox"
        Me.BuildingNumberTextBox.Size = New System.Drawing.Size(219, 20)
        Me.BuildingNumberTextBox.TabIndex = 13
        '
        'StreetNameTextBox
        '
        Me.StreetNameTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EMPRESABindingSource, "StreetName", True))
        Me.StreetNameTextBox.Location = New System.Drawing.Point(167, 227)
        Me.StreetNameTextBox.Name = "StreetNameTextBox"
        Me.StreetNameTextBox.Size = New System.Drawing.Size(219, 20)
        Me.StreetNameTextBox.TabIndex = 15
        '
        'AddressDetailTextBox
        '
        Me.AddressDetailTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EMPRESABindingSource, "AddressDetail", True))
        Me.AddressDetailTextBox.Location = New System.Drawing.Point(167, 253)
        Me.AddressDetailTextBox.Name = "AddressDetailTextBox"
        Me.AddressDetailTextBox.Size = New System.Drawing.Size(219, 20)
        Me.AddressDetailTextBox.TabIndex = 17
        '
        'CityTextBox
        '
        Me.CityTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EMPRESABindingSource, "City", True))
        Me.CityTextBox.Location = New System.Drawing.Point(167, 279)
        Me.CityTextBox.Name = "CityTextBox"
        Me.CityTextBox.Size = New System.Drawing.Size(219, 20)
        Me.CityTextBox.TabIndex = 19
        '
        'PostalCodeTextBox
        '
        Me.PostalCodeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EMPRESABindingSource, "PostalCode", True))
        Me.PostalCodeTextBox.Location = New System.Drawing.Point(503, 97)
        Me.PostalCodeTextBox.Name = "PostalCodeTextBox"
        Me.PostalCodeTextBox.Size = New System.Drawing.Size(194, 20)
        Me.PostalCodeTextBox.TabIndex = 21
        '
        'RegionTextBox
        '
        Me.RegionTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EMPRESABindingSource, "Region", True))
        Me.RegionTextBox.Location = New System.Drawing.Point(503, 123)
        Me.RegionTextBox.Name = "RegionTextBox"
        Me.RegionTextBox.Size = New System.Drawing.Size(194, 20)
        Me.RegionTextBox.TabIndex = 23
        '
        'CountryTextBox
        '
        Me.CountryTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EMPRESABindingSource, "Country", True))
        Me.CountryTextBox.Location = New System.Drawing.Point(504, 149)
        Me.CountryTextBox.Name = "CountryTextBox"
        Me.CountryTextBox.Size = New System.Drawing.Size(193, 20)
        Me.CountryTextBox.TabIndex = 25
        '
        'FiscalYearTextBox
        '
        Me.FiscalYearTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EMPRESABindingSource, "FiscalYear", True))
        Me.FiscalYearTextBox.Location = New System.Drawing.Point(504, 175)
        Me.FiscalYearTextBox.Name = "FiscalYearTextBox"
        Me.FiscalYearTextBox.Size = New System.Drawing.Size(193, 20)
        Me.FiscalYearTextBox.TabIndex = 27
        '
        'StartDateTextBox
        '
        Me.StartDateTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EMPRESABindingSource, "StartDate", True))
        Me.StartDateTextBox.Location = New System.Drawing.Point(504, 201)
        Me.StartDateTextBox.Name = "StartDateTextBox"
        Me.StartDateTextBox.Size = New System.Drawing.Size(193, 20)
        Me.StartDateTextBox.TabIndex = 29
        '
        'EndDateTextBox
        '
        Me.EndDateTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EMPRESABindingSource, "EndDate", True))
        Me.EndDateTextBox.Location = New System.Drawing.Point(504, 227)
        Me.EndDateTextBox.Name = "EndDateTextBox"
        Me.EndDateTextBox.Size = New System.Drawing.Size(193, 20)
        Me.EndDateTextBox.TabIndex = 31
        '
        'CurrencyCodeTextBox
        '
        Me.CurrencyCodeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EMPRESABindingSource, "CurrencyCode", True))
        Me.CurrencyCodeTextBox.Location = New System.Drawing.Point(504, 253)
        Me.CurrencyCodeTextBox.Name = "CurrencyCodeTextBox"
        Me.CurrencyCodeTextBox.Size = New System.Drawing.Size(193, 20)
        Me.CurrencyCodeTextBox.TabIndex = 33
        '
        'DateCreatedTextBox
        '
        Me.DateCreatedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EMPRESABindingSource, "DateCreated", True))
        Me.DateCreatedTextBox.Location = New System.Drawing.Point(504, 279)
        Me.DateCreatedTextBox.Name = "DateCreatedTextBox"
        Me.DateCreatedTextBox.Size = New System.Drawing.Size(193, 20)
        Me.DateCreatedTextBox.TabIndex = 35
        '
        'ProductIDTextBox
        '
        Me.ProductIDTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EMPRESABindingSource, "ProductID", True))
        Me.ProductIDTextBox.Location = New System.Drawing.Point(822, 123)
        Me.ProductIDTextBox.Name = "ProductIDTextBox"
        Me.ProductIDTextBox.Size = New System.Drawing.Size(183, 20)
        Me.ProductIDTextBox.TabIndex = 37
        '
        'ProductVersionTextBox
        '
        Me.ProductVersionTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EMPRESABindingSource, "ProductVersion", True))
        Me.ProductVersionTextBox.Location = New System.Drawing.Point(822, 149)
        Me.ProductVersionTextBox.Name = "ProductVersionTextBox"
        Me.ProductVersionTextBox.Size = New System.Drawing.Size(183, 20)
        Me.ProductVersionTextBox.TabIndex = 39
        '
        'HeaderCommentTextBox
        '
        Me.HeaderCommentTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EMPRESABindingSource, "HeaderComment", True))
        Me.HeaderCommentTextBox.Location = New System.Drawing.Point(822, 175)
        Me.HeaderCommentTextBox.Name = "HeaderCommentTextBox"
        Me.HeaderCommentTextBox.Size = New System.Drawing.Size(183, 20)
        Me.HeaderCommentTextBox.TabIndex = 41
        '
        'TelephoneTextBox
        '
        Me.TelephoneTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EMPRESABindingSource, "Telephone", True))
        Me.TelephoneTextBox.Location = New System.Drawing.Point(822, 201)
        Me.TelephoneTextBox.Name = "TelephoneTextBox"
        Me.TelephoneTextBox.Size = New System.Drawing.Size(183, 20)
        Me.TelephoneTextBox.TabIndex = 43
        '
        'FaxTextBox
        '
        Me.FaxTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EMPRESABindingSource, "Fax", True))
        Me.FaxTextBox.Location = New System.Drawing.Point(822, 227)
        Me.FaxTextBox.Name = "FaxTextBox"
        Me.FaxTextBox.Size = New System.Drawing.Size(183, 20)
        Me.FaxTextBox.TabIndex = 45
        '
        'EmailTextBox
        '
        Me.EmailTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EMPRESABindingSource, "Email", True))
        Me.EmailTextBox.Location = New System.Drawing.Point(822, 253)
        Me.EmailTextBox.Name = "EmailTextBox"
        Me.EmailTextBox.Size = New System.Drawing.Size(183, 20)
        Me.EmailTextBox.TabIndex = 47
        '
        'WebsiteTextBox
        '
        Me.WebsiteTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EMPRESABindingSource, "Website", True))
        Me.WebsiteTextBox.Location = New System.Drawing.Point(822, 279)
        Me.WebsiteTextBox.Name = "WebsiteTextBox"
        Me.WebsiteTextBox.Size = New System.Drawing.Size(183, 20)
        Me.WebsiteTextBox.TabIndex = 49
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.dgvClientes)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1042, 358)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Costumer"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'dgvClientes
        '
        Me.dgvClientes.AllowUserToAddRows = False
        Me.dgvClientes.AllowUserToDeleteRows = False
        Me.dgvClientes.AllowUserToResizeColumns = False
        Me.dgvClientes.AllowUserToResizeRows = False
        Me.dgvClientes.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvClientes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvClientes.Location = New System.Drawing.Point(3, 3)
        Me.dgvClientes.Name = "dgvClientes"
        Me.dgvClientes.ReadOnly = True
        Me.dgvClientes.RowHeadersVisible = False
        Me.dgvClientes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvClientes.Size = New System.Drawing.Size(1036, 352)
        Me.dgvClientes.TabIndex = 12
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.DGridFornecedores)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(1042, 358)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Fornecedores"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'DGridFornecedores
        '
        Me.DGridFornecedores.AllowUserToAddRows = False
        Me.DGridFornecedores.AllowUserToDeleteRows = False
        Me.DGridFornecedores.AllowUserToResizeColumns = False
        Me.DGridFornecedores.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Beige
        Me.DGridFornecedores.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGridFornecedores.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DGridFornecedores.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGridFornecedores.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGridFornecedores.Location = New System.Drawing.Point(3, 3)
        Me.DGridFornecedores.Name = "DGridFornecedores"
        Me.DGridFornecedores.ReadOnly = True
        Me.DGridFornecedores.RowHeadersVisible = False
        Me.DGridFornecedores.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGridFornecedores.Size = New System.Drawing.Size(1036, 352)
        Me.DGridFornecedores.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.dgvTipo_Iva)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(1042, 358)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Taxtable"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'dgvTipo_Iva
        '
        Me.dgvTipo_Iva.AllowUserToAddRows = False
        Me.dgvTipo_Iva.AllowUserToDeleteRows = False
        Me.dgvTipo_Iva.AllowUserToResizeColumns = False
        Me.dgvTipo_Iva.AllowUserToResizeRows = False
        Me.dgvTipo_Iva.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvTipo_Iva.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTipo_Iva.Location = New System.Drawing.Point(3, 3)
        Me.dgvTipo_Iva.Name = "dgvTipo_Iva"
        Me.dgvTipo_Iva.ReadOnly = True
        Me.dgvTipo_Iva.RowHeadersVisible = False
        Me.dgvTipo_Iva.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvTipo_Iva.Size = New System.Drawing.Size(1036, 352)
        Me.dgvTipo_Iva.TabIndex = 19
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.dgvFacturas_Lin_VD_VT)
        Me.TabPage4.Controls.Add(Me.dgvFacturas_Lin)
        Me.TabPage4.Controls.Add(Me.dgvFacturas_Cabec)
        Me.TabPage4.Controls.Add(Me.dgvFacturas)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(1042, 358)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Sales Invoices"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'dgvFacturas_Lin_VD_VT
        '
        Me.dgvFacturas_Lin_VD_VT.AllowUserToAddRows = False
        Me.dgvFacturas_Lin_VD_VT.AllowUserToDeleteRows = False
        Me.dgvFacturas_Lin_VD_VT.AllowUserToResizeColumns = False
        Me.dgvFacturas_Lin_VD_VT.AllowUserToResizeRows = False
        Me.dgvFacturas_Lin_VD_VT.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvFacturas_Lin_VD_VT.Location = New System.Drawing.Point(3, 240)
        Me.dgvFacturas_Lin_VD_VT.MultiSelect = False
        Me.dgvFacturas_Lin_VD_VT.Name = "dgvFacturas_Lin_VD_VT"
        Me.dgvFacturas_Lin_VD_VT.ReadOnly = True
        Me.dgvFacturas_Lin_VD_VT.RowHeadersVisible = False
        Me.dgvFacturas_Lin_VD_VT.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFacturas_Lin_VD_VT.Size = New System.Drawing.Size(1033, 112)
        Me.dgvFacturas_Lin_VD_VT.TabIndex = 23
        '
        'dgvFacturas_Lin
        '
        Me.dgvFacturas_Lin.AllowUserToAddRows = False
        Me.dgvFacturas_Lin.AllowUserToDeleteRows = False
        Me.dgvFacturas_Lin.AllowUserToResizeColumns = False
        Me.dgvFacturas_Lin.AllowUserToResizeRows = False
        Me.dgvFacturas_Lin.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvFacturas_Lin.Location = New System.Drawing.Point(3, 125)
        Me.dgvFacturas_Lin.MultiSelect = False
        Me.dgvFacturas_Lin.Name = "dgvFacturas_Lin"
        Me.dgvFacturas_Lin.ReadOnly = True
        Me.dgvFacturas_Lin.RowHeadersVisible = False
        Me.dgvFacturas_Lin.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFacturas_Lin.Size = New System.Drawing.Size(1033, 112)
        Me.dgvFacturas_Lin.TabIndex = 22
        '
        'dgvFacturas_Cabec
        '
        Me.dgvFacturas_Cabec.AllowUserToAddRows = False
        Me.dgvFacturas_Cabec.AllowUserToDeleteRows = False
        Me.dgvFacturas_Cabec.AllowUserToResizeColumns = False
        Me.dgvFacturas_Cabec.AllowUserToResizeRows = False
        Me.dgvFacturas_Cabec.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvFacturas_Cabec.Location = New System.Drawing.Point(517, 3)
        Me.dgvFacturas_Cabec.MultiSelect = False
        Me.dgvFacturas_Cabec.Name = "dgvFacturas_Cabec"
        Me.dgvFacturas_Cabec.ReadOnly = True
        Me.dgvFacturas_Cabec.RowHeadersVisible = False
        Me.dgvFacturas_Cabec.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFacturas_Cabec.Size = New System.Drawing.Size(519, 116)
        Me.dgvFacturas_Cabec.TabIndex = 21
        '
        'dgvFacturas
        '
        Me.dgvFacturas.AllowUserToAddRows = False
        Me.dgvFacturas.AllowUserToDeleteRows = False
        Me.dgvFacturas.AllowUserToResizeColumns = False
        Me.dgvFacturas.AllowUserToResizeRows = False
        Me.dgvFacturas.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvFacturas.Location = New System.Drawing.Point(3, 3)
        Me.dgvFacturas.MultiSelect = False
        Me.dgvFacturas.Name = "dgvFacturas"
        Me.dgvFacturas.ReadOnly = True
        Me.dgvFacturas.RowHeadersVisible = False
        Me.dgvFacturas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFacturas.Size = New System.Drawing.Size(511, 116)
        Me.dgvFacturas.TabIndex = 20
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.dgvProdutos)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(1042, 358)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Product"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'dgvProdutos
        '
        Me.dgvProdutos.AllowUserToAddRows = False
        Me.dgvProdutos.AllowUserToDeleteRows = False
        Me.dgvProdutos.AllowUserToResizeColumns = False
        Me.dgvProdutos.AllowUserToResizeRows = False
        Me.dgvProdutos.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvProdutos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvProdutos.Location = New System.Drawing.Point(3, 3)
        Me.dgvProdutos.Name = "dgvProdutos"
        Me.dgvProdutos.ReadOnly = True
        Me.dgvProdutos.RowHeadersVisible = False
        Me.dgvProdutos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvProdutos.Size = New System.Drawing.Size(1036, 352)
        Me.dgvProdutos.TabIndex = 18
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.FileName = "BrirobexSaft.xml"
        Me.SaveFileDialog1.Filter = "xml files (*.xml)|*.xml"
        Me.SaveFileDialog1.Title = "Criar SAFT BrirobexGlass"
        '
        'EMPRESATableAdapter
        '
        Me.EMPRESATableAdapter.ClearBeforeFill = True
        '
        'TableAdapterManager
        '
        Me.TableAdapterManager.ABRVDOCSTableAdapter = Nothing
        Me.TableAdapterManager.AGRAVAMENTOS_LINHATableAdapter = Nothing
        Me.TableAdapterManager.ARMAZENSTableAdapter = Nothing
        Me.TableAdapterManager.BackupDataSetBeforeUpdate = False
        Me.TableAdapterManager.CATEGORIASTableAdapter = Nothing
        Me.TableAdapterManager.CAVALETESTableAdapter = Nothing
        Me.TableAdapterManager.CLIENTESTableAdapter = Nothing
        Me.TableAdapterManager.COND_PAGAMENTOTableAdapter = Nothing
        Me.TableAdapterManager.CONFIGURACOESTableAdapter = Nothing
        Me.TableAdapterManager.CONTAS_SNCTableAdapter = Nothing
        Me.TableAdapterManager.CORESTableAdapter = Nothing
        Me.TableAdapterManager.DELETEPASSTableAdapter = Nothing
        Me.TableAdapterManager.DEPARTAMENTOSTableAdapter = Nothing
        Me.TableAdapterManager.DESCONTOS_CLIENTES_WORKSTableAdapter = Nothing
        Me.TableAdapterManager.DOCFINAL_CBTableAdapter = Nothing
        Me.TableAdapterManager.DOCFINAL_LNTableAdapter = Nothing
        Me.TableAdapterManager.DOCUMENTO_BTableAdapter = Nothing
        Me.TableAdapterManager.DOCUMENTO_CBTableAdapter = Nothing
        Me.TableAdapterManager.DOCUMENTO_LNTableAdapter = Nothing
        Me.TableAdapterManager.DOCUMENTO_WORK_CBTableAdapter = Nothing
        Me.TableAdapterManager.DOCUMENTO_WORK_LN_2TableAdapter = Nothing
        Me.TableAdapterManager.DOCUMENTO_WORK_LN_3TableAdapter = Nothing
        Me.TableAdapterManager.DOCUMENTO_WORK_LNTableAdapter = Nothing
        Me.TableAdapterManager.EMPRESA1TableAdapter = Nothing
        Me.TableAdapterManager.EMPRESATableAdapter = Me.EMPRESATableAdapter
        Me.TableAdapterManager.FABRICANTES_MAQUINASTableAdapter = Nothing
        Me.TableAdapterManager.FORNECEDORESTableAdapter = Nothing
        Me.TableAdapterManager.FUNCIONARIOSTableAdapter = Nothing
        Me.TableAdapterManager.GRUPOS_CLIENTESTableAdapter = Nothing
        Me.TableAdapterManager.ISENCOES_IVATableAdapter = Nothing
        Me.TableAdapterManager.LINHA_MAQUINASTableAdapter = Nothing
        Me.TableAdapterManager.LOTES_TEMP_CBTableAdapter = Nothing
        Me.TableAdapterManager.LOTES_TEMP_LNTableAdapter = Nothing
        Me.TableAdapterManager.MAQUINASTableAdapter = Nothing
        Me.TableAdapterManager.MODO_CALCULOTableAdapter = Nothing
        Me.TableAdapterManager.ModulosTableAdapter = Nothing
        Me.TableAdapterManager.OBRASTableAdapter = Nothing
        Me.TableAdapterManager.ON_USERSTableAdapter = Nothing
        Me.TableAdapterManager.ORDEM_PROD_MAN_CBTableAdapter = Nothing
        Me.TableAdapterManager.ORDEM_PROD_MAN_LNTableAdapter = Nothing
        Me.TableAdapterManager.ORDEM_WORK_MAN_CBTableAdapter = Nothing
        Me.TableAdapterManager.ORDEM_WORK_MAN_LNTableAdapter = Nothing
        Me.TableAdapterManager.PAGAMENTO_AUTO_CLI_CBTableAdapter = Nothing
        Me.TableAdapterManager.PAGAMENTO_AUTO_CLI_LNTableAdapter = Nothing
        Me.TableAdapterManager.PAGAMENTO_AUTO_FORN_CBTableAdapter = Nothing
        Me.TableAdapterManager.PAGAMENTO_AUTO_FORN_LNTableAdapter = Nothing
        Me.TableAdapterManager.PAGAMENTOS_COMISSOES_CBTableAdapter = Nothing
        Me.TableAdapterManager.PAGAMENTOS_COMISSOES_LNTableAdapter = Nothing
        Me.TableAdapterManager.PAISESTableAdapter = Nothing
        Me.TableAdapterManager.PERFIL_VD_DOCUMENTOTableAdapter = Nothing
        Me.TableAdapterManager.PRODUTOS_CLIENTESTableAdapter = Nothing
        Me.TableAdapterManager.PRODUTOS_FORNECEDORESTableAdapter = Nothing
        Me.TableAdapterManager.PRODUTOSTableAdapter = Nothing
        Me.TableAdapterManager.RECIBOS_CBTableAdapter = Nothing
        Me.TableAdapterManager.RECIBOS_FOR_CBTableAdapter = Nothing
        Me.TableAdapterManager.RECIBOS_FOR_LNTableAdapter = Nothing
        Me.TableAdapterManager.RECIBOS_LNTableAdapter = Nothing
        Me.TableAdapterManager.SMSSTableAdapter = Nothing
        Me.TableAdapterManager.TBPRECOS_CBTableAdapter = Nothing
        Me.TableAdapterManager.TBPRECOS_LNTableAdapter = Nothing
        Me.TableAdapterManager.TIPO_MOEDATableAdapter = Nothing
        Me.TableAdapterManager.TIPO_RAPPELTableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_ARTIGOSTableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_CLIENTETableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_DESCONTOSTableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_DOCUMENTOSTableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_IVATableAdapter = Nothing
        Me.TableAdapterManager.TRANSFORM_CBTableAdapter = Nothing
        Me.TableAdapterManager.TRANSFORM_LNTableAdapter = Nothing
        Me.TableAdapterManager.UMEDIDATableAdapter = Nothing
        Me.TableAdapterManager.UpdateOrder = Brirobex.BrirobexDatasetTableAdapters.TableAdapterManager.UpdateOrderOption.InsertUpdateDelete
        Me.TableAdapterManager.VIATURASTableAdapter = Nothing
        Me.TableAdapterManager.ZONASTableAdapter = Nothing
        '
        'EMPRESABindingNavigator
        '
        Me.EMPRESABindingNavigator.AddNewItem = Nothing
        Me.EMPRESABindingNavigator.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.EMPRESABindingNavigator.BindingSource = Me.EMPRESABindingSource
        Me.EMPRESABindingNavigator.CountItem = Nothing
        Me.EMPRESABindingNavigator.DeleteItem = Nothing
        Me.EMPRESABindingNavigator.Dock = System.Windows.Forms.DockStyle.Left
        Me.EMPRESABindingNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.EMPRESABindingNavigator.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.EMPRESABindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EMPRESABindingNavigatorSaveItem})
        Me.EMPRESABindingNavigator.Location = New System.Drawing.Point(0, 0)
        Me.EMPRESABindingNavigator.MoveFirstItem = Nothing
        Me.EMPRESABindingNavigator.MoveLastItem = Nothing
        Me.EMPRESABindingNavigator.MoveNextItem = Nothing
        Me.EMPRESABindingNavigator.MovePreviousItem = Nothing
        Me.EMPRESABindingNavigator.Name = "EMPRESABindingNavigator"
        Me.EMPRESABindingNavigator.PositionItem = Nothing
        Me.EMPRESABindingNavigator.Size = New System.Drawing.Size(37, 451)
        Me.EMPRESABindingNavigator.TabIndex = 58
        Me.EMPRESABindingNavigator.Text = "BindingNavigator1"
        '
        'EMPRESABindingNavigatorSaveItem
        '
        Me.EMPRESABindingNavigatorSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EMPRESABindingNavigatorSaveItem.Image = My.Resources.Resources.save
        Me.EMPRESABindingNavigatorSaveItem.Name = "EMPRESABindingNavigatorSaveItem"
        Me.EMPRESABindingNavigatorSaveItem.Size = New System.Drawing.Size(34, 36)
        Me.EMPRESABindingNavigatorSaveItem.Text = "Save Data"
        '
        'chkFacturas
        '
        Me.chkFacturas.AutoSize = True
        Me.chkFacturas.Checked = True
        Me.chkFacturas.Location = New System.Drawing.Point(506, 14)
        Me.chkFacturas.Name = "chkFacturas"
        Me.chkFacturas.Size = New System.Drawing.Size(79, 17)
        Me.chkFacturas.TabIndex = 59
        Me.chkFacturas.TabStop = True
        Me.chkFacturas.Text = "Facturação"
        Me.chkFacturas.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(506, 37)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(135, 17)
        Me.RadioButton2.TabIndex = 60
        Me.RadioButton2.Text = "Comunicação de Guias"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'frmSaft
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1102, 451)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.chkFacturas)
        Me.Controls.Add(Me.EMPRESABindingNavigator)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.DtpFinal)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.DtpInicio)
        Me.Controls.Add(Me.Button1)
        Me.DoubleBuffered = True
        Me.MaximizeBox = False
        Me.Name = "frmSaft"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Saft"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.EMPRESABindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BrirobexDataset, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.dgvClientes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        CType(Me.DGridFornecedores, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.dgvTipo_Iva, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.dgvFacturas_Lin_VD_VT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvFacturas_Lin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvFacturas_Cabec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvFacturas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        CType(Me.dgvProdutos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EMPRESABindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.EMPRESABindingNavigator.ResumeLayout(False)
        Me.EMPRESABindingNavigator.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
