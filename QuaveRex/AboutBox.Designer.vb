<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutBox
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LBproduct = New System.Windows.Forms.Label()
        Me.LBversion = New System.Windows.Forms.Label()
        Me.BTok = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LBproduct
        '
        Me.LBproduct.AutoSize = True
        Me.LBproduct.Location = New System.Drawing.Point(20, 20)
        Me.LBproduct.Name = "LBproduct"
        Me.LBproduct.Size = New System.Drawing.Size(200, 13)
        Me.LBproduct.TabIndex = 0
        '
        'LBversion
        '
        Me.LBversion.AutoSize = True
        Me.LBversion.Location = New System.Drawing.Point(20, 45)
        Me.LBversion.Name = "LBversion"
        Me.LBversion.Size = New System.Drawing.Size(100, 13)
        Me.LBversion.TabIndex = 1
        '
        'BTok
        '
        Me.BTok.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BTok.Location = New System.Drawing.Point(227, 80)
        Me.BTok.Name = "BTok"
        Me.BTok.Size = New System.Drawing.Size(75, 23)
        Me.BTok.TabIndex = 2
        Me.BTok.Text = "OK"
        Me.BTok.UseVisualStyleBackColor = True
        '
        'AboutBox
        '
        Me.AcceptButton = Me.BTok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(314, 115)
        Me.Controls.Add(Me.BTok)
        Me.Controls.Add(Me.LBversion)
        Me.Controls.Add(Me.LBproduct)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutBox"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LBproduct As System.Windows.Forms.Label
    Friend WithEvents LBversion As System.Windows.Forms.Label
    Friend WithEvents BTok As System.Windows.Forms.Button
End Class
