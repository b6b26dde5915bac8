Public NotInheritable Class fAboutTP

    ''' <summary>
    ''' Shows the version as the splash screen formats it, and the licence state.
    ''' </summary>
    Private Sub fAboutTP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mLblTitle.Text = sTPConst.AppName
        Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor)

        If sLicense.Registered Then
            mLblText.Text = "Registered to " & sLicense.RegisteredTo
        Else
            mLblText.Text = "There are " & sLicense.DaysLeft & " days remaining in your trial period."
        End If
    End Sub

End Class
