<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutBox1
    Inherits System.Windows.Forms.Form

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ProductName1 = New System.Windows.Forms.Label()
        Me.Version1 = New System.Windows.Forms.Label()
        Me.OKButton1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ProductName1
        '
        Me.ProductName1.Location = New System.Drawing.Point(12, 20)
        Me.ProductName1.Name = "ProductName1"
        Me.ProductName1.Size = New System.Drawing.Size(296, 20)
        Me.ProductName1.TabIndex = 0
        '
        'Version1
        '
        Me.Version1.Location = New System.Drawing.Point(12, 50)
        Me.Version1.Name = "Version1"
        Me.Version1.Size = New System.Drawing.Size(296, 20)
        Me.Version1.TabIndex = 1
        '
        'OKButton1
        '
        Me.OKButton1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.OKButton1.Location = New System.Drawing.Point(233, 90)
        Me.OKButton1.Name = "OKButton1"
        Me.OKButton1.Size = New System.Drawing.Size(75, 23)
        Me.OKButton1.TabIndex = 2
        Me.OKButton1.Text = "&OK"
        '
        'AboutBox1
        '
        Me.AcceptButton = Me.OKButton1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.OKButton1
        Me.ClientSize = New System.Drawing.Size(320, 125)
        Me.Controls.Add(Me.OKButton1)
        Me.Controls.Add(Me.Version1)
        Me.Controls.Add(Me.ProductName1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutBox1"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ProductName1 As System.Windows.Forms.Label
    Friend WithEvents Version1 As System.Windows.Forms.Label
    Friend WithEvents OKButton1 As System.Windows.Forms.Button

End Class
