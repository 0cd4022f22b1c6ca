<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditForm
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.OutputFolderLabel = New System.Windows.Forms.Label()
        Me.OutputFolderTextEdit = New System.Windows.Forms.TextBox()
        Me.UrlLabel = New System.Windows.Forms.Label()
        Me.UrlTextEdit = New System.Windows.Forms.TextBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'OutputFolderLabel
        '
        Me.OutputFolderLabel.AutoSize = True
        Me.OutputFolderLabel.Location = New System.Drawing.Point(12, 15)
        Me.OutputFolderLabel.Name = "OutputFolderLabel"
        Me.OutputFolderLabel.Size = New System.Drawing.Size(30, 13)
        Me.OutputFolderLabel.TabIndex = 0
        Me.OutputFolderLabel.Text = "Page"
        '
        'OutputFolderTextEdit
        '
        Me.OutputFolderTextEdit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OutputFolderTextEdit.Location = New System.Drawing.Point(110, 12)
        Me.OutputFolderTextEdit.Name = "OutputFolderTextEdit"
        Me.OutputFolderTextEdit.ReadOnly = True
        Me.OutputFolderTextEdit.Size = New System.Drawing.Size(392, 20)
        Me.OutputFolderTextEdit.TabIndex = 1
        '
        'UrlLabel
        '
        Me.UrlLabel.AutoSize = True
        Me.UrlLabel.Location = New System.Drawing.Point(12, 41)
        Me.UrlLabel.Name = "UrlLabel"
        Me.UrlLabel.Size = New System.Drawing.Size(27, 13)
        Me.UrlLabel.TabIndex = 2
        Me.UrlLabel.Text = "Link"
        '
        'UrlTextEdit
        '
        Me.UrlTextEdit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UrlTextEdit.Location = New System.Drawing.Point(110, 38)
        Me.UrlTextEdit.Name = "UrlTextEdit"
        Me.UrlTextEdit.ReadOnly = True
        Me.UrlTextEdit.Size = New System.Drawing.Size(392, 20)
        Me.UrlTextEdit.TabIndex = 3
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Location = New System.Drawing.Point(427, 70)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 4
        Me.OK_Button.Text = "OK"
        '
        'EditForm
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.OK_Button
        Me.ClientSize = New System.Drawing.Size(514, 105)
        Me.Controls.Add(Me.OutputFolderLabel)
        Me.Controls.Add(Me.OutputFolderTextEdit)
        Me.Controls.Add(Me.UrlLabel)
        Me.Controls.Add(Me.UrlTextEdit)
        Me.Controls.Add(Me.OK_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EditForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Properties"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OutputFolderLabel As System.Windows.Forms.Label
    Friend WithEvents OutputFolderTextEdit As System.Windows.Forms.TextBox
    Friend WithEvents UrlLabel As System.Windows.Forms.Label
    Friend WithEvents UrlTextEdit As System.Windows.Forms.TextBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
End Class
