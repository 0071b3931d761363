<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Registration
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TBkey = New System.Windows.Forms.TextBox()
        Me.TBfirstname = New System.Windows.Forms.TextBox()
        Me.TBlastname = New System.Windows.Forms.TextBox()
        Me.TBcompany = New System.Windows.Forms.TextBox()
        Me.TBemail = New System.Windows.Forms.TextBox()
        Me.BTactivate = New System.Windows.Forms.Button()
        Me.BTdeauthorize = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Product key:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "First name:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Last name:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 105)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Company:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 135)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "E-mail:"
        '
        'TBkey
        '
        Me.TBkey.Location = New System.Drawing.Point(100, 12)
        Me.TBkey.Name = "TBkey"
        Me.TBkey.Size = New System.Drawing.Size(250, 20)
        Me.TBkey.TabIndex = 1
        '
        'TBfirstname
        '
        Me.TBfirstname.Location = New System.Drawing.Point(100, 42)
        Me.TBfirstname.Name = "TBfirstname"
        Me.TBfirstname.Size = New System.Drawing.Size(250, 20)
        Me.TBfirstname.TabIndex = 3
        '
        'TBlastname
        '
        Me.TBlastname.Location = New System.Drawing.Point(100, 72)
        Me.TBlastname.Name = "TBlastname"
        Me.TBlastname.Size = New System.Drawing.Size(250, 20)
        Me.TBlastname.TabIndex = 5
        '
        'TBcompany
        '
        Me.TBcompany.Location = New System.Drawing.Point(100, 102)
        Me.TBcompany.Name = "TBcompany"
        Me.TBcompany.Size = New System.Drawing.Size(250, 20)
        Me.TBcompany.TabIndex = 7
        '
        'TBemail
        '
        Me.TBemail.Location = New System.Drawing.Point(100, 132)
        Me.TBemail.Name = "TBemail"
        Me.TBemail.Size = New System.Drawing.Size(250, 20)
        Me.TBemail.TabIndex = 9
        '
        'BTactivate
        '
        Me.BTactivate.Location = New System.Drawing.Point(100, 170)
        Me.BTactivate.Name = "BTactivate"
        Me.BTactivate.Size = New System.Drawing.Size(110, 25)
        Me.BTactivate.TabIndex = 10
        Me.BTactivate.Text = "Activate"
        Me.BTactivate.UseVisualStyleBackColor = True
        '
        'BTdeauthorize
        '
        Me.BTdeauthorize.Location = New System.Drawing.Point(240, 170)
        Me.BTdeauthorize.Name = "BTdeauthorize"
        Me.BTdeauthorize.Size = New System.Drawing.Size(110, 25)
        Me.BTdeauthorize.TabIndex = 11
        Me.BTdeauthorize.Text = "Deauthorize"
        Me.BTdeauthorize.UseVisualStyleBackColor = True
        '
        'Registration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(370, 210)
        Me.Controls.Add(Me.BTdeauthorize)
        Me.Controls.Add(Me.BTactivate)
        Me.Controls.Add(Me.TBemail)
        Me.Controls.Add(Me.TBcompany)
        Me.Controls.Add(Me.TBlastname)
        Me.Controls.Add(Me.TBfirstname)
        Me.Controls.Add(Me.TBkey)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Registration"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Activate"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TBkey As System.Windows.Forms.TextBox
    Friend WithEvents TBfirstname As System.Windows.Forms.TextBox
    Friend WithEvents TBlastname As System.Windows.Forms.TextBox
    Friend WithEvents TBcompany As System.Windows.Forms.TextBox
    Friend WithEvents TBemail As System.Windows.Forms.TextBox
    Friend WithEvents BTactivate As System.Windows.Forms.Button
    Friend WithEvents BTdeauthorize As System.Windows.Forms.Button
End Class
