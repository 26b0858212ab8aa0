<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMenu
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
        Me.btnChangeDatabase = New Telerik.WinControls.UI.RadButton()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.btnClearAll = New Telerik.WinControls.UI.RadButton()
        Me.btnBackUpDatabase = New Telerik.WinControls.UI.RadButton()
        Me.fbdBackup = New System.Windows.Forms.FolderBrowserDialog()
        Me.RadStatusStrip1 = New Telerik.WinControls.UI.RadStatusStrip()
        Me.tsProgressBar = New Telerik.WinControls.UI.RadProgressBarElement()
        Me.ssStatus = New Telerik.WinControls.UI.RadLabelElement()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnMoveDatabase = New Telerik.WinControls.UI.RadButton()
        Me.btnCredits = New Telerik.WinControls.UI.RadButton()
        Me.btnDebit = New Telerik.WinControls.UI.RadButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkVATreg = New Telerik.WinControls.UI.RadCheckBox()
        Me.tbOrganisation = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel2 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.tbUser1 = New Telerik.WinControls.UI.RadTextBox()
        Me.tbUser2 = New Telerik.WinControls.UI.RadTextBox()
        Me.tbUser3 = New Telerik.WinControls.UI.RadTextBox()
        Me.llAbout = New System.Windows.Forms.LinkLabel()
        CType(Me.btnChangeDatabase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnClearAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnBackUpDatabase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadStatusStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.btnMoveDatabase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnCredits, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnDebit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.chkVATreg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbOrganisation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbUser1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbUser2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbUser3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnChangeDatabase
        '
        Me.btnChangeDatabase.ForeColor = System.Drawing.Color.Gray
        Me.btnChangeDatabase.Location = New System.Drawing.Point(10, 29)
        Me.btnChangeDatabase.Name = "btnChangeDatabase"
        Me.btnChangeDatabase.Size = New System.Drawing.Size(94, 42)
        Me.btnChangeDatabase.TabIndex = 0
        Me.btnChangeDatabase.Text = "Select Another Database"
        Me.btnChangeDatabase.TextWrap = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "mdb"
        Me.OpenFileDialog1.Filter = "Contacts database|*.mdb"
        Me.OpenFileDialog1.Title = "Select new contacts database"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "csv"
        Me.SaveFileDialog1.FileName = "ContactExport.csv"
        Me.SaveFileDialog1.Filter = "Comma Seperated Variable|*.csv"
        Me.SaveFileDialog1.Title = "Select file to Export your contacts to"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(10, 74)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(121, 13)
        Me.LinkLabel1.TabIndex = 517
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Current Database Name"
        '
        'btnClearAll
        '
        Me.btnClearAll.BackColor = System.Drawing.Color.Red
        Me.btnClearAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearAll.ForeColor = System.Drawing.Color.White
        Me.btnClearAll.Location = New System.Drawing.Point(409, 29)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.Size = New System.Drawing.Size(94, 42)
        Me.btnClearAll.TabIndex = 4
        Me.btnClearAll.Text = "Clear All"
        '
        'btnBackUpDatabase
        '
        Me.btnBackUpDatabase.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnBackUpDatabase.Location = New System.Drawing.Point(202, 29)
        Me.btnBackUpDatabase.Name = "btnBackUpDatabase"
        Me.btnBackUpDatabase.Size = New System.Drawing.Size(94, 42)
        Me.btnBackUpDatabase.TabIndex = 2
        Me.btnBackUpDatabase.Text = "Backup Database"
        Me.btnBackUpDatabase.TextWrap = True
        '
        'fbdBackup
        '
        Me.fbdBackup.Description = "Please select destination for your backup"
        '
        'RadStatusStrip1
        '
        Me.RadStatusStrip1.AutoSize = True
        Me.RadStatusStrip1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.tsProgressBar, Me.ssStatus})
        Me.RadStatusStrip1.LayoutStyle = Telerik.WinControls.UI.RadStatusBarLayoutStyle.Stack
        Me.RadStatusStrip1.Location = New System.Drawing.Point(0, 274)
        Me.RadStatusStrip1.Name = "RadStatusStrip1"
        Me.RadStatusStrip1.Size = New System.Drawing.Size(539, 24)
        Me.RadStatusStrip1.SizingGrip = False
        Me.RadStatusStrip1.TabIndex = 590
        Me.RadStatusStrip1.Text = "RadStatusStrip1"
        '
        'tsProgressBar
        '
        Me.tsProgressBar.Name = "tsProgressBar"
        Me.tsProgressBar.SeparatorColor1 = System.Drawing.Color.White
        Me.tsProgressBar.SeparatorColor2 = System.Drawing.Color.White
        Me.tsProgressBar.SeparatorColor3 = System.Drawing.Color.White
        Me.tsProgressBar.SeparatorColor4 = System.Drawing.Color.White
        Me.tsProgressBar.SeparatorGradientAngle = 0
        Me.tsProgressBar.SeparatorGradientPercentage1 = 0.4!
        Me.tsProgressBar.SeparatorGradientPercentage2 = 0.6!
        Me.tsProgressBar.SeparatorNumberOfColors = 2
        Me.RadStatusStrip1.SetSpring(Me.tsProgressBar, False)
        Me.tsProgressBar.StepWidth = 14
        Me.tsProgressBar.SweepAngle = 90
        Me.tsProgressBar.Visibility = Telerik.WinControls.ElementVisibility.Visible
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
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnMoveDatabase)
        Me.GroupBox2.Controls.Add(Me.btnBackUpDatabase)
        Me.GroupBox2.Controls.Add(Me.btnChangeDatabase)
        Me.GroupBox2.Controls.Add(Me.LinkLabel1)
        Me.GroupBox2.Controls.Add(Me.btnClearAll)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 146)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(515, 100)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Database"
        '
        'btnMoveDatabase
        '
        Me.btnMoveDatabase.ForeColor = System.Drawing.Color.Gray
        Me.btnMoveDatabase.Location = New System.Drawing.Point(106, 29)
        Me.btnMoveDatabase.Name = "btnMoveDatabase"
        Me.btnMoveDatabase.Size = New System.Drawing.Size(94, 42)
        Me.btnMoveDatabase.TabIndex = 1
        Me.btnMoveDatabase.Text = "Move Database"
        Me.btnMoveDatabase.TextWrap = True
        '
        'btnCredits
        '
        Me.btnCredits.ForeColor = System.Drawing.Color.Gray
        Me.btnCredits.Location = New System.Drawing.Point(390, 17)
        Me.btnCredits.Name = "btnCredits"
        Me.btnCredits.Size = New System.Drawing.Size(111, 42)
        Me.btnCredits.TabIndex = 593
        Me.btnCredits.Text = "Maintain Income Types"
        Me.btnCredits.TextWrap = True
        '
        'btnDebit
        '
        Me.btnDebit.ForeColor = System.Drawing.Color.Gray
        Me.btnDebit.Location = New System.Drawing.Point(390, 69)
        Me.btnDebit.Name = "btnDebit"
        Me.btnDebit.Size = New System.Drawing.Size(111, 42)
        Me.btnDebit.TabIndex = 594
        Me.btnDebit.Text = "Maintain Expense Types"
        Me.btnDebit.TextWrap = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnDebit)
        Me.GroupBox1.Controls.Add(Me.chkVATreg)
        Me.GroupBox1.Controls.Add(Me.btnCredits)
        Me.GroupBox1.Controls.Add(Me.tbOrganisation)
        Me.GroupBox1.Controls.Add(Me.RadLabel2)
        Me.GroupBox1.Controls.Add(Me.RadLabel1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(515, 120)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Organisation Details"
        '
        'chkVATreg
        '
        Me.chkVATreg.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.chkVATreg.Location = New System.Drawing.Point(144, 66)
        Me.chkVATreg.Name = "chkVATreg"
        Me.chkVATreg.Size = New System.Drawing.Size(240, 19)
        Me.chkVATreg.TabIndex = 1
        Me.chkVATreg.Text = "  Tick if organisation is registered for VAT"
        '
        'tbOrganisation
        '
        Me.tbOrganisation.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tbOrganisation.Location = New System.Drawing.Point(144, 39)
        Me.tbOrganisation.MaxLength = 100
        Me.tbOrganisation.Name = "tbOrganisation"
        Me.tbOrganisation.Size = New System.Drawing.Size(240, 21)
        Me.tbOrganisation.TabIndex = 0
        Me.tbOrganisation.TabStop = False
        '
        'RadLabel2
        '
        Me.RadLabel2.Location = New System.Drawing.Point(49, 66)
        Me.RadLabel2.Name = "RadLabel2"
        Me.RadLabel2.Size = New System.Drawing.Size(94, 17)
        Me.RadLabel2.TabIndex = 4
        Me.RadLabel2.Text = "VAT Registered"
        '
        'RadLabel1
        '
        Me.RadLabel1.Location = New System.Drawing.Point(30, 40)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(113, 17)
        Me.RadLabel1.TabIndex = 3
        Me.RadLabel1.Text = "Organisation Name"
        '
        'tbUser1
        '
        Me.tbUser1.Location = New System.Drawing.Point(58, 20)
        Me.tbUser1.MaxLength = 15
        Me.tbUser1.Name = "tbUser1"
        Me.tbUser1.Size = New System.Drawing.Size(190, 20)
        Me.tbUser1.TabIndex = 542
        Me.tbUser1.TabStop = False
        '
        'tbUser2
        '
        Me.tbUser2.Location = New System.Drawing.Point(58, 40)
        Me.tbUser2.MaxLength = 15
        Me.tbUser2.Name = "tbUser2"
        Me.tbUser2.Size = New System.Drawing.Size(190, 20)
        Me.tbUser2.TabIndex = 543
        Me.tbUser2.TabStop = False
        '
        'tbUser3
        '
        Me.tbUser3.Location = New System.Drawing.Point(58, 60)
        Me.tbUser3.MaxLength = 15
        Me.tbUser3.Name = "tbUser3"
        Me.tbUser3.Size = New System.Drawing.Size(190, 20)
        Me.tbUser3.TabIndex = 544
        Me.tbUser3.TabStop = False
        '
        'llAbout
        '
        Me.llAbout.AutoSize = True
        Me.llAbout.Location = New System.Drawing.Point(409, 249)
        Me.llAbout.Name = "llAbout"
        Me.llAbout.Size = New System.Drawing.Size(118, 15)
        Me.llAbout.TabIndex = 591
        Me.llAbout.TabStop = True
        Me.llAbout.Text = "About ObraTo"
        '
        'frmMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(539, 298)
        Me.Controls.Add(Me.llAbout)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.RadStatusStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMenu"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ObraTo: Menu"
        CType(Me.btnChangeDatabase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnClearAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnBackUpDatabase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadStatusStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.btnMoveDatabase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnCredits, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnDebit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.chkVATreg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbOrganisation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbUser1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbUser2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbUser3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnChangeDatabase As Telerik.WinControls.UI.RadButton
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents btnClearAll As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnBackUpDatabase As Telerik.WinControls.UI.RadButton
    Friend WithEvents fbdBackup As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents RadStatusStrip1 As Telerik.WinControls.UI.RadStatusStrip
    Friend WithEvents ssStatus As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents tsProgressBar As Telerik.WinControls.UI.RadProgressBarElement
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnMoveDatabase As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnCredits As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnDebit As Telerik.WinControls.UI.RadButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tbUser1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents tbUser2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents tbUser3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents chkVATreg As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents tbOrganisation As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents llAbout As System.Windows.Forms.LinkLabel
End Class
