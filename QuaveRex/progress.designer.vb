<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class progress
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
        Me.components = New System.ComponentModel.Container()
        Me.LBstatus = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'LBstatus
        '
        Me.LBstatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LBstatus.Location = New System.Drawing.Point(10, 10)
        Me.LBstatus.Name = "LBstatus"
        Me.LBstatus.Size = New System.Drawing.Size(440, 100)
        Me.LBstatus.TabIndex = 0
        Me.LBstatus.Text = "Starting the Peoplesoft sync..."
        '
        'Timer1
        '
        Me.Timer1.Interval = 100
        '
        'progress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 120)
        Me.Controls.Add(Me.LBstatus)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "progress"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "Peoplesoft --> Outlook"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LBstatus As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
