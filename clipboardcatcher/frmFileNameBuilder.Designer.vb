<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFileNameBuilder
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtMask = New System.Windows.Forms.TextBox
        Me.cmbParts = New System.Windows.Forms.ComboBox
        Me.btnAddPart = New System.Windows.Forms.Button
        Me.txtLiteral = New System.Windows.Forms.TextBox
        Me.btnAddText = New System.Windows.Forms.Button
        Me.btnCounter = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblPreview = New System.Windows.Forms.Label
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.txtMask.Location = New System.Drawing.Point(12, 12)
        Me.txtMask.Name = "txtMask"
        Me.txtMask.Size = New System.Drawing.Size(360, 21)
        Me.cmbParts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbParts.Items.AddRange(New Object() {"yyyy", "yy", "MM", "MMM", "MMMM", "dd", "ddd", "dddd", "HH", "hh", "mm", "ss", "fff", "tt"})
        Me.cmbParts.Location = New System.Drawing.Point(12, 42)
        Me.cmbParts.Name = "cmbParts"
        Me.cmbParts.Size = New System.Drawing.Size(150, 21)
        Me.btnAddPart.Location = New System.Drawing.Point(170, 40)
        Me.btnAddPart.Name = "btnAddPart"
        Me.btnAddPart.Size = New System.Drawing.Size(100, 25)
        Me.btnAddPart.Text = "Add date part"
        Me.txtLiteral.Location = New System.Drawing.Point(12, 72)
        Me.txtLiteral.Name = "txtLiteral"
        Me.txtLiteral.Size = New System.Drawing.Size(150, 21)
        Me.btnAddText.Location = New System.Drawing.Point(170, 70)
        Me.btnAddText.Name = "btnAddText"
        Me.btnAddText.Size = New System.Drawing.Size(100, 25)
        Me.btnAddText.Text = "Add text"
        Me.btnCounter.Location = New System.Drawing.Point(276, 40)
        Me.btnCounter.Name = "btnCounter"
        Me.btnCounter.Size = New System.Drawing.Size(96, 25)
        Me.btnCounter.Text = "Add counter"
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 106)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Preview:"
        Me.lblPreview.Location = New System.Drawing.Point(80, 106)
        Me.lblPreview.Name = "lblPreview"
        Me.lblPreview.Size = New System.Drawing.Size(292, 20)
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Location = New System.Drawing.Point(216, 134)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Text = "OK"
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(297, 134)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Text = "Cancel"
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(384, 170)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtMask, Me.cmbParts, Me.btnAddPart, Me.txtLiteral, Me.btnAddText, Me.btnCounter, Me.Label1, Me.lblPreview, Me.OK_Button, Me.Cancel_Button})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFileNameBuilder"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents txtMask As System.Windows.Forms.TextBox
    Friend WithEvents cmbParts As System.Windows.Forms.ComboBox
    Friend WithEvents btnAddPart As System.Windows.Forms.Button
    Friend WithEvents txtLiteral As System.Windows.Forms.TextBox
    Friend WithEvents btnAddText As System.Windows.Forms.Button
    Friend WithEvents btnCounter As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblPreview As System.Windows.Forms.Label
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
