''' <summary>
''' Shows the product and its version. OK (its DialogResult) closes the dialog.
''' </summary>
Public Class AboutBox

    Private Sub AboutBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "About " & ThisAddIn.CNSTthisproduct
        LBproduct.Text = ThisAddIn.CNSTthisproduct & " - Peoplesoft contacts for Outlook"
        LBversion.Text = "Version " & ThisAddIn.CNSTversion
    End Sub
End Class
