''' <summary>
''' Entry point: shows the splash dialog, builds the main form, and opens the file named by the
''' first command-line argument or else a new project, then checks the license. With the license
''' enabled, the main form runs as a modal dialog, and any exception escaping it is shown in a
''' message box before the form is closed. Otherwise the license dialog is shown instead. The
''' function returns 0 when it completes.
''' </summary>
Module sStartUpModule
    <STAThread()>
    Public Function Main(ByVal CmdArgs() As String) As Integer
        Dim Splash As fSplashStartup

        Splash = New fSplashStartup
        ' ShowDialog blocks, so the main form is built only after the splash dialog closes.
        Splash.ShowDialog()

        Dim Cydetec As fCydetecPlanner
        Cydetec = New fCydetecPlanner

        If CmdArgs.Length <> 0 Then
            Cydetec.Open(CmdArgs(0))
        Else
            Cydetec.OpenNew()
        End If
        Cydetec.WindowState = FormWindowState.Maximized

        sLicense.CheckLicense()
        If sLicense.EnableApplication Then
            Splash.Close()
            Cydetec.BringToFront()
            Try
                Cydetec.ShowDialog()
            Catch ex As Exception
                MsgBox("Cydetec Planner encountered an error.  Please report this problem to NORDERIO Group." & vbCrLf & ex.ToString)
                Cydetec.Close()
                Cydetec = Nothing
            End Try
        Else
            Dim UpdateLicense As fUpdateLicense
            UpdateLicense = New fUpdateLicense
            UpdateLicense.BringToFront()
            Try
                MsgBox("Your trial version has expired. Please enter your license key in the following dialog, and then re-start the Cydetec Planner.  To obtain a license key, please contact NORDERIO Group, LLC.  www.tjrgroup.com.")
                UpdateLicense.ShowDialog()
            Catch ex As Exception
                MsgBox("Cydetec Planner encountered an error.  Please report this issue to NORDERIO Group Support: " & vbCrLf & ex.ToString)
            End Try
            UpdateLicense.Close()
            UpdateLicense = Nothing
        End If

        If Cydetec IsNot Nothing Then Cydetec.Close()
        Cydetec = Nothing
        Return 0
    End Function

End Module
