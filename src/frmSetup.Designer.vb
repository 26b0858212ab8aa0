<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetup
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
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.tbOrganisation = New Telerik.WinControls.UI.RadTextBox()
        Me.lbInvalidOrganisation = New Telerik.WinControls.UI.RadLabel()
        Me.chkVATreg = New Telerik.WinControls.UI.RadCheckBox()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.RadStatusStrip1 = New Telerik.WinControls.UI.RadStatusStrip()
        Me.ssStatus = New Telerik.WinControls.UI.RadLabelElement()
        Me.SuspendLayout()
        '
        'RadLabel1
        '
        Me.RadLabel1.Location = New System.Drawing.Point(12, 15)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Text = "Organisation Name"
        '
        'tbOrganisation
        '
        Me.tbOrganisation.Location = New System.Drawing.Point(130, 12)
        Me.tbOrganisation.MaxLength = 100
        Me.tbOrganisation.Name = "tbOrganisation"
        Me.tbOrganisation.Size = New System.Drawing.Size(250, 20)
        Me.tbOrganisation.TabIndex = 0
        '
        'lbInvalidOrganisation
        '
        Me.lbInvalidOrganisation.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Italic)
        Me.lbInvalidOrganisation.ForeColor = System.Drawing.Color.Red
        Me.lbInvalidOrganisation.Location = New System.Drawing.Point(130, 35)
        Me.lbInvalidOrganisation.Name = "lbInvalidOrganisation"
        Me.lbInvalidOrganisation.Text = "Organisation name must be entered"
        '
        'chkVATreg
        '
        Me.chkVATreg.Location = New System.Drawing.Point(130, 55)
        Me.chkVATreg.Name = "chkVATreg"
        Me.chkVATreg.Size = New System.Drawing.Size(250, 18)
        Me.chkVATreg.TabIndex = 1
        Me.chkVATreg.Text = "Tick if organisation is registered for VAT"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(280, 85)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 30)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "Save"
        '
        'RadStatusStrip1
        '
        Me.RadStatusStrip1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.ssStatus})
        Me.RadStatusStrip1.Name = "RadStatusStrip1"
        Me.RadStatusStrip1.SizingGrip = False
        '
        'ssStatus
        '
        Me.ssStatus.Name = "ssStatus"
        '
        'frmSetup
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(394, 150)
        Me.Controls.Add(Me.RadStatusStrip1)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.chkVATreg)
        Me.Controls.Add(Me.lbInvalidOrganisation)
        Me.Controls.Add(Me.tbOrganisation)
        Me.Controls.Add(Me.RadLabel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetup"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ObraTo: Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents tbOrganisation As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lbInvalidOrganisation As Telerik.WinControls.UI.RadLabel
    Friend WithEvents chkVATreg As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadStatusStrip1 As Telerik.WinControls.UI.RadStatusStrip
    Friend WithEvents ssStatus As Telerik.WinControls.UI.RadLabelElement
End Class
