<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormConfigITQuoter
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.SaleSPurchaseTab = New System.Windows.Forms.TabControl()
        Me.SalesTab = New System.Windows.Forms.TabPage()
        Me.ChkCustomerPO = New System.Windows.Forms.CheckBox()
        Me.cmdDeleteSales = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.dgITAllocation = New System.Windows.Forms.DataGridView()
        Me.ITQuoterCode = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.GLCode = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.LayOutType = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DeliveryStatus = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New garroTia.DataGridViewTextnImageColumn()
        Me.DefaultItemSale = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.IsExcludedSale = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.cboComments = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cboInvoice = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cboSalesDate = New System.Windows.Forms.ComboBox()
        Me.PurchaseTab = New System.Windows.Forms.TabPage()
        Me.cmdDeletePurchase = New System.Windows.Forms.Button()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.cmdPurchase = New System.Windows.Forms.Button()
        Me.cboPurchase = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cboPurchaseDate = New System.Windows.Forms.ComboBox()
        Me.dgITAllocationPurchase = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewComboBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewComboBoxColumn2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewComboBoxColumn3 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New garroTia.DataGridViewTextnImageColumn()
        Me.DefaultItemPurchase = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.IsExcludedPurchase = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.btnITSave = New System.Windows.Forms.Button()
        Me.dlgFileBrowse = New System.Windows.Forms.OpenFileDialog()
        Me.cmdSaveOnly = New System.Windows.Forms.Button()
        Me.DataGridViewTextnImageColumn1 = New garroTia.DataGridViewTextnImageColumn()
        Me.DataGridViewTextnImageColumn2 = New garroTia.DataGridViewTextnImageColumn()
        Me.grpBxServiceInfo = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nudDuration = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.radioBtnAutoImport = New System.Windows.Forms.RadioButton()
        Me.radioBtnManualImport = New System.Windows.Forms.RadioButton()
        Me.grpBxServerInfo = New System.Windows.Forms.GroupBox()
        Me.cboVersion = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtITUser = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtITPassword = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtITDB = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtITServer = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbDefaultIncomeAccount = New System.Windows.Forms.ComboBox()
        Me.cmbDefaultExpenseAccount = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.rbtnGLMapping = New System.Windows.Forms.RadioButton()
        Me.rbtnTableMapping = New System.Windows.Forms.RadioButton()
        Me.SaleSPurchaseTab.SuspendLayout()
        Me.SalesTab.SuspendLayout()
        CType(Me.dgITAllocation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PurchaseTab.SuspendLayout()
        CType(Me.dgITAllocationPurchase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBxServiceInfo.SuspendLayout()
        CType(Me.nudDuration, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBxServerInfo.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SaleSPurchaseTab
        '
        Me.SaleSPurchaseTab.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaleSPurchaseTab.Controls.Add(Me.SalesTab)
        Me.SaleSPurchaseTab.Controls.Add(Me.PurchaseTab)
        Me.SaleSPurchaseTab.Location = New System.Drawing.Point(11, 200)
        Me.SaleSPurchaseTab.Name = "SaleSPurchaseTab"
        Me.SaleSPurchaseTab.SelectedIndex = 0
        Me.SaleSPurchaseTab.Size = New System.Drawing.Size(1081, 319)
        Me.SaleSPurchaseTab.TabIndex = 113
        '
        'SalesTab
        '
        Me.SalesTab.Controls.Add(Me.ChkCustomerPO)
        Me.SalesTab.Controls.Add(Me.cmdDeleteSales)
        Me.SalesTab.Controls.Add(Me.Label23)
        Me.SalesTab.Controls.Add(Me.dgITAllocation)
        Me.SalesTab.Controls.Add(Me.cboComments)
        Me.SalesTab.Controls.Add(Me.Label24)
        Me.SalesTab.Controls.Add(Me.cmdAdd)
        Me.SalesTab.Controls.Add(Me.cboInvoice)
        Me.SalesTab.Controls.Add(Me.Label22)
        Me.SalesTab.Controls.Add(Me.Label17)
        Me.SalesTab.Controls.Add(Me.cboSalesDate)
        Me.SalesTab.Location = New System.Drawing.Point(4, 22)
        Me.SalesTab.Name = "SalesTab"
        Me.SalesTab.Padding = New System.Windows.Forms.Padding(3)
        Me.SalesTab.Size = New System.Drawing.Size(1073, 293)
        Me.SalesTab.TabIndex = 0
        Me.SalesTab.Text = "Sales"
        Me.SalesTab.UseVisualStyleBackColor = True
        '
        'ChkCustomerPO
        '
        Me.ChkCustomerPO.AutoSize = True
        Me.ChkCustomerPO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkCustomerPO.Location = New System.Drawing.Point(149, 87)
        Me.ChkCustomerPO.Name = "ChkCustomerPO"
        Me.ChkCustomerPO.Size = New System.Drawing.Size(297, 17)
        Me.ChkCustomerPO.TabIndex = 110
        Me.ChkCustomerPO.Text = "Use IT Quoter Customer Reference to MYOB PO Number"
        Me.ChkCustomerPO.UseVisualStyleBackColor = True
        '
        'cmdDeleteSales
        '
        Me.cmdDeleteSales.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDeleteSales.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDeleteSales.Location = New System.Drawing.Point(982, 117)
        Me.cmdDeleteSales.Name = "cmdDeleteSales"
        Me.cmdDeleteSales.Size = New System.Drawing.Size(75, 20)
        Me.cmdDeleteSales.TabIndex = 109
        Me.cmdDeleteSales.Text = "Delete"
        Me.cmdDeleteSales.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(8, 63)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(62, 13)
        Me.Label23.TabIndex = 96
        Me.Label23.Text = "Comments"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dgITAllocation
        '
        Me.dgITAllocation.AllowUserToAddRows = False
        Me.dgITAllocation.AllowUserToDeleteRows = False
        Me.dgITAllocation.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgITAllocation.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgITAllocation.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgITAllocation.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ITQuoterCode, Me.GLCode, Me.LayOutType, Me.DeliveryStatus, Me.DataGridViewTextBoxColumn2, Me.DefaultItemSale, Me.IsExcludedSale})
        Me.dgITAllocation.Enabled = False
        Me.dgITAllocation.Location = New System.Drawing.Point(11, 142)
        Me.dgITAllocation.Name = "dgITAllocation"
        Me.dgITAllocation.Size = New System.Drawing.Size(1046, 145)
        Me.dgITAllocation.TabIndex = 97
        '
        'ITQuoterCode
        '
        Me.ITQuoterCode.HeaderText = "ITQuoter Code"
        Me.ITQuoterCode.Name = "ITQuoterCode"
        Me.ITQuoterCode.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ITQuoterCode.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'GLCode
        '
        Me.GLCode.HeaderText = "GL Code"
        Me.GLCode.Items.AddRange(New Object() {"Integer", "Text"})
        Me.GLCode.Name = "GLCode"
        '
        'LayOutType
        '
        Me.LayOutType.FillWeight = 150.0!
        Me.LayOutType.HeaderText = "Lay Out Type"
        Me.LayOutType.Items.AddRange(New Object() {"Item", "Miscellaneous", "Professional", "Service", "Time Billing"})
        Me.LayOutType.Name = "LayOutType"
        Me.LayOutType.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.LayOutType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'DeliveryStatus
        '
        Me.DeliveryStatus.FillWeight = 150.0!
        Me.DeliveryStatus.HeaderText = "Delivery Status"
        Me.DeliveryStatus.Items.AddRange(New Object() {"To Be Printed", "To be E-mailed", "To Be Printed and E-mailed", "Already Printed or Sent"})
        Me.DeliveryStatus.Name = "DeliveryStatus"
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle1.Format = "N0"
        DataGridViewCellStyle1.NullValue = "0"
        DataGridViewCellStyle1.Padding = New System.Windows.Forms.Padding(0, 0, 33, 0)
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewTextBoxColumn2.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn2.HeaderText = "Mapping Code"
        Me.DataGridViewTextBoxColumn2.Image = My.Resources.Resources.browse
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.ToolTipText = "Click to change"
        '
        'DefaultItemSale
        '
        Me.DefaultItemSale.HeaderText = "Default"
        Me.DefaultItemSale.Name = "DefaultItemSale"
        '
        'IsExcludedSale
        '
        Me.IsExcludedSale.HeaderText = "IsExcluded"
        Me.IsExcludedSale.Name = "IsExcludedSale"
        Me.IsExcludedSale.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.IsExcludedSale.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'cboComments
        '
        Me.cboComments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboComments.DisplayMember = "Comment"
        Me.cboComments.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboComments.FormattingEnabled = True
        Me.cboComments.Location = New System.Drawing.Point(148, 60)
        Me.cboComments.Name = "cboComments"
        Me.cboComments.Size = New System.Drawing.Size(909, 21)
        Me.cboComments.TabIndex = 95
        Me.cboComments.ValueMember = "CommentID"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label24.Location = New System.Drawing.Point(8, 121)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(285, 13)
        Me.Label24.TabIndex = 98
        Me.Label24.Text = "Please enter the mapping for ITQuoter for MYOB"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdd.Location = New System.Drawing.Point(901, 117)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(75, 20)
        Me.cmdAdd.TabIndex = 99
        Me.cmdAdd.Text = "Add"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'cboInvoice
        '
        Me.cboInvoice.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboInvoice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInvoice.FormattingEnabled = True
        Me.cboInvoice.Location = New System.Drawing.Point(148, 6)
        Me.cboInvoice.Name = "cboInvoice"
        Me.cboInvoice.Size = New System.Drawing.Size(909, 21)
        Me.cboInvoice.TabIndex = 88
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(8, 36)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(55, 13)
        Me.Label22.TabIndex = 94
        Me.Label22.Text = "Sale Date"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(8, 9)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(118, 13)
        Me.Label17.TabIndex = 89
        Me.Label17.Text = "Select invoice number"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboSalesDate
        '
        Me.cboSalesDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSalesDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSalesDate.FormattingEnabled = True
        Me.cboSalesDate.Location = New System.Drawing.Point(148, 33)
        Me.cboSalesDate.Name = "cboSalesDate"
        Me.cboSalesDate.Size = New System.Drawing.Size(909, 21)
        Me.cboSalesDate.TabIndex = 93
        '
        'PurchaseTab
        '
        Me.PurchaseTab.Controls.Add(Me.cmdDeletePurchase)
        Me.PurchaseTab.Controls.Add(Me.Label29)
        Me.PurchaseTab.Controls.Add(Me.cmdPurchase)
        Me.PurchaseTab.Controls.Add(Me.cboPurchase)
        Me.PurchaseTab.Controls.Add(Me.Label30)
        Me.PurchaseTab.Controls.Add(Me.Label31)
        Me.PurchaseTab.Controls.Add(Me.cboPurchaseDate)
        Me.PurchaseTab.Controls.Add(Me.dgITAllocationPurchase)
        Me.PurchaseTab.Location = New System.Drawing.Point(4, 22)
        Me.PurchaseTab.Name = "PurchaseTab"
        Me.PurchaseTab.Padding = New System.Windows.Forms.Padding(3)
        Me.PurchaseTab.Size = New System.Drawing.Size(1073, 293)
        Me.PurchaseTab.TabIndex = 1
        Me.PurchaseTab.Text = "Purchases"
        Me.PurchaseTab.UseVisualStyleBackColor = True
        '
        'cmdDeletePurchase
        '
        Me.cmdDeletePurchase.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDeletePurchase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDeletePurchase.Location = New System.Drawing.Point(992, 60)
        Me.cmdDeletePurchase.Name = "cmdDeletePurchase"
        Me.cmdDeletePurchase.Size = New System.Drawing.Size(75, 20)
        Me.cmdDeletePurchase.TabIndex = 108
        Me.cmdDeletePurchase.Text = "Delete"
        Me.cmdDeletePurchase.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label29.Location = New System.Drawing.Point(13, 62)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(285, 13)
        Me.Label29.TabIndex = 106
        Me.Label29.Text = "Please enter the mapping for ITQuoter for MYOB"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdPurchase
        '
        Me.cmdPurchase.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPurchase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPurchase.Location = New System.Drawing.Point(911, 60)
        Me.cmdPurchase.Name = "cmdPurchase"
        Me.cmdPurchase.Size = New System.Drawing.Size(75, 20)
        Me.cmdPurchase.TabIndex = 107
        Me.cmdPurchase.Text = "Add"
        Me.cmdPurchase.UseVisualStyleBackColor = True
        '
        'cboPurchase
        '
        Me.cboPurchase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPurchase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPurchase.FormattingEnabled = True
        Me.cboPurchase.Location = New System.Drawing.Point(153, 6)
        Me.cboPurchase.Name = "cboPurchase"
        Me.cboPurchase.Size = New System.Drawing.Size(917, 21)
        Me.cboPurchase.TabIndex = 100
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(13, 36)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(78, 13)
        Me.Label30.TabIndex = 103
        Me.Label30.Text = "Purchase Date"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(13, 9)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(98, 13)
        Me.Label31.TabIndex = 101
        Me.Label31.Text = "Select Purchase ID"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboPurchaseDate
        '
        Me.cboPurchaseDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPurchaseDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPurchaseDate.FormattingEnabled = True
        Me.cboPurchaseDate.Location = New System.Drawing.Point(153, 33)
        Me.cboPurchaseDate.Name = "cboPurchaseDate"
        Me.cboPurchaseDate.Size = New System.Drawing.Size(917, 21)
        Me.cboPurchaseDate.TabIndex = 102
        '
        'dgITAllocationPurchase
        '
        Me.dgITAllocationPurchase.AllowUserToAddRows = False
        Me.dgITAllocationPurchase.AllowUserToDeleteRows = False
        Me.dgITAllocationPurchase.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgITAllocationPurchase.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgITAllocationPurchase.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgITAllocationPurchase.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewComboBoxColumn1, Me.DataGridViewComboBoxColumn2, Me.DataGridViewComboBoxColumn3, Me.DataGridViewTextBoxColumn3, Me.DefaultItemPurchase, Me.IsExcludedPurchase})
        Me.dgITAllocationPurchase.Location = New System.Drawing.Point(6, 86)
        Me.dgITAllocationPurchase.Name = "dgITAllocationPurchase"
        Me.dgITAllocationPurchase.Size = New System.Drawing.Size(1061, 259)
        Me.dgITAllocationPurchase.TabIndex = 98
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "ITQuoter Code"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'DataGridViewComboBoxColumn1
        '
        Me.DataGridViewComboBoxColumn1.HeaderText = "GL Code"
        Me.DataGridViewComboBoxColumn1.Items.AddRange(New Object() {"Integer", "Text"})
        Me.DataGridViewComboBoxColumn1.Name = "DataGridViewComboBoxColumn1"
        '
        'DataGridViewComboBoxColumn2
        '
        Me.DataGridViewComboBoxColumn2.FillWeight = 150.0!
        Me.DataGridViewComboBoxColumn2.HeaderText = "Lay Out Type"
        Me.DataGridViewComboBoxColumn2.Items.AddRange(New Object() {"Item", "Miscellaneous", "Professional", "Service"})
        Me.DataGridViewComboBoxColumn2.Name = "DataGridViewComboBoxColumn2"
        Me.DataGridViewComboBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewComboBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'DataGridViewComboBoxColumn3
        '
        Me.DataGridViewComboBoxColumn3.FillWeight = 150.0!
        Me.DataGridViewComboBoxColumn3.HeaderText = "Delivery Status"
        Me.DataGridViewComboBoxColumn3.Items.AddRange(New Object() {"To Be Printed", "To be E-mailed", "To Be Printed and E-mailed", "Already Printed or Sent"})
        Me.DataGridViewComboBoxColumn3.Name = "DataGridViewComboBoxColumn3"
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle2.Format = "N0"
        DataGridViewCellStyle2.NullValue = "0"
        DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(0, 0, 33, 0)
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn3.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn3.HeaderText = "Mapping Code"
        Me.DataGridViewTextBoxColumn3.Image = My.Resources.Resources.browse
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DefaultItemPurchase
        '
        Me.DefaultItemPurchase.HeaderText = "Default"
        Me.DefaultItemPurchase.Name = "DefaultItemPurchase"
        '
        'IsExcludedPurchase
        '
        Me.IsExcludedPurchase.HeaderText = "IsExcluded"
        Me.IsExcludedPurchase.Name = "IsExcludedPurchase"
        '
        'btnITSave
        '
        Me.btnITSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnITSave.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnITSave.Location = New System.Drawing.Point(979, 525)
        Me.btnITSave.Name = "btnITSave"
        Me.btnITSave.Size = New System.Drawing.Size(113, 23)
        Me.btnITSave.TabIndex = 112
        Me.btnITSave.Text = "Save and Exit"
        Me.btnITSave.UseVisualStyleBackColor = False
        '
        'dlgFileBrowse
        '
        Me.dlgFileBrowse.FileName = "OpenFileDialog1"
        '
        'cmdSaveOnly
        '
        Me.cmdSaveOnly.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSaveOnly.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdSaveOnly.Location = New System.Drawing.Point(854, 525)
        Me.cmdSaveOnly.Name = "cmdSaveOnly"
        Me.cmdSaveOnly.Size = New System.Drawing.Size(113, 23)
        Me.cmdSaveOnly.TabIndex = 116
        Me.cmdSaveOnly.Text = "Save"
        Me.cmdSaveOnly.UseVisualStyleBackColor = False
        '
        'DataGridViewTextnImageColumn1
        '
        DataGridViewCellStyle3.Format = "N0"
        DataGridViewCellStyle3.NullValue = "0"
        DataGridViewCellStyle3.Padding = New System.Windows.Forms.Padding(0, 0, 33, 0)
        Me.DataGridViewTextnImageColumn1.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextnImageColumn1.FillWeight = 150.0!
        Me.DataGridViewTextnImageColumn1.HeaderText = "Mapping Code"
        Me.DataGridViewTextnImageColumn1.Image = My.Resources.Resources.browse
        Me.DataGridViewTextnImageColumn1.Name = "DataGridViewTextnImageColumn1"
        Me.DataGridViewTextnImageColumn1.ReadOnly = True
        Me.DataGridViewTextnImageColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextnImageColumn1.ToolTipText = "Click to change"
        Me.DataGridViewTextnImageColumn1.Width = 130
        '
        'DataGridViewTextnImageColumn2
        '
        DataGridViewCellStyle4.Format = "N0"
        DataGridViewCellStyle4.NullValue = "0"
        DataGridViewCellStyle4.Padding = New System.Windows.Forms.Padding(0, 0, 33, 0)
        Me.DataGridViewTextnImageColumn2.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextnImageColumn2.FillWeight = 150.0!
        Me.DataGridViewTextnImageColumn2.HeaderText = "Mapping Code"
        Me.DataGridViewTextnImageColumn2.Image = My.Resources.Resources.browse
        Me.DataGridViewTextnImageColumn2.Name = "DataGridViewTextnImageColumn2"
        Me.DataGridViewTextnImageColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextnImageColumn2.Width = 130
        '
        'grpBxServiceInfo
        '
        Me.grpBxServiceInfo.Controls.Add(Me.Label3)
        Me.grpBxServiceInfo.Controls.Add(Me.nudDuration)
        Me.grpBxServiceInfo.Controls.Add(Me.Label2)
        Me.grpBxServiceInfo.Controls.Add(Me.Label1)
        Me.grpBxServiceInfo.Controls.Add(Me.radioBtnAutoImport)
        Me.grpBxServiceInfo.Controls.Add(Me.radioBtnManualImport)
        Me.grpBxServiceInfo.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpBxServiceInfo.Location = New System.Drawing.Point(698, 5)
        Me.grpBxServiceInfo.Name = "grpBxServiceInfo"
        Me.grpBxServiceInfo.Size = New System.Drawing.Size(394, 79)
        Me.grpBxServiceInfo.TabIndex = 117
        Me.grpBxServiceInfo.TabStop = False
        Me.grpBxServiceInfo.Text = "Import Settings"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(161, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 127
        Me.Label3.Text = "Mins."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudDuration
        '
        Me.nudDuration.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudDuration.Location = New System.Drawing.Point(115, 44)
        Me.nudDuration.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudDuration.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudDuration.Name = "nudDuration"
        Me.nudDuration.Size = New System.Drawing.Size(40, 22)
        Me.nudDuration.TabIndex = 125
        Me.nudDuration.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(18, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 124
        Me.Label2.Text = "Sync Interval"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(18, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 123
        Me.Label1.Text = "Sync Type"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'radioBtnAutoImport
        '
        Me.radioBtnAutoImport.AutoSize = True
        Me.radioBtnAutoImport.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radioBtnAutoImport.Location = New System.Drawing.Point(183, 19)
        Me.radioBtnAutoImport.Name = "radioBtnAutoImport"
        Me.radioBtnAutoImport.Size = New System.Drawing.Size(49, 17)
        Me.radioBtnAutoImport.TabIndex = 122
        Me.radioBtnAutoImport.Text = "Auto"
        Me.radioBtnAutoImport.UseVisualStyleBackColor = True
        '
        'radioBtnManualImport
        '
        Me.radioBtnManualImport.AutoSize = True
        Me.radioBtnManualImport.Checked = True
        Me.radioBtnManualImport.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radioBtnManualImport.Location = New System.Drawing.Point(115, 19)
        Me.radioBtnManualImport.Name = "radioBtnManualImport"
        Me.radioBtnManualImport.Size = New System.Drawing.Size(62, 17)
        Me.radioBtnManualImport.TabIndex = 120
        Me.radioBtnManualImport.TabStop = True
        Me.radioBtnManualImport.Text = "Manual"
        Me.radioBtnManualImport.UseVisualStyleBackColor = True
        '
        'grpBxServerInfo
        '
        Me.grpBxServerInfo.Controls.Add(Me.cboVersion)
        Me.grpBxServerInfo.Controls.Add(Me.Label19)
        Me.grpBxServerInfo.Controls.Add(Me.Label15)
        Me.grpBxServerInfo.Controls.Add(Me.txtITUser)
        Me.grpBxServerInfo.Controls.Add(Me.Label16)
        Me.grpBxServerInfo.Controls.Add(Me.txtITPassword)
        Me.grpBxServerInfo.Controls.Add(Me.Label14)
        Me.grpBxServerInfo.Controls.Add(Me.txtITDB)
        Me.grpBxServerInfo.Controls.Add(Me.Label12)
        Me.grpBxServerInfo.Controls.Add(Me.txtITServer)
        Me.grpBxServerInfo.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpBxServerInfo.Location = New System.Drawing.Point(11, 5)
        Me.grpBxServerInfo.Name = "grpBxServerInfo"
        Me.grpBxServerInfo.Size = New System.Drawing.Size(681, 189)
        Me.grpBxServerInfo.TabIndex = 128
        Me.grpBxServerInfo.TabStop = False
        Me.grpBxServerInfo.Text = "Database Sever Settings"
        '
        'cboVersion
        '
        Me.cboVersion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboVersion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVersion.FormattingEnabled = True
        Me.cboVersion.Items.AddRange(New Object() {"V5.4+", "V6.0+"})
        Me.cboVersion.Location = New System.Drawing.Point(168, 146)
        Me.cboVersion.Name = "cboVersion"
        Me.cboVersion.Size = New System.Drawing.Size(493, 21)
        Me.cboVersion.TabIndex = 124
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(13, 144)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(146, 19)
        Me.Label19.TabIndex = 125
        Me.Label19.Text = "Version"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label15.Location = New System.Drawing.Point(12, 82)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(148, 21)
        Me.Label15.TabIndex = 121
        Me.Label15.Text = "User Name"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtITUser
        '
        Me.txtITUser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtITUser.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtITUser.Location = New System.Drawing.Point(168, 82)
        Me.txtITUser.Name = "txtITUser"
        Me.txtITUser.Size = New System.Drawing.Size(493, 21)
        Me.txtITUser.TabIndex = 120
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label16.Location = New System.Drawing.Point(12, 113)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(147, 21)
        Me.Label16.TabIndex = 123
        Me.Label16.Text = "Password"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtITPassword
        '
        Me.txtITPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtITPassword.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtITPassword.Location = New System.Drawing.Point(168, 114)
        Me.txtITPassword.Name = "txtITPassword"
        Me.txtITPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtITPassword.Size = New System.Drawing.Size(493, 21)
        Me.txtITPassword.TabIndex = 122
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label14.Location = New System.Drawing.Point(12, 50)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(150, 22)
        Me.Label14.TabIndex = 119
        Me.Label14.Text = "Database Name"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtITDB
        '
        Me.txtITDB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtITDB.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtITDB.Location = New System.Drawing.Point(168, 50)
        Me.txtITDB.Name = "txtITDB"
        Me.txtITDB.Size = New System.Drawing.Size(493, 21)
        Me.txtITDB.TabIndex = 118
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label12.Location = New System.Drawing.Point(12, 18)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(153, 22)
        Me.Label12.TabIndex = 117
        Me.Label12.Text = "Server Name"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtITServer
        '
        Me.txtITServer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtITServer.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtITServer.Location = New System.Drawing.Point(168, 18)
        Me.txtITServer.Name = "txtITServer"
        Me.txtITServer.Size = New System.Drawing.Size(493, 21)
        Me.txtITServer.TabIndex = 116
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbDefaultIncomeAccount)
        Me.GroupBox1.Controls.Add(Me.cmbDefaultExpenseAccount)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.rbtnGLMapping)
        Me.GroupBox1.Controls.Add(Me.rbtnTableMapping)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.GroupBox1.Location = New System.Drawing.Point(698, 90)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(394, 104)
        Me.GroupBox1.TabIndex = 129
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Mapping Settings"
        '
        'cmbDefaultIncomeAccount
        '
        Me.cmbDefaultIncomeAccount.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.cmbDefaultIncomeAccount.FormattingEnabled = True
        Me.cmbDefaultIncomeAccount.Location = New System.Drawing.Point(185, 71)
        Me.cmbDefaultIncomeAccount.Name = "cmbDefaultIncomeAccount"
        Me.cmbDefaultIncomeAccount.Size = New System.Drawing.Size(189, 21)
        Me.cmbDefaultIncomeAccount.TabIndex = 5
        '
        'cmbDefaultExpenseAccount
        '
        Me.cmbDefaultExpenseAccount.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.cmbDefaultExpenseAccount.FormattingEnabled = True
        Me.cmbDefaultExpenseAccount.Location = New System.Drawing.Point(185, 45)
        Me.cmbDefaultExpenseAccount.Name = "cmbDefaultExpenseAccount"
        Me.cmbDefaultExpenseAccount.Size = New System.Drawing.Size(189, 21)
        Me.cmbDefaultExpenseAccount.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label5.Location = New System.Drawing.Point(18, 74)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(130, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Default Income Account"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label4.Location = New System.Drawing.Point(18, 47)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(159, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Default Cost of Sales Account"
        '
        'rbtnGLMapping
        '
        Me.rbtnGLMapping.AutoSize = True
        Me.rbtnGLMapping.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.rbtnGLMapping.Location = New System.Drawing.Point(183, 21)
        Me.rbtnGLMapping.Name = "rbtnGLMapping"
        Me.rbtnGLMapping.Size = New System.Drawing.Size(140, 17)
        Me.rbtnGLMapping.TabIndex = 1
        Me.rbtnGLMapping.Text = "Use GL Code Mapping"
        Me.rbtnGLMapping.UseVisualStyleBackColor = True
        '
        'rbtnTableMapping
        '
        Me.rbtnTableMapping.AutoSize = True
        Me.rbtnTableMapping.Checked = True
        Me.rbtnTableMapping.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.rbtnTableMapping.Location = New System.Drawing.Point(21, 21)
        Me.rbtnTableMapping.Name = "rbtnTableMapping"
        Me.rbtnTableMapping.Size = New System.Drawing.Size(124, 17)
        Me.rbtnTableMapping.TabIndex = 0
        Me.rbtnTableMapping.TabStop = True
        Me.rbtnTableMapping.Text = "Use Table Mapping"
        Me.rbtnTableMapping.UseVisualStyleBackColor = True
        '
        'FormConfigITQuoter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1101, 560)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpBxServerInfo)
        Me.Controls.Add(Me.grpBxServiceInfo)
        Me.Controls.Add(Me.cmdSaveOnly)
        Me.Controls.Add(Me.SaleSPurchaseTab)
        Me.Controls.Add(Me.btnITSave)
        Me.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FormConfigITQuoter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "IT Quoter Configuration"
        Me.SaleSPurchaseTab.ResumeLayout(False)
        Me.SalesTab.ResumeLayout(False)
        Me.SalesTab.PerformLayout()
        CType(Me.dgITAllocation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PurchaseTab.ResumeLayout(False)
        Me.PurchaseTab.PerformLayout()
        CType(Me.dgITAllocationPurchase, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBxServiceInfo.ResumeLayout(False)
        Me.grpBxServiceInfo.PerformLayout()
        CType(Me.nudDuration, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBxServerInfo.ResumeLayout(False)
        Me.grpBxServerInfo.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SaleSPurchaseTab As System.Windows.Forms.TabControl
    Friend WithEvents SalesTab As System.Windows.Forms.TabPage
    Friend WithEvents cmdDeleteSales As System.Windows.Forms.Button
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents dgITAllocation As System.Windows.Forms.DataGridView
    Friend WithEvents cboComments As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cboInvoice As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cboSalesDate As System.Windows.Forms.ComboBox
    Friend WithEvents PurchaseTab As System.Windows.Forms.TabPage
    Friend WithEvents cmdDeletePurchase As System.Windows.Forms.Button
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents cmdPurchase As System.Windows.Forms.Button
    Friend WithEvents cboPurchase As System.Windows.Forms.ComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents cboPurchaseDate As System.Windows.Forms.ComboBox
    Friend WithEvents dgITAllocationPurchase As System.Windows.Forms.DataGridView
    Friend WithEvents btnITSave As System.Windows.Forms.Button
    Friend WithEvents dlgFileBrowse As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ChkCustomerPO As System.Windows.Forms.CheckBox
    Friend WithEvents cmdSaveOnly As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextnImageColumn1 As DataGridViewTextnImageColumn
    Friend WithEvents DataGridViewTextnImageColumn2 As DataGridViewTextnImageColumn
    Friend WithEvents grpBxServiceInfo As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents radioBtnAutoImport As System.Windows.Forms.RadioButton
    Friend WithEvents radioBtnManualImport As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nudDuration As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn1 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn2 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn3 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextnImageColumn
    Friend WithEvents DefaultItemPurchase As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents IsExcludedPurchase As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ITQuoterCode As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents GLCode As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents LayOutType As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DeliveryStatus As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextnImageColumn
    Friend WithEvents DefaultItemSale As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents IsExcludedSale As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents grpBxServerInfo As System.Windows.Forms.GroupBox
    Friend WithEvents cboVersion As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtITUser As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtITPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtITDB As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtITServer As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnGLMapping As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnTableMapping As System.Windows.Forms.RadioButton
    Friend WithEvents cmbDefaultIncomeAccount As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDefaultExpenseAccount As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
