Public NotInheritable Class fSplashStartup

    ''' <summary>
    ''' The Version label text is a format string, so major 4 and minor 7 display as "Version 4.07".
    ''' </summary>
    Private Sub fSplashStartup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set up the dialog text at runtime according to the application's assembly information.
        If My.Application.Info.Title <> "" Then
        End If
        'Format the version information using the text set into the Version control at design time as the
        '  formatting string.  This allows for effective localization if desired.
        Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor)

        ' Add detail for trial version.
        If Not sLicense.Registered Then
            ' On the last trial day or after expiry, the register prompt replaces the day count.
            If sLicense.DaysLeft <= 1 Then
                mLblText.ForeColor = Color.Red
                mLblText.Text = "If CydetecPlanner suits your needs, be sure to register at http://support.tjrgroup.example."
            Else
                mLblText.ForeColor = Color.DarkBlue
                mLblText.Text = "There are " & sLicense.DaysLeft & " days remaining in your trial period."
            End If
            ' Trial users see the screen for 10 seconds and registered users for 1 second. The
            ' first Tick closes the form.
            Timer1.Interval = 10000
        Else
            Timer1.Interval = 1000
        End If
        Timer1.Start()

    End Sub

    Public Sub HandleClose(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Me.Close()
    End Sub
End Class
