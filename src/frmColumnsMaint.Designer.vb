<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmColumnsMaint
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
        Me.lbColumn = New Telerik.WinControls.UI.RadLabel()
        Me.tbColumn = New Telerik.WinControls.UI.RadTextBox()
        Me.lbInvalidColumn = New Telerik.WinControls.UI.RadLabel()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.RadStatusStrip1 = New Telerik.WinControls.UI.RadStatusStrip()
        Me.ssStatus = New Telerik.WinControls.UI.RadLabelElement()
        Me.SuspendLayout()
        '
        'lbColumn
        '
        Me.lbColumn.Location = New System.Drawing.Point(12, 15)
        Me.lbColumn.Name = "lbColumn"
        Me.lbColumn.Text = "Type Name"
        '
        'tbColumn
        '
        Me.tbColumn.Location = New System.Drawing.Point(130, 12)
        Me.tbColumn.MaxLength = 50
        Me.tbColumn.Name = "tbColumn"
        Me.tbColumn.Size = New System.Drawing.Size(220, 20)
        Me.tbColumn.TabIndex = 0
        '
        'lbInvalidColumn
        '
        Me.lbInvalidColumn.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Italic)
        Me.lbInvalidColumn.ForeColor = System.Drawing.Color.Red
        Me.lbInvalidColumn.Location = New System.Drawing.Point(130, 35)
        Me.lbInvalidColumn.Name = "lbInvalidColumn"
        Me.lbInvalidColumn.Text = "A name must be entered"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(200, 60)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(150, 30)
        Me.btnSave.TabIndex = 1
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
        'frmColumnsMaint
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(364, 125)
        Me.Controls.Add(Me.RadStatusStrip1)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.lbInvalidColumn)
        Me.Controls.Add(Me.tbColumn)
        Me.Controls.Add(Me.lbColumn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmColumnsMaint"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Maintain Type"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbColumn As Telerik.WinControls.UI.RadLabel
    Friend WithEvents tbColumn As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lbInvalidColumn As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadStatusStrip1 As Telerik.WinControls.UI.RadStatusStrip
    Friend WithEvents ssStatus As Telerik.WinControls.UI.RadLabelElement
End Class
