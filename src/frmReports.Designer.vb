<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReports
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReports))
        Me.RadGroupBox1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.rbCSV = New Telerik.WinControls.UI.RadRadioButton()
        Me.rbTxt = New Telerik.WinControls.UI.RadRadioButton()
        Me.rbExcel = New Telerik.WinControls.UI.RadRadioButton()
        Me.RadGroupBox2 = New Telerik.WinControls.UI.RadGroupBox()
        Me.dtStart = New Telerik.WinControls.UI.RadDateTimePicker()
        Me.dtEnd = New Telerik.WinControls.UI.RadDateTimePicker()
        CType(Me.RadGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadGroupBox1.SuspendLayout()
        CType(Me.rbCSV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rbTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rbExcel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadGroupBox2.SuspendLayout()
        CType(Me.dtStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadGroupBox1
        '
        Me.RadGroupBox1.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.RadGroupBox1.Controls.Add(Me.rbExcel)
        Me.RadGroupBox1.Controls.Add(Me.rbTxt)
        Me.RadGroupBox1.Controls.Add(Me.rbCSV)
        Me.RadGroupBox1.FooterImageIndex = -1
        Me.RadGroupBox1.FooterImageKey = ""
        Me.RadGroupBox1.HeaderImageIndex = -1
        Me.RadGroupBox1.HeaderImageKey = ""
        Me.RadGroupBox1.HeaderMargin = New System.Windows.Forms.Padding(0)
        Me.RadGroupBox1.HeaderText = "Output Format"
        Me.RadGroupBox1.Location = New System.Drawing.Point(25, 13)
        Me.RadGroupBox1.Name = "RadGroupBox1"
        Me.RadGroupBox1.Padding = New System.Windows.Forms.Padding(2, 18, 2, 2)
        Me.RadGroupBox1.RootElement.Padding = New System.Windows.Forms.Padding(2, 18, 2, 2)
        Me.RadGroupBox1.Size = New System.Drawing.Size(484, 263)
        Me.RadGroupBox1.TabIndex = 0
        Me.RadGroupBox1.Text = "Output Format"
        '
        'rbCSV
        '
        Me.rbCSV.Location = New System.Drawing.Point(40, 32)
        Me.rbCSV.Name = "rbCSV"
        Me.rbCSV.Size = New System.Drawing.Size(204, 18)
        Me.rbCSV.TabIndex = 0
        Me.rbCSV.Text = "Comma Separate Variable (csv)"
        '
        'rbTxt
        '
        Me.rbTxt.Location = New System.Drawing.Point(40, 109)
        Me.rbTxt.Name = "rbTxt"
        Me.rbTxt.Size = New System.Drawing.Size(204, 18)
        Me.rbTxt.TabIndex = 1
        Me.rbTxt.Text = "Comma Separate Text File (txt)"
        '
        'rbExcel
        '
        Me.rbExcel.Location = New System.Drawing.Point(40, 193)
        Me.rbExcel.Name = "rbExcel"
        Me.rbExcel.Size = New System.Drawing.Size(204, 18)
        Me.rbExcel.TabIndex = 2
        Me.rbExcel.Text = "Microsoft Excel File (xls)"
        '
        'RadGroupBox2
        '
        Me.RadGroupBox2.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.RadGroupBox2.Controls.Add(Me.dtEnd)
        Me.RadGroupBox2.Controls.Add(Me.dtStart)
        Me.RadGroupBox2.FooterImageIndex = -1
        Me.RadGroupBox2.FooterImageKey = ""
        Me.RadGroupBox2.HeaderImageIndex = -1
        Me.RadGroupBox2.HeaderImageKey = ""
        Me.RadGroupBox2.HeaderMargin = New System.Windows.Forms.Padding(0)
        Me.RadGroupBox2.HeaderText = "Date Range"
        Me.RadGroupBox2.Location = New System.Drawing.Point(25, 283)
        Me.RadGroupBox2.Name = "RadGroupBox2"
        Me.RadGroupBox2.Padding = New System.Windows.Forms.Padding(2, 18, 2, 2)
        Me.RadGroupBox2.RootElement.Padding = New System.Windows.Forms.Padding(2, 18, 2, 2)
        Me.RadGroupBox2.Size = New System.Drawing.Size(484, 100)
        Me.RadGroupBox2.TabIndex = 1
        Me.RadGroupBox2.Text = "Date Range"
        '
        'dtStart
        '
        Me.dtStart.CustomFormat = "dd-MMM-yyyy"
        Me.dtStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtStart.Location = New System.Drawing.Point(15, 22)
        Me.dtStart.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
        Me.dtStart.MinDate = New Date(CType(0, Long))
        Me.dtStart.Name = "dtStart"
        Me.dtStart.NullableValue = New Date(2012, 9, 18, 17, 3, 46, 992)
        Me.dtStart.NullDate = New Date(CType(0, Long))
        Me.dtStart.Size = New System.Drawing.Size(107, 20)
        Me.dtStart.TabIndex = 0
        Me.dtStart.TabStop = False
        Me.dtStart.Text = "18-Sep-2012"
        Me.dtStart.Value = New Date(2012, 9, 18, 17, 3, 46, 992)
        '
        'dtEnd
        '
        Me.dtEnd.CustomFormat = "dd-MMM-yyyy"
        Me.dtEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtEnd.Location = New System.Drawing.Point(210, 22)
        Me.dtEnd.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
        Me.dtEnd.MinDate = New Date(CType(0, Long))
        Me.dtEnd.Name = "dtEnd"
        Me.dtEnd.NullableValue = New Date(2012, 9, 18, 17, 3, 46, 992)
        Me.dtEnd.NullDate = New Date(CType(0, Long))
        Me.dtEnd.Size = New System.Drawing.Size(107, 20)
        Me.dtEnd.TabIndex = 1
        Me.dtEnd.TabStop = False
        Me.dtEnd.Text = "18-Sep-2012"
        Me.dtEnd.Value = New Date(2012, 9, 18, 17, 3, 46, 992)
        '
        'frmReports
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(521, 394)
        Me.Controls.Add(Me.RadGroupBox2)
        Me.Controls.Add(Me.RadGroupBox1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReports"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ObraTo: Produce Reports"
        CType(Me.RadGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadGroupBox1.ResumeLayout(False)
        CType(Me.rbCSV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rbTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rbExcel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadGroupBox2.ResumeLayout(False)
        Me.RadGroupBox2.PerformLayout()
        CType(Me.dtStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RadGroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents rbExcel As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents rbTxt As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents rbCSV As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents RadGroupBox2 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents dtStart As Telerik.WinControls.UI.RadDateTimePicker
    Friend WithEvents dtEnd As Telerik.WinControls.UI.RadDateTimePicker

End Class
