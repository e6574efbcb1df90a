<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormConfigAutotask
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle14 = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.dlgFileBrowse = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ckbSummaryNotes = New System.Windows.Forms.CheckBox()
        Me.ckbDefaultAllocDirect = New System.Windows.Forms.CheckBox()
        Me.btnSaveOnly = New System.Windows.Forms.Button()
        Me.tabMappings = New System.Windows.Forms.TabControl()
        Me.tpSales = New System.Windows.Forms.TabPage()
        Me.dgAllocation = New System.Windows.Forms.DataGridView()
        Me.XMLCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WorkType = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.LayoutTyp = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DeliveryStatus = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.MYOBCode = New garroTia.DataGridViewTextnImageColumn()
        Me.ExtendedPrice = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.IsDefault = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpInvoice = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.panelInvNumberSettings = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboMapTo = New System.Windows.Forms.ComboBox()
        Me.cbxInvoiceNbTag = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ckbSavePrepaidNull = New System.Windows.Forms.CheckBox()
        Me.ckbImportInvoiceNumber = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cbxLabelTicketTitle = New System.Windows.Forms.CheckBox()
        Me.cbxLabelTicketNumber = New System.Windows.Forms.CheckBox()
        Me.CbxCostDescription = New System.Windows.Forms.CheckBox()
        Me.ckbUseContact = New System.Windows.Forms.CheckBox()
        Me.ckbUseEngineer = New System.Windows.Forms.CheckBox()
        Me.cbxTicketTitle = New System.Windows.Forms.CheckBox()
        Me.cbxTicketNumber = New System.Windows.Forms.CheckBox()
        Me.tpAutoTask = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.gbWebApiCredentials = New System.Windows.Forms.Panel()
        Me.cmdTestApiConnection = New System.Windows.Forms.Button()
        Me.txtWebApiPassword = New System.Windows.Forms.TextBox()
        Me.txtWebApiUserName = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.rbWebServiceApi = New System.Windows.Forms.RadioButton()
        Me.rbXmlDataFile = New System.Windows.Forms.RadioButton()
        Me.grImportSchedule = New System.Windows.Forms.GroupBox()
        Me.lblLastImportDate = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.dtImportTime = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rbYesterDay = New System.Windows.Forms.RadioButton()
        Me.rbToday = New System.Windows.Forms.RadioButton()
        Me.rbLastMonth = New System.Windows.Forms.RadioButton()
        Me.rbThisMonth = New System.Windows.Forms.RadioButton()
        Me.rbLastWeek = New System.Windows.Forms.RadioButton()
        Me.rbThisWeek = New System.Windows.Forms.RadioButton()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextnImageColumn1 = New garroTia.DataGridViewTextnImageColumn()
        Me.chkWorkDate = New System.Windows.Forms.CheckBox()
        Me.tabMappings.SuspendLayout()
        Me.tpSales.SuspendLayout()
        CType(Me.dgAllocation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tpInvoice.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.panelInvNumberSettings.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.tpAutoTask.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.gbWebApiCredentials.SuspendLayout()
        Me.grImportSchedule.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnSave.Location = New System.Drawing.Point(762, 515)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(110, 29)
        Me.btnSave.TabIndex = 91
        Me.btnSave.Text = "Save and  Exit"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'dlgFileBrowse
        '
        Me.dlgFileBrowse.FileName = "OpenFileDialog1"
        '
        'ckbSummaryNotes
        '
        Me.ckbSummaryNotes.AutoSize = True
        Me.ckbSummaryNotes.BackColor = System.Drawing.Color.Transparent
        Me.ckbSummaryNotes.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ckbSummaryNotes.Location = New System.Drawing.Point(12, 212)
        Me.ckbSummaryNotes.Name = "ckbSummaryNotes"
        Me.ckbSummaryNotes.Size = New System.Drawing.Size(223, 17)
        Me.ckbSummaryNotes.TabIndex = 111
        Me.ckbSummaryNotes.Text = "Put Summary notes on description"
        Me.ToolTip1.SetToolTip(Me.ckbSummaryNotes, "Put Summary Notes rom Xml to Description")
        Me.ckbSummaryNotes.UseVisualStyleBackColor = False
        '
        'ckbDefaultAllocDirect
        '
        Me.ckbDefaultAllocDirect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ckbDefaultAllocDirect.AutoSize = True
        Me.ckbDefaultAllocDirect.BackColor = System.Drawing.Color.Transparent
        Me.ckbDefaultAllocDirect.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ckbDefaultAllocDirect.Location = New System.Drawing.Point(10, 521)
        Me.ckbDefaultAllocDirect.Name = "ckbDefaultAllocDirect"
        Me.ckbDefaultAllocDirect.Size = New System.Drawing.Size(351, 17)
        Me.ckbDefaultAllocDirect.TabIndex = 104
        Me.ckbDefaultAllocDirect.Text = "Use Default Allocation Code directly when not configured"
        Me.ckbDefaultAllocDirect.UseVisualStyleBackColor = False
        '
        'btnSaveOnly
        '
        Me.btnSaveOnly.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveOnly.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnSaveOnly.Location = New System.Drawing.Point(641, 515)
        Me.btnSaveOnly.Name = "btnSaveOnly"
        Me.btnSaveOnly.Size = New System.Drawing.Size(110, 29)
        Me.btnSaveOnly.TabIndex = 112
        Me.btnSaveOnly.Text = "Save"
        Me.btnSaveOnly.UseVisualStyleBackColor = False
        '
        'tabMappings
        '
        Me.tabMappings.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabMappings.Controls.Add(Me.tpSales)
        Me.tabMappings.Location = New System.Drawing.Point(7, 318)
        Me.tabMappings.Name = "tabMappings"
        Me.tabMappings.SelectedIndex = 0
        Me.tabMappings.Size = New System.Drawing.Size(867, 188)
        Me.tabMappings.TabIndex = 113
        '
        'tpSales
        '
        Me.tpSales.Controls.Add(Me.dgAllocation)
        Me.tpSales.Location = New System.Drawing.Point(4, 22)
        Me.tpSales.Name = "tpSales"
        Me.tpSales.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSales.Size = New System.Drawing.Size(859, 162)
        Me.tpSales.TabIndex = 0
        Me.tpSales.Text = "Mapping for AutoTask Allocation Codes to MYOB Codes"
        Me.tpSales.UseVisualStyleBackColor = True
        '
        'dgAllocation
        '
        Me.dgAllocation.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgAllocation.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgAllocation.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.dgAllocation.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgAllocation.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.XMLCode, Me.WorkType, Me.LayoutTyp, Me.DeliveryStatus, Me.MYOBCode, Me.ExtendedPrice, Me.IsDefault})
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgAllocation.DefaultCellStyle = DataGridViewCellStyle15
        Me.dgAllocation.Location = New System.Drawing.Point(3, 3)
        Me.dgAllocation.Name = "dgAllocation"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgAllocation.RowHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.dgAllocation.Size = New System.Drawing.Size(853, 156)
        Me.dgAllocation.TabIndex = 95
        '
        'XMLCode
        '
        Me.XMLCode.HeaderText = "Autotask Allocation Code"
        Me.XMLCode.Name = "XMLCode"
        '
        'WorkType
        '
        Me.WorkType.HeaderText = "Work Type"
        Me.WorkType.Items.AddRange(New Object() {"Allocation Code Name", "Role Name"})
        Me.WorkType.Name = "WorkType"
        '
        'LayoutTyp
        '
        Me.LayoutTyp.HeaderText = "LayoutType"
        Me.LayoutTyp.Items.AddRange(New Object() {"Professional", "Item", "Time Billing", "Service", "Miscellaneous"})
        Me.LayoutTyp.Name = "LayoutTyp"
        '
        'DeliveryStatus
        '
        Me.DeliveryStatus.FillWeight = 150.0!
        Me.DeliveryStatus.HeaderText = "Delivery Status"
        Me.DeliveryStatus.Items.AddRange(New Object() {"To Be Printed", "To be E-mailed", "To Be Printed and E-mailed", "Already Printed or Sent"})
        Me.DeliveryStatus.Name = "DeliveryStatus"
        '
        'MYOBCode
        '
        DataGridViewCellStyle14.Padding = New System.Windows.Forms.Padding(0, 0, 33, 0)
        Me.MYOBCode.DefaultCellStyle = DataGridViewCellStyle14
        Me.MYOBCode.HeaderText = "MYOB Code"
        Me.MYOBCode.Image = My.Resources.Resources.browse
        Me.MYOBCode.Name = "MYOBCode"
        Me.MYOBCode.ReadOnly = True
        Me.MYOBCode.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'ExtendedPrice
        '
        Me.ExtendedPrice.FillWeight = 90.0!
        Me.ExtendedPrice.HeaderText = "Use Extended Price"
        Me.ExtendedPrice.Name = "ExtendedPrice"
        '
        'IsDefault
        '
        Me.IsDefault.HeaderText = "Default"
        Me.IsDefault.Name = "IsDefault"
        Me.IsDefault.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.IsDefault.ToolTipText = "Mark Default"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tpInvoice)
        Me.TabControl1.Controls.Add(Me.tpAutoTask)
        Me.TabControl1.Location = New System.Drawing.Point(7, 6)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(867, 306)
        Me.TabControl1.TabIndex = 114
        '
        'tpInvoice
        '
        Me.tpInvoice.Controls.Add(Me.TableLayoutPanel1)
        Me.tpInvoice.Location = New System.Drawing.Point(4, 22)
        Me.tpInvoice.Name = "tpInvoice"
        Me.tpInvoice.Size = New System.Drawing.Size(859, 280)
        Me.tpInvoice.TabIndex = 2
        Me.tpInvoice.Text = "Invoice Settings"
        Me.tpInvoice.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox3, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 245.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(854, 275)
        Me.TableLayoutPanel1.TabIndex = 132
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.panelInvNumberSettings)
        Me.GroupBox1.Controls.Add(Me.ckbSavePrepaidNull)
        Me.GroupBox1.Controls.Add(Me.ckbImportInvoiceNumber)
        Me.GroupBox1.Location = New System.Drawing.Point(430, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(421, 269)
        Me.GroupBox1.TabIndex = 130
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Invoice Settings"
        '
        'panelInvNumberSettings
        '
        Me.panelInvNumberSettings.Controls.Add(Me.Label6)
        Me.panelInvNumberSettings.Controls.Add(Me.cboMapTo)
        Me.panelInvNumberSettings.Controls.Add(Me.cbxInvoiceNbTag)
        Me.panelInvNumberSettings.Controls.Add(Me.Label5)
        Me.panelInvNumberSettings.Enabled = False
        Me.panelInvNumberSettings.Location = New System.Drawing.Point(6, 95)
        Me.panelInvNumberSettings.Name = "panelInvNumberSettings"
        Me.panelInvNumberSettings.Size = New System.Drawing.Size(412, 131)
        Me.panelInvNumberSettings.TabIndex = 104
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(17, 35)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(143, 13)
        Me.Label6.TabIndex = 83
        Me.Label6.Text = "Select XML tag for Invoice #"
        '
        'cboMapTo
        '
        Me.cboMapTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMapTo.FormattingEnabled = True
        Me.cboMapTo.Items.AddRange(New Object() {"Invoice Number", "Journal Memo", "Purchase Order Number"})
        Me.cboMapTo.Location = New System.Drawing.Point(191, 78)
        Me.cboMapTo.Name = "cboMapTo"
        Me.cboMapTo.Size = New System.Drawing.Size(215, 21)
        Me.cboMapTo.TabIndex = 85
        '
        'cbxInvoiceNbTag
        '
        Me.cbxInvoiceNbTag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxInvoiceNbTag.FormattingEnabled = True
        Me.cbxInvoiceNbTag.Items.AddRange(New Object() {"Invoice Id", "Invoice Number"})
        Me.cbxInvoiceNbTag.Location = New System.Drawing.Point(191, 32)
        Me.cbxInvoiceNbTag.Name = "cbxInvoiceNbTag"
        Me.cbxInvoiceNbTag.Size = New System.Drawing.Size(215, 21)
        Me.cbxInvoiceNbTag.TabIndex = 82
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(17, 82)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 13)
        Me.Label5.TabIndex = 84
        Me.Label5.Text = "Map To"
        '
        'ckbSavePrepaidNull
        '
        Me.ckbSavePrepaidNull.AutoSize = True
        Me.ckbSavePrepaidNull.BackColor = System.Drawing.Color.Transparent
        Me.ckbSavePrepaidNull.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ckbSavePrepaidNull.Location = New System.Drawing.Point(13, 29)
        Me.ckbSavePrepaidNull.Name = "ckbSavePrepaidNull"
        Me.ckbSavePrepaidNull.Size = New System.Drawing.Size(200, 17)
        Me.ckbSavePrepaidNull.TabIndex = 103
        Me.ckbSavePrepaidNull.Text = "Put Prepaid Hours with $0 cost"
        Me.ckbSavePrepaidNull.UseVisualStyleBackColor = False
        '
        'ckbImportInvoiceNumber
        '
        Me.ckbImportInvoiceNumber.AutoSize = True
        Me.ckbImportInvoiceNumber.BackColor = System.Drawing.Color.Transparent
        Me.ckbImportInvoiceNumber.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ckbImportInvoiceNumber.Location = New System.Drawing.Point(13, 64)
        Me.ckbImportInvoiceNumber.Name = "ckbImportInvoiceNumber"
        Me.ckbImportInvoiceNumber.Size = New System.Drawing.Size(200, 17)
        Me.ckbImportInvoiceNumber.TabIndex = 102
        Me.ckbImportInvoiceNumber.Text = "Put Invoice Number on Import"
        Me.ckbImportInvoiceNumber.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.chkWorkDate)
        Me.GroupBox3.Controls.Add(Me.cbxLabelTicketTitle)
        Me.GroupBox3.Controls.Add(Me.cbxLabelTicketNumber)
        Me.GroupBox3.Controls.Add(Me.CbxCostDescription)
        Me.GroupBox3.Controls.Add(Me.ckbSummaryNotes)
        Me.GroupBox3.Controls.Add(Me.ckbUseContact)
        Me.GroupBox3.Controls.Add(Me.ckbUseEngineer)
        Me.GroupBox3.Controls.Add(Me.cbxTicketTitle)
        Me.GroupBox3.Controls.Add(Me.cbxTicketNumber)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(421, 269)
        Me.GroupBox3.TabIndex = 131
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "MYOB Invoice Description"
        '
        'cbxLabelTicketTitle
        '
        Me.cbxLabelTicketTitle.AutoSize = True
        Me.cbxLabelTicketTitle.BackColor = System.Drawing.Color.Transparent
        Me.cbxLabelTicketTitle.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cbxLabelTicketTitle.Location = New System.Drawing.Point(35, 104)
        Me.cbxLabelTicketTitle.Name = "cbxLabelTicketTitle"
        Me.cbxLabelTicketTitle.Size = New System.Drawing.Size(248, 17)
        Me.cbxLabelTicketTitle.TabIndex = 114
        Me.cbxLabelTicketTitle.Text = "Put label 'Ticket Title' before ticket title"
        Me.cbxLabelTicketTitle.UseVisualStyleBackColor = False
        '
        'cbxLabelTicketNumber
        '
        Me.cbxLabelTicketNumber.AutoSize = True
        Me.cbxLabelTicketNumber.BackColor = System.Drawing.Color.Transparent
        Me.cbxLabelTicketNumber.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cbxLabelTicketNumber.Location = New System.Drawing.Point(35, 50)
        Me.cbxLabelTicketNumber.Name = "cbxLabelTicketNumber"
        Me.cbxLabelTicketNumber.Size = New System.Drawing.Size(292, 17)
        Me.cbxLabelTicketNumber.TabIndex = 113
        Me.cbxLabelTicketNumber.Text = "Put label 'Ticket Number' before ticket number"
        Me.cbxLabelTicketNumber.UseVisualStyleBackColor = False
        '
        'CbxCostDescription
        '
        Me.CbxCostDescription.AutoSize = True
        Me.CbxCostDescription.BackColor = System.Drawing.Color.Transparent
        Me.CbxCostDescription.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.CbxCostDescription.Location = New System.Drawing.Point(12, 239)
        Me.CbxCostDescription.Name = "CbxCostDescription"
        Me.CbxCostDescription.Size = New System.Drawing.Size(228, 17)
        Me.CbxCostDescription.TabIndex = 112
        Me.CbxCostDescription.Text = "Put Cost Comments  on description"
        Me.CbxCostDescription.UseVisualStyleBackColor = False
        '
        'ckbUseContact
        '
        Me.ckbUseContact.AutoSize = True
        Me.ckbUseContact.BackColor = System.Drawing.Color.Transparent
        Me.ckbUseContact.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ckbUseContact.Location = New System.Drawing.Point(12, 131)
        Me.ckbUseContact.Name = "ckbUseContact"
        Me.ckbUseContact.Size = New System.Drawing.Size(176, 17)
        Me.ckbUseContact.TabIndex = 109
        Me.ckbUseContact.Text = "Put Contact on description"
        Me.ckbUseContact.UseVisualStyleBackColor = False
        '
        'ckbUseEngineer
        '
        Me.ckbUseEngineer.AutoSize = True
        Me.ckbUseEngineer.BackColor = System.Drawing.Color.Transparent
        Me.ckbUseEngineer.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ckbUseEngineer.Location = New System.Drawing.Point(12, 158)
        Me.ckbUseEngineer.Name = "ckbUseEngineer"
        Me.ckbUseEngineer.Size = New System.Drawing.Size(182, 17)
        Me.ckbUseEngineer.TabIndex = 110
        Me.ckbUseEngineer.Text = "Put Engineer on description"
        Me.ckbUseEngineer.UseVisualStyleBackColor = False
        '
        'cbxTicketTitle
        '
        Me.cbxTicketTitle.AutoSize = True
        Me.cbxTicketTitle.BackColor = System.Drawing.Color.Transparent
        Me.cbxTicketTitle.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cbxTicketTitle.Location = New System.Drawing.Point(12, 77)
        Me.cbxTicketTitle.Name = "cbxTicketTitle"
        Me.cbxTicketTitle.Size = New System.Drawing.Size(194, 17)
        Me.cbxTicketTitle.TabIndex = 108
        Me.cbxTicketTitle.Text = "Put Ticket Title on description"
        Me.cbxTicketTitle.UseVisualStyleBackColor = False
        '
        'cbxTicketNumber
        '
        Me.cbxTicketNumber.AutoSize = True
        Me.cbxTicketNumber.BackColor = System.Drawing.Color.Transparent
        Me.cbxTicketNumber.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cbxTicketNumber.Location = New System.Drawing.Point(12, 23)
        Me.cbxTicketNumber.Name = "cbxTicketNumber"
        Me.cbxTicketNumber.Size = New System.Drawing.Size(215, 17)
        Me.cbxTicketNumber.TabIndex = 107
        Me.cbxTicketNumber.Text = "Put Ticket Number on description"
        Me.cbxTicketNumber.UseVisualStyleBackColor = False
        '
        'tpAutoTask
        '
        Me.tpAutoTask.Controls.Add(Me.TableLayoutPanel2)
        Me.tpAutoTask.Location = New System.Drawing.Point(4, 22)
        Me.tpAutoTask.Name = "tpAutoTask"
        Me.tpAutoTask.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAutoTask.Size = New System.Drawing.Size(1076, 250)
        Me.tpAutoTask.TabIndex = 1
        Me.tpAutoTask.Text = "AutoTask Settings"
        Me.tpAutoTask.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.grImportSchedule, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 248.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1065, 248)
        Me.TableLayoutPanel2.TabIndex = 132
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.gbWebApiCredentials)
        Me.GroupBox2.Controls.Add(Me.rbWebServiceApi)
        Me.GroupBox2.Controls.Add(Me.rbXmlDataFile)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(526, 242)
        Me.GroupBox2.TabIndex = 132
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "AutoTask Data Source Settings"
        '
        'gbWebApiCredentials
        '
        Me.gbWebApiCredentials.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbWebApiCredentials.Controls.Add(Me.cmdTestApiConnection)
        Me.gbWebApiCredentials.Controls.Add(Me.txtWebApiPassword)
        Me.gbWebApiCredentials.Controls.Add(Me.txtWebApiUserName)
        Me.gbWebApiCredentials.Controls.Add(Me.Label10)
        Me.gbWebApiCredentials.Controls.Add(Me.Label9)
        Me.gbWebApiCredentials.Location = New System.Drawing.Point(24, 79)
        Me.gbWebApiCredentials.Name = "gbWebApiCredentials"
        Me.gbWebApiCredentials.Size = New System.Drawing.Size(494, 147)
        Me.gbWebApiCredentials.TabIndex = 3
        '
        'cmdTestApiConnection
        '
        Me.cmdTestApiConnection.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdTestApiConnection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTestApiConnection.Location = New System.Drawing.Point(368, 97)
        Me.cmdTestApiConnection.Name = "cmdTestApiConnection"
        Me.cmdTestApiConnection.Size = New System.Drawing.Size(108, 28)
        Me.cmdTestApiConnection.TabIndex = 5
        Me.cmdTestApiConnection.Text = "Test Credentials"
        Me.cmdTestApiConnection.UseVisualStyleBackColor = True
        '
        'txtWebApiPassword
        '
        Me.txtWebApiPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWebApiPassword.Location = New System.Drawing.Point(105, 62)
        Me.txtWebApiPassword.MaxLength = 20
        Me.txtWebApiPassword.Name = "txtWebApiPassword"
        Me.txtWebApiPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtWebApiPassword.Size = New System.Drawing.Size(371, 20)
        Me.txtWebApiPassword.TabIndex = 3
        '
        'txtWebApiUserName
        '
        Me.txtWebApiUserName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWebApiUserName.Location = New System.Drawing.Point(105, 24)
        Me.txtWebApiUserName.Name = "txtWebApiUserName"
        Me.txtWebApiUserName.Size = New System.Drawing.Size(371, 20)
        Me.txtWebApiUserName.TabIndex = 2
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(5, 66)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(71, 13)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Api Password"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(5, 28)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(78, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Api User Name"
        '
        'rbWebServiceApi
        '
        Me.rbWebServiceApi.AutoSize = True
        Me.rbWebServiceApi.Location = New System.Drawing.Point(13, 64)
        Me.rbWebServiceApi.Name = "rbWebServiceApi"
        Me.rbWebServiceApi.Size = New System.Drawing.Size(136, 17)
        Me.rbWebServiceApi.TabIndex = 2
        Me.rbWebServiceApi.Text = "AutoTask Web Service"
        Me.rbWebServiceApi.UseVisualStyleBackColor = True
        '
        'rbXmlDataFile
        '
        Me.rbXmlDataFile.AutoSize = True
        Me.rbXmlDataFile.Checked = True
        Me.rbXmlDataFile.Location = New System.Drawing.Point(13, 28)
        Me.rbXmlDataFile.Name = "rbXmlDataFile"
        Me.rbXmlDataFile.Size = New System.Drawing.Size(141, 17)
        Me.rbXmlDataFile.TabIndex = 1
        Me.rbXmlDataFile.TabStop = True
        Me.rbXmlDataFile.Text = "AutoTask XML Data File"
        Me.rbXmlDataFile.UseVisualStyleBackColor = True
        '
        'grImportSchedule
        '
        Me.grImportSchedule.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grImportSchedule.Controls.Add(Me.lblLastImportDate)
        Me.grImportSchedule.Controls.Add(Me.Label8)
        Me.grImportSchedule.Controls.Add(Me.dtImportTime)
        Me.grImportSchedule.Controls.Add(Me.Label7)
        Me.grImportSchedule.Controls.Add(Me.Label1)
        Me.grImportSchedule.Controls.Add(Me.rbYesterDay)
        Me.grImportSchedule.Controls.Add(Me.rbToday)
        Me.grImportSchedule.Controls.Add(Me.rbLastMonth)
        Me.grImportSchedule.Controls.Add(Me.rbThisMonth)
        Me.grImportSchedule.Controls.Add(Me.rbLastWeek)
        Me.grImportSchedule.Controls.Add(Me.rbThisWeek)
        Me.grImportSchedule.Enabled = False
        Me.grImportSchedule.Location = New System.Drawing.Point(535, 3)
        Me.grImportSchedule.Name = "grImportSchedule"
        Me.grImportSchedule.Size = New System.Drawing.Size(527, 242)
        Me.grImportSchedule.TabIndex = 133
        Me.grImportSchedule.TabStop = False
        Me.grImportSchedule.Text = "Import Schedule"
        '
        'lblLastImportDate
        '
        Me.lblLastImportDate.AutoSize = True
        Me.lblLastImportDate.Location = New System.Drawing.Point(132, 206)
        Me.lblLastImportDate.Name = "lblLastImportDate"
        Me.lblLastImportDate.Size = New System.Drawing.Size(27, 13)
        Me.lblLastImportDate.TabIndex = 89
        Me.lblLastImportDate.Text = "N/A"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(19, 206)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(85, 13)
        Me.Label8.TabIndex = 88
        Me.Label8.Text = "Last Import Date"
        '
        'dtImportTime
        '
        Me.dtImportTime.CustomFormat = "hh:mm tt"
        Me.dtImportTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtImportTime.Location = New System.Drawing.Point(131, 165)
        Me.dtImportTime.Name = "dtImportTime"
        Me.dtImportTime.ShowUpDown = True
        Me.dtImportTime.Size = New System.Drawing.Size(121, 20)
        Me.dtImportTime.TabIndex = 87
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(19, 169)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(91, 13)
        Me.Label7.TabIndex = 86
        Me.Label7.Text = "Import daily at "
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(19, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(259, 13)
        Me.Label1.TabIndex = 85
        Me.Label1.Text = "Select a duration for invoices to be imported"
        '
        'rbYesterDay
        '
        Me.rbYesterDay.AutoSize = True
        Me.rbYesterDay.BackColor = System.Drawing.Color.Transparent
        Me.rbYesterDay.Location = New System.Drawing.Point(19, 100)
        Me.rbYesterDay.Name = "rbYesterDay"
        Me.rbYesterDay.Size = New System.Drawing.Size(72, 17)
        Me.rbYesterDay.TabIndex = 84
        Me.rbYesterDay.Tag = "yesterday"
        Me.rbYesterDay.Text = "Yesterday"
        Me.rbYesterDay.UseVisualStyleBackColor = False
        '
        'rbToday
        '
        Me.rbToday.AutoSize = True
        Me.rbToday.BackColor = System.Drawing.Color.Transparent
        Me.rbToday.Checked = True
        Me.rbToday.Location = New System.Drawing.Point(19, 69)
        Me.rbToday.Name = "rbToday"
        Me.rbToday.Size = New System.Drawing.Size(55, 17)
        Me.rbToday.TabIndex = 83
        Me.rbToday.TabStop = True
        Me.rbToday.Tag = "today"
        Me.rbToday.Text = "Today"
        Me.rbToday.UseVisualStyleBackColor = False
        '
        'rbLastMonth
        '
        Me.rbLastMonth.AutoSize = True
        Me.rbLastMonth.Location = New System.Drawing.Point(261, 100)
        Me.rbLastMonth.Name = "rbLastMonth"
        Me.rbLastMonth.Size = New System.Drawing.Size(78, 17)
        Me.rbLastMonth.TabIndex = 82
        Me.rbLastMonth.Tag = "lastmonth"
        Me.rbLastMonth.Text = "Last Month"
        Me.rbLastMonth.UseVisualStyleBackColor = True
        '
        'rbThisMonth
        '
        Me.rbThisMonth.AutoSize = True
        Me.rbThisMonth.Location = New System.Drawing.Point(261, 69)
        Me.rbThisMonth.Name = "rbThisMonth"
        Me.rbThisMonth.Size = New System.Drawing.Size(78, 17)
        Me.rbThisMonth.TabIndex = 81
        Me.rbThisMonth.Tag = "thismonth"
        Me.rbThisMonth.Text = "This Month"
        Me.rbThisMonth.UseVisualStyleBackColor = True
        '
        'rbLastWeek
        '
        Me.rbLastWeek.AutoSize = True
        Me.rbLastWeek.Location = New System.Drawing.Point(131, 100)
        Me.rbLastWeek.Name = "rbLastWeek"
        Me.rbLastWeek.Size = New System.Drawing.Size(77, 17)
        Me.rbLastWeek.TabIndex = 80
        Me.rbLastWeek.Tag = "lastweek"
        Me.rbLastWeek.Text = "Last Week"
        Me.rbLastWeek.UseVisualStyleBackColor = True
        '
        'rbThisWeek
        '
        Me.rbThisWeek.AutoSize = True
        Me.rbThisWeek.BackColor = System.Drawing.Color.Transparent
        Me.rbThisWeek.Location = New System.Drawing.Point(131, 69)
        Me.rbThisWeek.Name = "rbThisWeek"
        Me.rbThisWeek.Size = New System.Drawing.Size(77, 17)
        Me.rbThisWeek.TabIndex = 79
        Me.rbThisWeek.Tag = "thisweek"
        Me.rbThisWeek.Text = "This Week"
        Me.rbThisWeek.UseVisualStyleBackColor = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Autotask Allocation Code"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 160
        '
        'DataGridViewTextnImageColumn1
        '
        DataGridViewCellStyle1.Padding = New System.Windows.Forms.Padding(0, 0, 33, 0)
        Me.DataGridViewTextnImageColumn1.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewTextnImageColumn1.HeaderText = "MYOB Code"
        Me.DataGridViewTextnImageColumn1.Image = My.Resources.Resources.browse
        Me.DataGridViewTextnImageColumn1.Name = "DataGridViewTextnImageColumn1"
        Me.DataGridViewTextnImageColumn1.ReadOnly = True
        Me.DataGridViewTextnImageColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextnImageColumn1.Width = 109
        '
        'chkWorkDate
        '
        Me.chkWorkDate.AutoSize = True
        Me.chkWorkDate.BackColor = System.Drawing.Color.Transparent
        Me.chkWorkDate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkWorkDate.Location = New System.Drawing.Point(12, 185)
        Me.chkWorkDate.Name = "chkWorkDate"
        Me.chkWorkDate.Size = New System.Drawing.Size(193, 17)
        Me.chkWorkDate.TabIndex = 115
        Me.chkWorkDate.Text = "Put Work Date on description"
        Me.chkWorkDate.UseVisualStyleBackColor = False
        '
        'FormConfigAutotask
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 552)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.tabMappings)
        Me.Controls.Add(Me.btnSaveOnly)
        Me.Controls.Add(Me.ckbDefaultAllocDirect)
        Me.Controls.Add(Me.btnSave)
        Me.MinimumSize = New System.Drawing.Size(892, 565)
        Me.Name = "FormConfigAutotask"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Autotask Configuration"
        Me.tabMappings.ResumeLayout(False)
        Me.tpSales.ResumeLayout(False)
        CType(Me.dgAllocation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tpInvoice.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.panelInvNumberSettings.ResumeLayout(False)
        Me.panelInvNumberSettings.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.tpAutoTask.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.gbWebApiCredentials.ResumeLayout(False)
        Me.gbWebApiCredentials.PerformLayout()
        Me.grImportSchedule.ResumeLayout(False)
        Me.grImportSchedule.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents dlgFileBrowse As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ckbDefaultAllocDirect As System.Windows.Forms.CheckBox
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextnImageColumn1 As garroTia.DataGridViewTextnImageColumn
    Friend WithEvents btnSaveOnly As System.Windows.Forms.Button
    Friend WithEvents tabMappings As System.Windows.Forms.TabControl
    Friend WithEvents tpSales As System.Windows.Forms.TabPage
    Friend WithEvents dgAllocation As System.Windows.Forms.DataGridView
    Friend WithEvents XMLCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WorkType As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents LayoutTyp As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DeliveryStatus As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents MYOBCode As garroTia.DataGridViewTextnImageColumn
    Friend WithEvents ExtendedPrice As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents IsDefault As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpAutoTask As System.Windows.Forms.TabPage
    Friend WithEvents tpInvoice As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cbxLabelTicketTitle As System.Windows.Forms.CheckBox
    Friend WithEvents cbxLabelTicketNumber As System.Windows.Forms.CheckBox
    Friend WithEvents CbxCostDescription As System.Windows.Forms.CheckBox
    Friend WithEvents ckbSummaryNotes As System.Windows.Forms.CheckBox
    Friend WithEvents ckbUseContact As System.Windows.Forms.CheckBox
    Friend WithEvents ckbUseEngineer As System.Windows.Forms.CheckBox
    Friend WithEvents cbxTicketTitle As System.Windows.Forms.CheckBox
    Friend WithEvents cbxTicketNumber As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ckbSavePrepaidNull As System.Windows.Forms.CheckBox
    Friend WithEvents ckbImportInvoiceNumber As System.Windows.Forms.CheckBox
    Friend WithEvents panelInvNumberSettings As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboMapTo As System.Windows.Forms.ComboBox
    Friend WithEvents cbxInvoiceNbTag As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents gbWebApiCredentials As System.Windows.Forms.Panel
    Friend WithEvents cmdTestApiConnection As System.Windows.Forms.Button
    Friend WithEvents txtWebApiPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtWebApiUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents rbWebServiceApi As System.Windows.Forms.RadioButton
    Friend WithEvents rbXmlDataFile As System.Windows.Forms.RadioButton
    Friend WithEvents grImportSchedule As System.Windows.Forms.GroupBox
    Friend WithEvents rbYesterDay As System.Windows.Forms.RadioButton
    Friend WithEvents rbToday As System.Windows.Forms.RadioButton
    Friend WithEvents rbLastMonth As System.Windows.Forms.RadioButton
    Friend WithEvents rbThisMonth As System.Windows.Forms.RadioButton
    Friend WithEvents rbLastWeek As System.Windows.Forms.RadioButton
    Friend WithEvents rbThisWeek As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtImportTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblLastImportDate As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkWorkDate As System.Windows.Forms.CheckBox
End Class
