Public Class AboutBox

    Private Sub AboutBox_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The assembly attributes come from the Product, AssemblyTitle, Version, Copyright and
        ' Description properties of SalesPeriod.vbproj.
        With My.Application.Info
            Me.Text = "About " & .Title
            Me.uxTitle.Text = .Title
            Me.uxVersion.Text = "Version " & .Version.ToString()
            Me.uxCopyright.Text = .Copyright
            Me.uxDescription.Text = .Description
        End With
    End Sub

    Private Sub uxOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxOK.Click
        Me.Close()
    End Sub
End Class
