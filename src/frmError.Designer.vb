<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmError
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmError))
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.tbErrorDetails = New Telerik.WinControls.UI.RadTextBox()
        Me.btnSend = New Telerik.WinControls.UI.RadButton()
        Me.lbError = New Telerik.WinControls.UI.RadLabel()
        Me.tbEmail = New Telerik.WinControls.UI.RadTextBox()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.lbCross = New Telerik.WinControls.UI.RadLabel()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.RadStatusStrip1 = New Telerik.WinControls.UI.RadStatusStrip()
        Me.ssProgress = New Telerik.WinControls.UI.RadProgressBarElement()
        Me.ssStatus = New Telerik.WinControls.UI.RadLabelElement()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbErrorDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSend, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbError, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbCross, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadStatusStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 164)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(111, 16)
        Me.Label2.TabIndex = 299
        Me.Label2.Text = "Error Report Details"
        '
        'tbErrorDetails
        '
        Me.tbErrorDetails.BackColor = System.Drawing.Color.White
        Me.tbErrorDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbErrorDetails.ForeColor = System.Drawing.Color.DimGray
        Me.tbErrorDetails.Location = New System.Drawing.Point(10, 180)
        Me.tbErrorDetails.Multiline = True
        Me.tbErrorDetails.Name = "tbErrorDetails"
        Me.tbErrorDetails.ReadOnly = True
        Me.tbErrorDetails.RootElement.StretchVertically = True
        Me.tbErrorDetails.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbErrorDetails.Size = New System.Drawing.Size(500, 114)
        Me.tbErrorDetails.TabIndex = 298
        Me.tbErrorDetails.TabStop = False
        '
        'btnSend
        '
        Me.btnSend.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSend.ForeColor = System.Drawing.Color.Black
        Me.btnSend.Location = New System.Drawing.Point(436, 300)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(75, 52)
        Me.btnSend.TabIndex = 1
        Me.btnSend.Text = "Send Error Report"
        '
        'lbError
        '
        Me.lbError.AutoSize = False
        Me.lbError.BackColor = System.Drawing.Color.White
        Me.lbError.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbError.ForeColor = System.Drawing.Color.Black
        Me.lbError.Location = New System.Drawing.Point(11, 95)
        Me.lbError.Name = "lbError"
        Me.lbError.Size = New System.Drawing.Size(500, 63)
        Me.lbError.TabIndex = 301
        Me.lbError.Text = "Error:"
        Me.lbError.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbEmail
        '
        Me.tbEmail.Location = New System.Drawing.Point(109, 332)
        Me.tbEmail.MaxLength = 100
        Me.tbEmail.Name = "tbEmail"
        Me.tbEmail.Size = New System.Drawing.Size(308, 20)
        Me.tbEmail.TabIndex = 0
        Me.tbEmail.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = False
        Me.Label3.Location = New System.Drawing.Point(10, 300)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(407, 35)
        Me.Label3.TabIndex = 303
        Me.Label3.Text = "We would like to be able to update you on the status of this error, to do this we " & _
    "would need your email address. Please feel free to leave it blank "
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 335)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 16)
        Me.Label4.TabIndex = 304
        Me.Label4.Text = "Email (optional)"
        '
        'lbCross
        '
        Me.lbCross.Font = New System.Drawing.Font("Wingdings 2", 60.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.lbCross.ForeColor = System.Drawing.Color.Red
        Me.lbCross.Location = New System.Drawing.Point(5, -1)
        Me.lbCross.Name = "lbCross"
        Me.lbCross.Size = New System.Drawing.Size(104, 96)
        Me.lbCross.TabIndex = 305
        Me.lbCross.Text = "x"
        Me.lbCross.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = False
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(120, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(391, 77)
        Me.Label1.TabIndex = 296
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'RadStatusStrip1
        '
        Me.RadStatusStrip1.AutoSize = True
        Me.RadStatusStrip1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.ssProgress, Me.ssStatus})
        Me.RadStatusStrip1.LayoutStyle = Telerik.WinControls.UI.RadStatusBarLayoutStyle.Stack
        Me.RadStatusStrip1.Location = New System.Drawing.Point(0, 358)
        Me.RadStatusStrip1.Name = "RadStatusStrip1"
        Me.RadStatusStrip1.Size = New System.Drawing.Size(524, 24)
        Me.RadStatusStrip1.SizingGrip = False
        Me.RadStatusStrip1.TabIndex = 591
        Me.RadStatusStrip1.Text = "RadStatusStrip1"
        '
        'ssProgress
        '
        Me.ssProgress.AccessibleDescription = Nothing
        Me.ssProgress.AccessibleName = Nothing
        Me.ssProgress.AutoSize = False
        Me.ssProgress.Bounds = New System.Drawing.Rectangle(0, 0, 100, 18)
        Me.ssProgress.FitToSizeMode = Telerik.WinControls.RadFitToSizeMode.FitToParentBounds
        Me.ssProgress.Name = "ssProgress"
        Me.ssProgress.SeparatorColor1 = System.Drawing.Color.White
        Me.ssProgress.SeparatorColor2 = System.Drawing.Color.White
        Me.ssProgress.SeparatorColor3 = System.Drawing.Color.White
        Me.ssProgress.SeparatorColor4 = System.Drawing.Color.White
        Me.ssProgress.SeparatorGradientAngle = 0
        Me.ssProgress.SeparatorGradientPercentage1 = 0.4!
        Me.ssProgress.SeparatorGradientPercentage2 = 0.6!
        Me.ssProgress.SeparatorNumberOfColors = 2
        Me.RadStatusStrip1.SetSpring(Me.ssProgress, False)
        Me.ssProgress.StepWidth = 14
        Me.ssProgress.SweepAngle = 90
        Me.ssProgress.Visibility = Telerik.WinControls.ElementVisibility.Visible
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
        'frmError
        '
        Me.AcceptButton = Me.btnSend
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(524, 382)
        Me.Controls.Add(Me.lbError)
        Me.Controls.Add(Me.RadStatusStrip1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.tbEmail)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tbErrorDetails)
        Me.Controls.Add(Me.btnSend)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lbCross)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmError"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmError1"
        Me.TopMost = True
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbErrorDetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSend, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbError, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbCross, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadStatusStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents tbErrorDetails As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents btnSend As Telerik.WinControls.UI.RadButton
    Friend WithEvents lbError As Telerik.WinControls.UI.RadLabel
    Friend WithEvents tbEmail As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lbCross As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadStatusStrip1 As Telerik.WinControls.UI.RadStatusStrip
    Friend WithEvents ssProgress As Telerik.WinControls.UI.RadProgressBarElement
    Friend WithEvents ssStatus As Telerik.WinControls.UI.RadLabelElement
End Class
