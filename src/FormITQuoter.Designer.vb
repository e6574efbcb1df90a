<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormITQuoter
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
        Me.chkAll = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboImportAs = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboImportType = New System.Windows.Forms.ComboBox()
        Me.GrdViewList = New System.Windows.Forms.DataGridView()
        Me.Include = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.cmdITImport = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.btnTest = New System.Windows.Forms.Button()
        CType(Me.GrdViewList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkAll
        '
        Me.chkAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkAll.ForeColor = System.Drawing.Color.Black
        Me.chkAll.Location = New System.Drawing.Point(15, 295)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(144, 20)
        Me.chkAll.TabIndex = 75
        Me.chkAll.Text = "Check/Uncheck All"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(299, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 15)
        Me.Label6.TabIndex = 74
        Me.Label6.Text = "Import As:"
        '
        'cboImportAs
        '
        Me.cboImportAs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboImportAs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboImportAs.FormattingEnabled = True
        Me.cboImportAs.Items.AddRange(New Object() {"Sales", "Purchases"})
        Me.cboImportAs.Location = New System.Drawing.Point(370, 6)
        Me.cboImportAs.Name = "cboImportAs"
        Me.cboImportAs.Size = New System.Drawing.Size(107, 21)
        Me.cboImportAs.TabIndex = 73
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(9, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 15)
        Me.Label5.TabIndex = 72
        Me.Label5.Text = "Import Type:"
        '
        'cboImportType
        '
        Me.cboImportType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboImportType.FormattingEnabled = True
        Me.cboImportType.Items.AddRange(New Object() {"Sales", "Purchases"})
        Me.cboImportType.Location = New System.Drawing.Point(101, 6)
        Me.cboImportType.Name = "cboImportType"
        Me.cboImportType.Size = New System.Drawing.Size(179, 21)
        Me.cboImportType.TabIndex = 71
        '
        'GrdViewList
        '
        Me.GrdViewList.AllowUserToAddRows = False
        Me.GrdViewList.AllowUserToDeleteRows = False
        Me.GrdViewList.AllowUserToOrderColumns = True
        Me.GrdViewList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GrdViewList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdViewList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Include})
        Me.GrdViewList.Location = New System.Drawing.Point(12, 33)
        Me.GrdViewList.MultiSelect = False
        Me.GrdViewList.Name = "GrdViewList"
        Me.GrdViewList.Size = New System.Drawing.Size(465, 254)
        Me.GrdViewList.TabIndex = 69
        '
        'Include
        '
        Me.Include.Frozen = True
        Me.Include.HeaderText = "Include"
        Me.Include.Name = "Include"
        Me.Include.Width = 55
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRefresh.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdRefresh.ForeColor = System.Drawing.Color.Black
        Me.cmdRefresh.Location = New System.Drawing.Point(407, 293)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(70, 22)
        Me.cmdRefresh.TabIndex = 70
        Me.cmdRefresh.Text = "Refresh"
        Me.cmdRefresh.UseVisualStyleBackColor = False
        '
        'cmdITImport
        '
        Me.cmdITImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdITImport.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdITImport.ForeColor = System.Drawing.Color.Black
        Me.cmdITImport.Location = New System.Drawing.Point(321, 293)
        Me.cmdITImport.Name = "cmdITImport"
        Me.cmdITImport.Size = New System.Drawing.Size(80, 22)
        Me.cmdITImport.TabIndex = 66
        Me.cmdITImport.Text = "Import"
        Me.cmdITImport.UseVisualStyleBackColor = False
        '
        'CheckBox1
        '
        Me.CheckBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.ForeColor = System.Drawing.Color.Black
        Me.CheckBox1.Location = New System.Drawing.Point(211, 297)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(69, 17)
        Me.CheckBox1.TabIndex = 76
        Me.CheckBox1.Text = "isService"
        '
        'btnTest
        '
        Me.btnTest.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTest.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnTest.ForeColor = System.Drawing.Color.Black
        Me.btnTest.Location = New System.Drawing.Point(156, 292)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(52, 22)
        Me.btnTest.TabIndex = 77
        Me.btnTest.Text = "test"
        Me.btnTest.UseVisualStyleBackColor = False
        '
        'FormITQuoter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(487, 323)
        Me.Controls.Add(Me.btnTest)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.chkAll)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cboImportAs)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cboImportType)
        Me.Controls.Add(Me.GrdViewList)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.cmdITImport)
        Me.Name = "FormITQuoter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "IT Quoter to MYOB Invoice Import"
        CType(Me.GrdViewList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Include As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents cmdITImport As System.Windows.Forms.Button
    Public WithEvents chkAll As System.Windows.Forms.CheckBox
    Public WithEvents cboImportAs As System.Windows.Forms.ComboBox
    Public WithEvents cboImportType As System.Windows.Forms.ComboBox
    Public WithEvents GrdViewList As System.Windows.Forms.DataGridView
    Public WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents btnTest As System.Windows.Forms.Button
End Class
