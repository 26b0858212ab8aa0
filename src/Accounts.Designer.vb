<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Accounts
    Inherits Telerik.WinControls.UI.RadForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Accounts))
        Me.RadStatusStrip1 = New Telerik.WinControls.UI.RadStatusStrip()
        Me.ssStatus = New Telerik.WinControls.UI.RadLabelElement()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.tmrUpdateStartup = New System.Windows.Forms.Timer(Me.components)
        Me.lvEntries = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.UpdateEntryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteEntryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.gbAccounts = New Telerik.WinControls.UI.RadGroupBox()
        Me.llExpot = New System.Windows.Forms.LinkLabel()
        Me.btnAll = New Telerik.WinControls.UI.RadButton()
        Me.lbCarried = New Telerik.WinControls.UI.RadLabel()
        Me.lbCarriedText = New Telerik.WinControls.UI.RadLabel()
        Me.btnNext = New Telerik.WinControls.UI.RadButton()
        Me.btnPrev = New Telerik.WinControls.UI.RadButton()
        Me.btnMenu = New Telerik.WinControls.UI.RadButton()
        Me.btnAdd = New Telerik.WinControls.UI.RadButton()
        Me.btnReports = New Telerik.WinControls.UI.RadButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnMonthlySummary = New Telerik.WinControls.UI.RadToggleButton()
        Me.btnMonthlyDetail = New Telerik.WinControls.UI.RadToggleButton()
        Me.btnListEntries = New Telerik.WinControls.UI.RadToggleButton()
        CType(Me.RadStatusStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.gbAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbAccounts.SuspendLayout()
        CType(Me.btnAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbCarried, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbCarriedText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnPrev, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnReports, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnMonthlySummary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnMonthlyDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnListEntries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadStatusStrip1
        '
        Me.RadStatusStrip1.AutoSize = True
        Me.RadStatusStrip1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.ssStatus})
        Me.RadStatusStrip1.LayoutStyle = Telerik.WinControls.UI.RadStatusBarLayoutStyle.Stack
        Me.RadStatusStrip1.Location = New System.Drawing.Point(0, 492)
        Me.RadStatusStrip1.Name = "RadStatusStrip1"
        Me.RadStatusStrip1.Size = New System.Drawing.Size(1016, 24)
        Me.RadStatusStrip1.TabIndex = 590
        Me.RadStatusStrip1.Text = "RadStatusStrip1"
        '
        'ssStatus
        '
        Me.ssStatus.AccessibleDescription = "RadLabelElement1"
        Me.ssStatus.AccessibleName = "RadLabelElement1"
        Me.ssStatus.Name = "ssStatus"
        Me.RadStatusStrip1.SetSpring(Me.ssStatus, False)
        Me.ssStatus.Text = "RadLabelElement1"
        Me.ssStatus.TextWrap = True
        Me.ssStatus.Visibility = Telerik.WinControls.ElementVisibility.Visible
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "mdb"
        Me.OpenFileDialog1.Filter = "Contacts database|*.mdb"
        '
        'tmrUpdateStartup
        '
        Me.tmrUpdateStartup.Interval = 10000
        '
        'lvEntries
        '
        Me.lvEntries.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvEntries.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lvEntries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvEntries.FullRowSelect = True
        Me.lvEntries.GridLines = True
        Me.lvEntries.HideSelection = False
        Me.lvEntries.Location = New System.Drawing.Point(5, 69)
        Me.lvEntries.MultiSelect = False
        Me.lvEntries.Name = "lvEntries"
        Me.lvEntries.Size = New System.Drawing.Size(992, 320)
        Me.lvEntries.TabIndex = 592
        Me.lvEntries.UseCompatibleStateImageBehavior = False
        Me.lvEntries.View = System.Windows.Forms.View.Details
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UpdateEntryToolStripMenuItem, Me.DeleteEntryToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(143, 48)
        '
        'UpdateEntryToolStripMenuItem
        '
        Me.UpdateEntryToolStripMenuItem.Name = "UpdateEntryToolStripMenuItem"
        Me.UpdateEntryToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.UpdateEntryToolStripMenuItem.Text = "Update Entry"
        '
        'DeleteEntryToolStripMenuItem
        '
        Me.DeleteEntryToolStripMenuItem.Name = "DeleteEntryToolStripMenuItem"
        Me.DeleteEntryToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.DeleteEntryToolStripMenuItem.Text = "Delete Entry"
        '
        'gbAccounts
        '
        Me.gbAccounts.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.gbAccounts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbAccounts.Controls.Add(Me.llExpot)
        Me.gbAccounts.Controls.Add(Me.btnListEntries)
        Me.gbAccounts.Controls.Add(Me.btnMonthlyDetail)
        Me.gbAccounts.Controls.Add(Me.btnAll)
        Me.gbAccounts.Controls.Add(Me.btnMonthlySummary)
        Me.gbAccounts.Controls.Add(Me.lbCarried)
        Me.gbAccounts.Controls.Add(Me.lbCarriedText)
        Me.gbAccounts.Controls.Add(Me.btnNext)
        Me.gbAccounts.Controls.Add(Me.btnPrev)
        Me.gbAccounts.Controls.Add(Me.lvEntries)
        Me.gbAccounts.FooterImageIndex = -1
        Me.gbAccounts.FooterImageKey = ""
        Me.gbAccounts.HeaderImageIndex = -1
        Me.gbAccounts.HeaderImageKey = ""
        Me.gbAccounts.HeaderMargin = New System.Windows.Forms.Padding(0)
        Me.gbAccounts.HeaderText = "Accounts Loading....."
        Me.gbAccounts.Location = New System.Drawing.Point(2, 110)
        Me.gbAccounts.Name = "gbAccounts"
        Me.gbAccounts.Padding = New System.Windows.Forms.Padding(2, 18, 2, 2)
        Me.gbAccounts.RootElement.Padding = New System.Windows.Forms.Padding(2, 18, 2, 2)
        Me.gbAccounts.Size = New System.Drawing.Size(1002, 394)
        Me.gbAccounts.TabIndex = 593
        Me.gbAccounts.Text = "Accounts Loading....."
        '
        'llExpot
        '
        Me.llExpot.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.llExpot.AutoSize = True
        Me.llExpot.Location = New System.Drawing.Point(832, 18)
        Me.llExpot.Name = "llExpot"
        Me.llExpot.Size = New System.Drawing.Size(145, 13)
        Me.llExpot.TabIndex = 600
        Me.llExpot.TabStop = True
        Me.llExpot.Text = "Export to Spreadsheet (csv)"
        '
        'btnAll
        '
        Me.btnAll.Location = New System.Drawing.Point(211, 21)
        Me.btnAll.Name = "btnAll"
        Me.btnAll.Size = New System.Drawing.Size(75, 40)
        Me.btnAll.TabIndex = 598
        Me.btnAll.Text = "Show All"
        Me.btnAll.TextWrap = True
        '
        'lbCarried
        '
        Me.lbCarried.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbCarried.AutoSize = False
        Me.lbCarried.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lbCarried.BorderVisible = True
        Me.lbCarried.Location = New System.Drawing.Point(891, 40)
        Me.lbCarried.Name = "lbCarried"
        Me.lbCarried.Size = New System.Drawing.Size(86, 24)
        Me.lbCarried.TabIndex = 597
        Me.lbCarried.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbCarriedText
        '
        Me.lbCarriedText.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbCarriedText.Location = New System.Drawing.Point(805, 43)
        Me.lbCarriedText.Name = "lbCarriedText"
        Me.lbCarriedText.Size = New System.Drawing.Size(86, 18)
        Me.lbCarriedText.TabIndex = 596
        Me.lbCarriedText.Text = "Carried Forward"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(86, 21)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(75, 40)
        Me.btnNext.TabIndex = 594
        Me.btnNext.Text = "Next Month"
        Me.btnNext.TextWrap = True
        '
        'btnPrev
        '
        Me.btnPrev.Location = New System.Drawing.Point(5, 21)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(75, 40)
        Me.btnPrev.TabIndex = 593
        Me.btnPrev.Text = "Previous Month"
        Me.btnPrev.TextWrap = True
        '
        'btnMenu
        '
        Me.btnMenu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMenu.Location = New System.Drawing.Point(924, 75)
        Me.btnMenu.Name = "btnMenu"
        Me.btnMenu.Size = New System.Drawing.Size(80, 35)
        Me.btnMenu.TabIndex = 596
        Me.btnMenu.Text = "Menu"
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Location = New System.Drawing.Point(838, 12)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(166, 57)
        Me.btnAdd.TabIndex = 597
        Me.btnAdd.Text = "Add Income Or Expense"
        '
        'btnReports
        '
        Me.btnReports.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReports.Enabled = False
        Me.btnReports.Location = New System.Drawing.Point(838, 75)
        Me.btnReports.Name = "btnReports"
        Me.btnReports.Size = New System.Drawing.Size(80, 35)
        Me.btnReports.TabIndex = 597
        Me.btnReports.Text = "Reports"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Image = My.Resources.Resources.selverix_250x98
        Me.PictureBox1.Location = New System.Drawing.Point(2, 2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(252, 100)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 591
        Me.PictureBox1.TabStop = False
        '
        'btnMonthlySummary
        '
        Me.btnMonthlySummary.Location = New System.Drawing.Point(465, 21)
        Me.btnMonthlySummary.Name = "btnMonthlySummary"
        Me.btnMonthlySummary.Size = New System.Drawing.Size(85, 40)
        Me.btnMonthlySummary.TabIndex = 598
        Me.btnMonthlySummary.Text = "Monthly Summary"
        Me.btnMonthlySummary.TextWrap = True
        '
        'btnMonthlyDetail
        '
        Me.btnMonthlyDetail.Location = New System.Drawing.Point(377, 21)
        Me.btnMonthlyDetail.Name = "btnMonthlyDetail"
        Me.btnMonthlyDetail.Size = New System.Drawing.Size(85, 40)
        Me.btnMonthlyDetail.TabIndex = 599
        Me.btnMonthlyDetail.Text = "Monthly Detail"
        Me.btnMonthlyDetail.TextWrap = True
        '
        'btnListEntries
        '
        Me.btnListEntries.Location = New System.Drawing.Point(553, 21)
        Me.btnListEntries.Name = "btnListEntries"
        Me.btnListEntries.Size = New System.Drawing.Size(85, 40)
        Me.btnListEntries.TabIndex = 600
        Me.btnListEntries.Text = "List All Income && Expenses"
        Me.btnListEntries.TextWrap = True
        '
        'Accounts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 516)
        Me.Controls.Add(Me.btnReports)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnMenu)
        Me.Controls.Add(Me.gbAccounts)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.RadStatusStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1024, 550)
        Me.Name = "Accounts"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ObraTo"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.RadStatusStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.gbAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbAccounts.ResumeLayout(False)
        Me.gbAccounts.PerformLayout()
        CType(Me.btnAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbCarried, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbCarriedText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnPrev, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnReports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnMonthlySummary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnMonthlyDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnListEntries, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RadStatusStrip1 As Telerik.WinControls.UI.RadStatusStrip
    Friend WithEvents ssStatus As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents tmrUpdateStartup As System.Windows.Forms.Timer
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lvEntries As System.Windows.Forms.ListView
    Friend WithEvents gbAccounts As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents btnMenu As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnAdd As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnNext As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnPrev As Telerik.WinControls.UI.RadButton
    Friend WithEvents lbCarried As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lbCarriedText As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnAll As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnReports As Telerik.WinControls.UI.RadButton
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents UpdateEntryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteEntryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents llExpot As System.Windows.Forms.LinkLabel
    Friend WithEvents btnMonthlySummary As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents btnMonthlyDetail As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents btnListEntries As Telerik.WinControls.UI.RadToggleButton

End Class
