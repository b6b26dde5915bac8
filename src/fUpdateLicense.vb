Public Class fUpdateLicense

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        MyInit()

    End Sub

    Public Sub MyInit()
        Me.SuspendLayout()

        Me.ResumeLayout(False)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' A blank or whitespace-only key closes the dialog without registering anything.
        If Trim(mTxtLicense.Text) = "" Then
            Me.Close()
            Exit Sub
        End If
        ' The key must be Base64 text; invalid text throws FormatException before registration
        ' runs.
        MsgBox(sLicense.RegisterProduct(System.Convert.FromBase64String(mTxtLicense.Text)))
        Me.Close()
    End Sub

    Private Sub mBtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBtnCancel.Click
        Me.Close()
    End Sub
End Class
