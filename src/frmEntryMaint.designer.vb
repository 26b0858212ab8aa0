<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEntryMaint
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEntryMaint))
        Me.rbCredit = New Telerik.WinControls.UI.RadRadioButton()
        Me.rbDebit = New Telerik.WinControls.UI.RadRadioButton()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.tbDate = New Telerik.WinControls.UI.RadTextBox()
        Me.tbDescription = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel2 = New Telerik.WinControls.UI.RadLabel()
        Me.tbNet = New Telerik.WinControls.UI.RadTextBox()
        Me.lbNet = New Telerik.WinControls.UI.RadLabel()
        Me.tbVAT = New Telerik.WinControls.UI.RadTextBox()
        Me.lbVAT = New Telerik.WinControls.UI.RadLabel()
        Me.tbGross = New Telerik.WinControls.UI.RadTextBox()
        Me.lbGross = New Telerik.WinControls.UI.RadLabel()
        Me.btnAddEntry = New Telerik.WinControls.UI.RadButton()
        Me.lcColumn = New Telerik.WinControls.UI.RadListControl()
        Me.lbSelectColumn = New Telerik.WinControls.UI.RadLabel()
        Me.llCalcNet = New System.Windows.Forms.LinkLabel()
        Me.llCalcGross = New System.Windows.Forms.LinkLabel()
        Me.chkZeroRated = New Telerik.WinControls.UI.RadCheckBox()
        Me.RadStatusStrip1 = New Telerik.WinControls.UI.RadStatusStrip()
        Me.ssStatus = New Telerik.WinControls.UI.RadLabelElement()
        Me.lbInvalidDate = New Telerik.WinControls.UI.RadLabel()
        Me.lbInvalidDescription = New Telerik.WinControls.UI.RadLabel()
        Me.lbInvalidColumn = New Telerik.WinControls.UI.RadLabel()
        Me.lbInvalidCalculation = New Telerik.WinControls.UI.RadLabel()
        Me.lbInvalidThree = New Telerik.WinControls.UI.RadLabel()
        Me.RadGroupBox1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.llDeleteEntry = New System.Windows.Forms.LinkLabel()
        CType(Me.rbCredit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rbDebit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbNet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbNet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbVAT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbVAT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbGross, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbGross, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnAddEntry, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbSelectColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkZeroRated, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadStatusStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbInvalidDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbInvalidDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbInvalidColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbInvalidCalculation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbInvalidThree, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadGroupBox1.SuspendLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'rbCredit
        '
        Me.rbCredit.Location = New System.Drawing.Point(139, 19)
        Me.rbCredit.Name = "rbCredit"
        Me.rbCredit.Size = New System.Drawing.Size(156, 18)
        Me.rbCredit.TabIndex = 2
        Me.rbCredit.Text = "Income - Money Coming In"
        '
        'rbDebit
        '
        Me.rbDebit.Location = New System.Drawing.Point(139, 38)
        Me.rbDebit.Name = "rbDebit"
        Me.rbDebit.Size = New System.Drawing.Size(168, 18)
        Me.rbDebit.TabIndex = 3
        Me.rbDebit.Text = "Expense - Money Going Out"
        '
        'RadLabel1
        '
        Me.RadLabel1.Location = New System.Drawing.Point(22, 13)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(70, 18)
        Me.RadLabel1.TabIndex = 2
        Me.RadLabel1.Text = "Receipt Date"
        '
        'tbDate
        '
        Me.tbDate.Location = New System.Drawing.Point(93, 12)
        Me.tbDate.MaxLength = 9
        Me.tbDate.Name = "tbDate"
        Me.tbDate.Size = New System.Drawing.Size(68, 20)
        Me.tbDate.TabIndex = 0
        Me.tbDate.TabStop = False
        '
        'tbDescription
        '
        Me.tbDescription.Location = New System.Drawing.Point(93, 38)
        Me.tbDescription.MaxLength = 100
        Me.tbDescription.Multiline = True
        Me.tbDescription.Name = "tbDescription"
        Me.tbDescription.RootElement.StretchVertically = True
        Me.tbDescription.Size = New System.Drawing.Size(300, 48)
        Me.tbDescription.TabIndex = 1
        Me.tbDescription.TabStop = False
        '
        'RadLabel2
        '
        Me.RadLabel2.Location = New System.Drawing.Point(29, 41)
        Me.RadLabel2.Name = "RadLabel2"
        Me.RadLabel2.Size = New System.Drawing.Size(63, 18)
        Me.RadLabel2.TabIndex = 4
        Me.RadLabel2.Text = "Description"
        '
        'tbNet
        '
        Me.tbNet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbNet.BackColor = System.Drawing.Color.White
        Me.tbNet.EnableTheming = False
        Me.tbNet.Location = New System.Drawing.Point(93, 413)
        Me.tbNet.Name = "tbNet"
        Me.tbNet.Size = New System.Drawing.Size(60, 22)
        Me.tbNet.TabIndex = 5
        Me.tbNet.TabStop = False
        Me.tbNet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbNet
        '
        Me.lbNet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbNet.Location = New System.Drawing.Point(68, 417)
        Me.lbNet.Name = "lbNet"
        Me.lbNet.Size = New System.Drawing.Size(24, 18)
        Me.lbNet.TabIndex = 6
        Me.lbNet.Text = "Net"
        '
        'tbVAT
        '
        Me.tbVAT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbVAT.BackColor = System.Drawing.Color.White
        Me.tbVAT.EnableTheming = False
        Me.tbVAT.Location = New System.Drawing.Point(93, 440)
        Me.tbVAT.Name = "tbVAT"
        Me.tbVAT.Size = New System.Drawing.Size(60, 22)
        Me.tbVAT.TabIndex = 6
        Me.tbVAT.TabStop = False
        Me.tbVAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbVAT
        '
        Me.lbVAT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbVAT.AutoSize = False
        Me.lbVAT.Location = New System.Drawing.Point(9, 443)
        Me.lbVAT.Name = "lbVAT"
        Me.lbVAT.Size = New System.Drawing.Size(83, 18)
        Me.lbVAT.TabIndex = 8
        Me.lbVAT.Text = "VAT"
        Me.lbVAT.TextAlignment = System.Drawing.ContentAlignment.TopRight
        '
        'tbGross
        '
        Me.tbGross.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbGross.BackColor = System.Drawing.Color.White
        Me.tbGross.EnableTheming = False
        Me.tbGross.Location = New System.Drawing.Point(93, 466)
        Me.tbGross.Name = "tbGross"
        Me.tbGross.Size = New System.Drawing.Size(60, 22)
        Me.tbGross.TabIndex = 7
        Me.tbGross.TabStop = False
        Me.tbGross.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbGross
        '
        Me.lbGross.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbGross.AutoSize = False
        Me.lbGross.Location = New System.Drawing.Point(9, 469)
        Me.lbGross.Name = "lbGross"
        Me.lbGross.Size = New System.Drawing.Size(83, 18)
        Me.lbGross.TabIndex = 4
        Me.lbGross.Text = "Gross"
        Me.lbGross.TextAlignment = System.Drawing.ContentAlignment.TopRight
        '
        'btnAddEntry
        '
        Me.btnAddEntry.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddEntry.Location = New System.Drawing.Point(293, 418)
        Me.btnAddEntry.Name = "btnAddEntry"
        Me.btnAddEntry.Size = New System.Drawing.Size(100, 69)
        Me.btnAddEntry.TabIndex = 8
        Me.btnAddEntry.Text = "Add Entry"
        Me.btnAddEntry.TextWrap = True
        '
        'lcColumn
        '
        Me.lcColumn.CaseSensitiveSort = True
        Me.lcColumn.ItemHeight = 18
        Me.lcColumn.Location = New System.Drawing.Point(90, 83)
        Me.lcColumn.Name = "lcColumn"
        Me.lcColumn.Size = New System.Drawing.Size(300, 177)
        Me.lcColumn.TabIndex = 4
        Me.lcColumn.Text = "RadListControl1"
        '
        'lbSelectColumn
        '
        Me.lbSelectColumn.AutoSize = False
        Me.lbSelectColumn.Location = New System.Drawing.Point(5, 63)
        Me.lbSelectColumn.Name = "lbSelectColumn"
        Me.lbSelectColumn.Size = New System.Drawing.Size(177, 18)
        Me.lbSelectColumn.TabIndex = 12
        Me.lbSelectColumn.Text = "Select Column"
        '
        'llCalcNet
        '
        Me.llCalcNet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.llCalcNet.AutoSize = True
        Me.llCalcNet.Location = New System.Drawing.Point(157, 420)
        Me.llCalcNet.Name = "llCalcNet"
        Me.llCalcNet.Size = New System.Drawing.Size(28, 13)
        Me.llCalcNet.TabIndex = 14
        Me.llCalcNet.TabStop = True
        Me.llCalcNet.Text = "Calc"
        '
        'llCalcGross
        '
        Me.llCalcGross.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.llCalcGross.AutoSize = True
        Me.llCalcGross.Location = New System.Drawing.Point(157, 469)
        Me.llCalcGross.Name = "llCalcGross"
        Me.llCalcGross.Size = New System.Drawing.Size(28, 13)
        Me.llCalcGross.TabIndex = 15
        Me.llCalcGross.TabStop = True
        Me.llCalcGross.Text = "Calc"
        '
        'chkZeroRated
        '
        Me.chkZeroRated.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkZeroRated.Location = New System.Drawing.Point(157, 442)
        Me.chkZeroRated.Name = "chkZeroRated"
        Me.chkZeroRated.Size = New System.Drawing.Size(75, 18)
        Me.chkZeroRated.TabIndex = 13
        Me.chkZeroRated.Text = "Zero Rated"
        '
        'RadStatusStrip1
        '
        Me.RadStatusStrip1.AutoSize = True
        Me.RadStatusStrip1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.ssStatus})
        Me.RadStatusStrip1.LayoutStyle = Telerik.WinControls.UI.RadStatusBarLayoutStyle.Stack
        Me.RadStatusStrip1.Location = New System.Drawing.Point(0, 512)
        Me.RadStatusStrip1.Name = "RadStatusStrip1"
        Me.RadStatusStrip1.Size = New System.Drawing.Size(423, 24)
        Me.RadStatusStrip1.TabIndex = 591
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
        'lbInvalidDate
        '
        Me.lbInvalidDate.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Italic)
        Me.lbInvalidDate.ForeColor = System.Drawing.Color.Red
        Me.lbInvalidDate.Location = New System.Drawing.Point(160, 13)
        Me.lbInvalidDate.Name = "lbInvalidDate"
        Me.lbInvalidDate.Size = New System.Drawing.Size(103, 18)
        Me.lbInvalidDate.TabIndex = 592
        Me.lbInvalidDate.Text = "Invalid date entered"
        '
        'lbInvalidDescription
        '
        Me.lbInvalidDescription.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Italic)
        Me.lbInvalidDescription.ForeColor = System.Drawing.Color.Red
        Me.lbInvalidDescription.Location = New System.Drawing.Point(256, 83)
        Me.lbInvalidDescription.Name = "lbInvalidDescription"
        Me.lbInvalidDescription.Size = New System.Drawing.Size(143, 18)
        Me.lbInvalidDescription.TabIndex = 593
        Me.lbInvalidDescription.Text = "Description must be entered"
        '
        'lbInvalidColumn
        '
        Me.lbInvalidColumn.AutoSize = False
        Me.lbInvalidColumn.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Italic)
        Me.lbInvalidColumn.ForeColor = System.Drawing.Color.Red
        Me.lbInvalidColumn.ImageAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.lbInvalidColumn.Location = New System.Drawing.Point(124, 260)
        Me.lbInvalidColumn.Name = "lbInvalidColumn"
        Me.lbInvalidColumn.Size = New System.Drawing.Size(266, 18)
        Me.lbInvalidColumn.TabIndex = 594
        Me.lbInvalidColumn.Text = "A column must be selected"
        Me.lbInvalidColumn.TextAlignment = System.Drawing.ContentAlignment.TopRight
        '
        'lbInvalidCalculation
        '
        Me.lbInvalidCalculation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbInvalidCalculation.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Italic)
        Me.lbInvalidCalculation.ForeColor = System.Drawing.Color.Red
        Me.lbInvalidCalculation.Location = New System.Drawing.Point(42, 486)
        Me.lbInvalidCalculation.Name = "lbInvalidCalculation"
        Me.lbInvalidCalculation.Size = New System.Drawing.Size(175, 18)
        Me.lbInvalidCalculation.TabIndex = 595
        Me.lbInvalidCalculation.Text = "Net plus VAT does not equal Gross"
        '
        'lbInvalidThree
        '
        Me.lbInvalidThree.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbInvalidThree.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Italic)
        Me.lbInvalidThree.ForeColor = System.Drawing.Color.Red
        Me.lbInvalidThree.Location = New System.Drawing.Point(42, 393)
        Me.lbInvalidThree.Name = "lbInvalidThree"
        Me.lbInvalidThree.Size = New System.Drawing.Size(163, 18)
        Me.lbInvalidThree.TabIndex = 596
        Me.lbInvalidThree.Text = "All three values must be entered"
        '
        'RadGroupBox1
        '
        Me.RadGroupBox1.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.RadGroupBox1.Controls.Add(Me.lcColumn)
        Me.RadGroupBox1.Controls.Add(Me.lbInvalidColumn)
        Me.RadGroupBox1.Controls.Add(Me.rbCredit)
        Me.RadGroupBox1.Controls.Add(Me.rbDebit)
        Me.RadGroupBox1.Controls.Add(Me.lbSelectColumn)
        Me.RadGroupBox1.FooterImageIndex = -1
        Me.RadGroupBox1.FooterImageKey = ""
        Me.RadGroupBox1.HeaderImageIndex = -1
        Me.RadGroupBox1.HeaderImageKey = ""
        Me.RadGroupBox1.HeaderMargin = New System.Windows.Forms.Padding(0)
        Me.RadGroupBox1.HeaderText = "Income or Expense"
        Me.RadGroupBox1.Location = New System.Drawing.Point(3, 107)
        Me.RadGroupBox1.Name = "RadGroupBox1"
        Me.RadGroupBox1.Padding = New System.Windows.Forms.Padding(2, 18, 2, 2)
        Me.RadGroupBox1.RootElement.Padding = New System.Windows.Forms.Padding(2, 18, 2, 2)
        Me.RadGroupBox1.Size = New System.Drawing.Size(409, 286)
        Me.RadGroupBox1.TabIndex = 597
        Me.RadGroupBox1.Text = "Income or Expense"
        '
        'llDeleteEntry
        '
        Me.llDeleteEntry.AutoSize = True
        Me.llDeleteEntry.Location = New System.Drawing.Point(309, 490)
        Me.llDeleteEntry.Name = "llDeleteEntry"
        Me.llDeleteEntry.Size = New System.Drawing.Size(69, 13)
        Me.llDeleteEntry.TabIndex = 598
        Me.llDeleteEntry.TabStop = True
        Me.llDeleteEntry.Text = "Delete Entry"
        '
        'frmEntryMaint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(423, 536)
        Me.Controls.Add(Me.llDeleteEntry)
        Me.Controls.Add(Me.RadGroupBox1)
        Me.Controls.Add(Me.RadStatusStrip1)
        Me.Controls.Add(Me.llCalcGross)
        Me.Controls.Add(Me.llCalcNet)
        Me.Controls.Add(Me.chkZeroRated)
        Me.Controls.Add(Me.btnAddEntry)
        Me.Controls.Add(Me.tbGross)
        Me.Controls.Add(Me.tbVAT)
        Me.Controls.Add(Me.tbNet)
        Me.Controls.Add(Me.tbDescription)
        Me.Controls.Add(Me.tbDate)
        Me.Controls.Add(Me.lbInvalidDescription)
        Me.Controls.Add(Me.lbInvalidDate)
        Me.Controls.Add(Me.lbInvalidCalculation)
        Me.Controls.Add(Me.lbInvalidThree)
        Me.Controls.Add(Me.lbGross)
        Me.Controls.Add(Me.lbVAT)
        Me.Controls.Add(Me.lbNet)
        Me.Controls.Add(Me.RadLabel2)
        Me.Controls.Add(Me.RadLabel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEntryMaint"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add Credit or Debit"
        CType(Me.rbCredit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rbDebit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbNet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbNet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbVAT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbVAT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbGross, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbGross, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnAddEntry, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbSelectColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkZeroRated, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadStatusStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbInvalidDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbInvalidDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbInvalidColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbInvalidCalculation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbInvalidThree, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadGroupBox1.ResumeLayout(False)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rbCredit As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents rbDebit As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents tbDate As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents tbDescription As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents tbNet As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lbNet As Telerik.WinControls.UI.RadLabel
    Friend WithEvents tbVAT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lbVAT As Telerik.WinControls.UI.RadLabel
    Friend WithEvents tbGross As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lbGross As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnAddEntry As Telerik.WinControls.UI.RadButton
    Friend WithEvents lcColumn As Telerik.WinControls.UI.RadListControl
    Friend WithEvents lbSelectColumn As Telerik.WinControls.UI.RadLabel
    Friend WithEvents llCalcNet As System.Windows.Forms.LinkLabel
    Friend WithEvents llCalcGross As System.Windows.Forms.LinkLabel
    Friend WithEvents chkZeroRated As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents RadStatusStrip1 As Telerik.WinControls.UI.RadStatusStrip
    Friend WithEvents ssStatus As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents lbInvalidDate As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lbInvalidDescription As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lbInvalidColumn As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lbInvalidCalculation As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lbInvalidThree As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadGroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents llDeleteEntry As System.Windows.Forms.LinkLabel
End Class
