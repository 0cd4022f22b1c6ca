<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DetailsForm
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
        Me.DetailsMemoEdit = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'DetailsMemoEdit
        '
        Me.DetailsMemoEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailsMemoEdit.Location = New System.Drawing.Point(0, 0)
        Me.DetailsMemoEdit.Multiline = True
        Me.DetailsMemoEdit.Name = "DetailsMemoEdit"
        Me.DetailsMemoEdit.ReadOnly = True
        Me.DetailsMemoEdit.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.DetailsMemoEdit.Size = New System.Drawing.Size(514, 197)
        Me.DetailsMemoEdit.TabIndex = 0
        Me.DetailsMemoEdit.WordWrap = False
        '
        'DetailsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(514, 197)
        Me.Controls.Add(Me.DetailsMemoEdit)
        Me.Name = "DetailsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Details"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DetailsMemoEdit As System.Windows.Forms.TextBox
End Class
