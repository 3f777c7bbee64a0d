Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            AddHandler New System.Windows.Forms.Timer With {.Interval = 100, .Enabled = True}.Tick, AddressOf EnableFormsAfterDialogs
        End Sub

        ''' <summary>
        ''' Mono's ShowDialog disables every open form, the dialog too when it was shown before,
        ''' and enables them again only when the dialog is closed, not when it is hidden as most
        ''' dialogs here are. So on a timer, which ticks in a dialog's loop also where the click was
        ''' handled inside DoEvents and no Idle comes, the dialog on top is enabled, and with no
        ''' dialog left every form.
        ''' </summary>
        Private Sub EnableFormsAfterDialogs(ByVal sender As Object, ByVal e As EventArgs)
            Dim Dialogs As New List(Of Form)
            For Each OpenForm As Form In System.Windows.Forms.Application.OpenForms
                If OpenForm.Modal AndAlso OpenForm.Visible Then Dialogs.Add(OpenForm)
            Next
            For Each OpenForm As Form In System.Windows.Forms.Application.OpenForms
                If Not OpenForm.Enabled AndAlso (Dialogs.Count = 0 OrElse (Dialogs.Contains(OpenForm) AndAlso Not Dialogs.Exists(Function(Dialog As Form) Dialog.Owner Is OpenForm))) Then OpenForm.Enabled = True
            Next
        End Sub

    End Class

End Namespace
