<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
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
        Me.lbTitle = New Telerik.WinControls.UI.RadLabel()
        Me.lbVersion = New Telerik.WinControls.UI.RadLabel()
        Me.lbCopyright = New Telerik.WinControls.UI.RadLabel()
        Me.btnClose = New Telerik.WinControls.UI.RadButton()
        Me.SuspendLayout()
        '
        'lbTitle
        '
        Me.lbTitle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lbTitle.Location = New System.Drawing.Point(12, 12)
        Me.lbTitle.Name = "lbTitle"
        Me.lbTitle.Text = "ObraTo"
        '
        'lbVersion
        '
        Me.lbVersion.Location = New System.Drawing.Point(12, 45)
        Me.lbVersion.Name = "lbVersion"
        Me.lbVersion.Text = "Version"
        '
        'lbCopyright
        '
        Me.lbCopyright.Location = New System.Drawing.Point(12, 68)
        Me.lbCopyright.Name = "lbCopyright"
        Me.lbCopyright.Text = "Copyright"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnClose.Location = New System.Drawing.Point(194, 95)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 30)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "Close"
        '
        'frmAbout
        '
        Me.AcceptButton = Me.btnClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(286, 137)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lbCopyright)
        Me.Controls.Add(Me.lbVersion)
        Me.Controls.Add(Me.lbTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About ObraTo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbTitle As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lbVersion As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lbCopyright As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnClose As Telerik.WinControls.UI.RadButton
End Class
