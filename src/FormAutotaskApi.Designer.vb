<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormAutotaskApi
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblSum = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.InvoiceDateOrder = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdImport = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dtTo = New System.Windows.Forms.DateTimePicker()
        Me.rbSelected = New System.Windows.Forms.RadioButton()
        Me.rbLastMonth = New System.Windows.Forms.RadioButton()
        Me.rbThisMonth = New System.Windows.Forms.RadioButton()
        Me.rbLastWeek = New System.Windows.Forms.RadioButton()
        Me.rbThisWeek = New System.Windows.Forms.RadioButton()
        Me.dtFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdAbort = New System.Windows.Forms.Button()
        Me.rbYesterday = New System.Windows.Forms.RadioButton()
        Me.rbToday = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblSum
        '
        Me.lblSum.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblSum.ForeColor = System.Drawing.Color.Red
        Me.lblSum.Location = New System.Drawing.Point(245, 224)
        Me.lblSum.Name = "lblSum"
        Me.lblSum.Size = New System.Drawing.Size(171, 15)
        Me.lblSum.TabIndex = 75
        Me.lblSum.Text = "0"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(11, 224)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(220, 13)
        Me.Label7.TabIndex = 74
        Me.Label7.Text = "Total Excluded Tax Amount Imported:"
        '
        'InvoiceDateOrder
        '
        Me.InvoiceDateOrder.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.InvoiceDateOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.InvoiceDateOrder.FormattingEnabled = True
        Me.InvoiceDateOrder.Items.AddRange(New Object() {"Ascending", "Descending"})
        Me.InvoiceDateOrder.Location = New System.Drawing.Point(209, 187)
        Me.InvoiceDateOrder.Name = "InvoiceDateOrder"
        Me.InvoiceDateOrder.Size = New System.Drawing.Size(165, 21)
        Me.InvoiceDateOrder.TabIndex = 73
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Location = New System.Drawing.Point(11, 190)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(184, 13)
        Me.Label3.TabIndex = 72
        Me.Label3.Text = "Invoice Date Import Order:"
        '
        'cmdImport
        '
        Me.cmdImport.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdImport.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdImport.ForeColor = System.Drawing.Color.Black
        Me.cmdImport.Location = New System.Drawing.Point(257, 257)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(75, 22)
        Me.cmdImport.TabIndex = 70
        Me.cmdImport.Text = "Import"
        Me.cmdImport.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbYesterday)
        Me.GroupBox1.Controls.Add(Me.rbToday)
        Me.GroupBox1.Controls.Add(Me.dtTo)
        Me.GroupBox1.Controls.Add(Me.rbSelected)
        Me.GroupBox1.Controls.Add(Me.rbLastMonth)
        Me.GroupBox1.Controls.Add(Me.rbThisMonth)
        Me.GroupBox1.Controls.Add(Me.rbLastWeek)
        Me.GroupBox1.Controls.Add(Me.rbThisWeek)
        Me.GroupBox1.Controls.Add(Me.dtFrom)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(408, 156)
        Me.GroupBox1.TabIndex = 76
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Invoice Dates"
        '
        'dtTo
        '
        Me.dtTo.CustomFormat = "dd/MM/yyyy"
        Me.dtTo.Enabled = False
        Me.dtTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtTo.Location = New System.Drawing.Point(233, 116)
        Me.dtTo.Name = "dtTo"
        Me.dtTo.Size = New System.Drawing.Size(131, 20)
        Me.dtTo.TabIndex = 8
        '
        'rbSelected
        '
        Me.rbSelected.AutoSize = True
        Me.rbSelected.Location = New System.Drawing.Point(20, 90)
        Me.rbSelected.Name = "rbSelected"
        Me.rbSelected.Size = New System.Drawing.Size(98, 17)
        Me.rbSelected.TabIndex = 7
        Me.rbSelected.Text = "Selected Dates"
        Me.rbSelected.UseVisualStyleBackColor = True
        '
        'rbLastMonth
        '
        Me.rbLastMonth.AutoSize = True
        Me.rbLastMonth.Location = New System.Drawing.Point(288, 59)
        Me.rbLastMonth.Name = "rbLastMonth"
        Me.rbLastMonth.Size = New System.Drawing.Size(78, 17)
        Me.rbLastMonth.TabIndex = 6
        Me.rbLastMonth.Text = "Last Month"
        Me.rbLastMonth.UseVisualStyleBackColor = True
        '
        'rbThisMonth
        '
        Me.rbThisMonth.AutoSize = True
        Me.rbThisMonth.Location = New System.Drawing.Point(145, 59)
        Me.rbThisMonth.Name = "rbThisMonth"
        Me.rbThisMonth.Size = New System.Drawing.Size(78, 17)
        Me.rbThisMonth.TabIndex = 5
        Me.rbThisMonth.Text = "This Month"
        Me.rbThisMonth.UseVisualStyleBackColor = True
        '
        'rbLastWeek
        '
        Me.rbLastWeek.AutoSize = True
        Me.rbLastWeek.Location = New System.Drawing.Point(288, 28)
        Me.rbLastWeek.Name = "rbLastWeek"
        Me.rbLastWeek.Size = New System.Drawing.Size(77, 17)
        Me.rbLastWeek.TabIndex = 4
        Me.rbLastWeek.Text = "Last Week"
        Me.rbLastWeek.UseVisualStyleBackColor = True
        '
        'rbThisWeek
        '
        Me.rbThisWeek.AutoSize = True
        Me.rbThisWeek.BackColor = System.Drawing.Color.Transparent
        Me.rbThisWeek.Checked = True
        Me.rbThisWeek.Location = New System.Drawing.Point(145, 28)
        Me.rbThisWeek.Name = "rbThisWeek"
        Me.rbThisWeek.Size = New System.Drawing.Size(77, 17)
        Me.rbThisWeek.TabIndex = 3
        Me.rbThisWeek.TabStop = True
        Me.rbThisWeek.Text = "This Week"
        Me.rbThisWeek.UseVisualStyleBackColor = False
        '
        'dtFrom
        '
        Me.dtFrom.CustomFormat = "dd/MM/yyyy"
        Me.dtFrom.Enabled = False
        Me.dtFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtFrom.Location = New System.Drawing.Point(35, 116)
        Me.dtFrom.Name = "dtFrom"
        Me.dtFrom.Size = New System.Drawing.Size(131, 20)
        Me.dtFrom.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(187, 120)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(20, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "To"
        '
        'cmdAbort
        '
        Me.cmdAbort.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdAbort.Enabled = False
        Me.cmdAbort.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdAbort.ForeColor = System.Drawing.Color.Black
        Me.cmdAbort.Location = New System.Drawing.Point(344, 257)
        Me.cmdAbort.Name = "cmdAbort"
        Me.cmdAbort.Size = New System.Drawing.Size(75, 22)
        Me.cmdAbort.TabIndex = 77
        Me.cmdAbort.Text = "Abort"
        Me.cmdAbort.UseVisualStyleBackColor = False
        '
        'rbYesterday
        '
        Me.rbYesterday.AutoSize = True
        Me.rbYesterday.Location = New System.Drawing.Point(20, 59)
        Me.rbYesterday.Name = "rbYesterday"
        Me.rbYesterday.Size = New System.Drawing.Size(72, 17)
        Me.rbYesterday.TabIndex = 10
        Me.rbYesterday.Text = "Yesterday"
        Me.rbYesterday.UseVisualStyleBackColor = True
        '
        'rbToday
        '
        Me.rbToday.AutoSize = True
        Me.rbToday.BackColor = System.Drawing.Color.Transparent
        Me.rbToday.Checked = True
        Me.rbToday.Location = New System.Drawing.Point(20, 28)
        Me.rbToday.Name = "rbToday"
        Me.rbToday.Size = New System.Drawing.Size(55, 17)
        Me.rbToday.TabIndex = 9
        Me.rbToday.TabStop = True
        Me.rbToday.Text = "Today"
        Me.rbToday.UseVisualStyleBackColor = False
        '
        'FormAutotaskApi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(434, 294)
        Me.Controls.Add(Me.cmdAbort)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.InvoiceDateOrder)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdImport)
        Me.Controls.Add(Me.lblSum)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FormAutotaskApi"
        Me.Text = "Autotask Web API to MYOB Invoice Import"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSum As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents InvoiceDateOrder As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdImport As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbSelected As System.Windows.Forms.RadioButton
    Friend WithEvents rbLastMonth As System.Windows.Forms.RadioButton
    Friend WithEvents rbThisMonth As System.Windows.Forms.RadioButton
    Friend WithEvents rbLastWeek As System.Windows.Forms.RadioButton
    Friend WithEvents rbThisWeek As System.Windows.Forms.RadioButton
    Friend WithEvents dtFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdAbort As System.Windows.Forms.Button
    Friend WithEvents rbYesterday As System.Windows.Forms.RadioButton
    Friend WithEvents rbToday As System.Windows.Forms.RadioButton
End Class
