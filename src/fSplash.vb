''' <summary>
''' Shows a splash form from inside its constructor, depending on the license state. A registered
''' copy shows and closes at once. A trial copy shows an expiry or days-left message and blocks for
''' TimeToShow milliseconds before closing.
''' </summary>
Public Class fSplash

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)

    Public Sub New(ByVal TimeToShow As Long)

        ' This call is required by the Windows Form Designer.
        MyClass.New()

        If sLicense.Registered Then
            Me.Show()
            System.Windows.Forms.Application.DoEvents()
        Else
            If sLicense.DaysLeft <= 0 Then
                mLblText.ForeColor = Color.Red
                mLblText.Text = "Your trial version has expired."
            Else
                mLblText.ForeColor = Color.DarkBlue
                mLblText.Text = "There are " & sLicense.DaysLeft & " days remaining in your trial period."
            End If
            Me.Show()
            ' DoEvents lets the form paint before Sleep blocks the thread and stops message
            ' processing.
            System.Windows.Forms.Application.DoEvents()
            ' TimeToShow must fit in an Integer, or CInt throws an OverflowException.
            Sleep(CInt(TimeToShow))
        End If

        Me.Close()
    End Sub

End Class
