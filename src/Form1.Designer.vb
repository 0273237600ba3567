<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.IpTextBox = New System.Windows.Forms.TextBox()
        Me.TraceButton = New System.Windows.Forms.Button()
        Me.ResultTextBox = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'IpTextBox
        '
        Me.IpTextBox.Location = New System.Drawing.Point(12, 12)
        Me.IpTextBox.Name = "IpTextBox"
        Me.IpTextBox.Size = New System.Drawing.Size(279, 20)
        Me.IpTextBox.TabIndex = 0
        '
        'TraceButton
        '
        Me.TraceButton.Location = New System.Drawing.Point(297, 10)
        Me.TraceButton.Name = "TraceButton"
        Me.TraceButton.Size = New System.Drawing.Size(75, 23)
        Me.TraceButton.TabIndex = 1
        Me.TraceButton.Text = "Trace"
        '
        'ResultTextBox
        '
        Me.ResultTextBox.Location = New System.Drawing.Point(12, 39)
        Me.ResultTextBox.Multiline = True
        Me.ResultTextBox.Name = "ResultTextBox"
        Me.ResultTextBox.ReadOnly = True
        Me.ResultTextBox.Size = New System.Drawing.Size(360, 210)
        Me.ResultTextBox.TabIndex = 2
        '
        'Form1
        '
        Me.AcceptButton = Me.TraceButton
        Me.ClientSize = New System.Drawing.Size(384, 261)
        Me.Controls.Add(Me.IpTextBox)
        Me.Controls.Add(Me.TraceButton)
        Me.Controls.Add(Me.ResultTextBox)
        Me.Name = "Form1"
        Me.Text = "IP Tracer"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents IpTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TraceButton As System.Windows.Forms.Button
    Friend WithEvents ResultTextBox As System.Windows.Forms.TextBox
End Class
