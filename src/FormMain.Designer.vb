<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AutoTaskToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ITQuoterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AutoTaskToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ITQuoteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PathConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AutotaskToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ITQuoterToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RegisterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.MainStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.MYOBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ConfigurationToolStripMenuItem, Me.ReportsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(992, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AutoTaskToolStripMenuItem, Me.ITQuoterToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'AutoTaskToolStripMenuItem
        '
        Me.AutoTaskToolStripMenuItem.Name = "AutoTaskToolStripMenuItem"
        Me.AutoTaskToolStripMenuItem.Size = New System.Drawing.Size(121, 22)
        Me.AutoTaskToolStripMenuItem.Text = "Autotask"
        '
        'ITQuoterToolStripMenuItem
        '
        Me.ITQuoterToolStripMenuItem.Name = "ITQuoterToolStripMenuItem"
        Me.ITQuoterToolStripMenuItem.Size = New System.Drawing.Size(121, 22)
        Me.ITQuoterToolStripMenuItem.Text = "IT Quoter"
        '
        'ConfigurationToolStripMenuItem
        '
        Me.ConfigurationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MYOBToolStripMenuItem, Me.AutoTaskToolStripMenuItem1, Me.ITQuoteToolStripMenuItem, Me.PathConfigurationToolStripMenuItem})
        Me.ConfigurationToolStripMenuItem.Name = "ConfigurationToolStripMenuItem"
        Me.ConfigurationToolStripMenuItem.Size = New System.Drawing.Size(84, 20)
        Me.ConfigurationToolStripMenuItem.Text = "Configuration"
        '
        'AutoTaskToolStripMenuItem1
        '
        Me.AutoTaskToolStripMenuItem1.Name = "AutoTaskToolStripMenuItem1"
        Me.AutoTaskToolStripMenuItem1.Size = New System.Drawing.Size(164, 22)
        Me.AutoTaskToolStripMenuItem1.Text = "Autotask"
        '
        'ITQuoteToolStripMenuItem
        '
        Me.ITQuoteToolStripMenuItem.Name = "ITQuoteToolStripMenuItem"
        Me.ITQuoteToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.ITQuoteToolStripMenuItem.Text = "IT Quoter"
        '
        'PathConfigurationToolStripMenuItem
        '
        Me.PathConfigurationToolStripMenuItem.Name = "PathConfigurationToolStripMenuItem"
        Me.PathConfigurationToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.PathConfigurationToolStripMenuItem.Text = "Configuration Path"
        '
        'ReportsToolStripMenuItem
        '
        Me.ReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AutotaskToolStripMenuItem2, Me.ITQuoterToolStripMenuItem1})
        Me.ReportsToolStripMenuItem.Name = "ReportsToolStripMenuItem"
        Me.ReportsToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.ReportsToolStripMenuItem.Text = "Reports"
        '
        'AutotaskToolStripMenuItem2
        '
        Me.AutotaskToolStripMenuItem2.Name = "AutotaskToolStripMenuItem2"
        Me.AutotaskToolStripMenuItem2.Size = New System.Drawing.Size(121, 22)
        Me.AutotaskToolStripMenuItem2.Text = "Autotask"
        '
        'ITQuoterToolStripMenuItem1
        '
        Me.ITQuoterToolStripMenuItem1.Name = "ITQuoterToolStripMenuItem1"
        Me.ITQuoterToolStripMenuItem1.Size = New System.Drawing.Size(121, 22)
        Me.ITQuoterToolStripMenuItem1.Text = "IT Quoter"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem, Me.RegisterToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'RegisterToolStripMenuItem
        '
        Me.RegisterToolStripMenuItem.Name = "RegisterToolStripMenuItem"
        Me.RegisterToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.RegisterToolStripMenuItem.Text = "Register"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBar1, Me.ToolStripStatusLabel1, Me.MainStatus})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 451)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(992, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripProgressBar1.AutoToolTip = True
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(250, 16)
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.ActiveLinkColor = System.Drawing.Color.Black
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(42, 17)
        Me.ToolStripStatusLabel1.Text = "Status:"
        '
        'MainStatus
        '
        Me.MainStatus.AutoSize = False
        Me.MainStatus.ForeColor = System.Drawing.Color.Red
        Me.MainStatus.Name = "MainStatus"
        Me.MainStatus.Size = New System.Drawing.Size(500, 17)
        Me.MainStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MYOBToolStripMenuItem
        '
        Me.MYOBToolStripMenuItem.Name = "MYOBToolStripMenuItem"
        Me.MYOBToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.MYOBToolStripMenuItem.Text = "MYOB"
        '
        'FormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(992, 473)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FormMain"
        Me.Text = "garroTia"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ITQuoterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoTaskToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfigurationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoTaskToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ITQuoteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegisterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents MainStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutotaskToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ITQuoterToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PathConfigurationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MYOBToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
