Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Global.Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            AddHandler System.Windows.Forms.Application.Idle, AddressOf EnableAfterDispose
        End Sub

        ''' <summary>
        ''' The dialogs close themselves with Dispose(). Under Mono that ends ShowDialog without
        ''' enabling again the windows it disabled, so once the loop is idle the top dialog still
        ''' shown is enabled, or every window when no dialog is left.
        ''' </summary>
        Friend Sub EnableAfterDispose(ByVal sender As Object, ByVal e As EventArgs)
            Dim Top As Form = Nothing
            For Each OpenForm As Form In System.Windows.Forms.Application.OpenForms
                If OpenForm.Modal AndAlso OpenForm.Visible Then Top = OpenForm
            Next
            For Each OpenForm As Form In System.Windows.Forms.Application.OpenForms
                If Not OpenForm.Enabled AndAlso (Top Is Nothing OrElse OpenForm Is Top) Then OpenForm.Enabled = True
            Next
        End Sub
    End Class
End Namespace
