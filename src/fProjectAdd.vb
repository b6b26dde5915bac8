''' <summary>
''' Dialog that creates a project under the program given to its constructor, from a name and an
''' optional template path picked through a file dialog. Save needs a non-blank trimmed name, builds
''' the project, adds it to the program, then has the program convert its skill set IDs, in that
''' order, before closing.
''' </summary>
Public Class fProjectAdd
    Inherits System.Windows.Forms.Form

    Friend mProgram As sTPProgram

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub New(ByRef pProgram As sTPProgram)
        MyClass.New()
        mProgram = pProgram
    End Sub

    Private Sub mBtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBtnSave.Click
        If Trim(mTxtName.Text) <> "" Then
            Dim oProject As New sTPProject(mProgram, Trim(mTxtName.Text), Trim(mTxtTemplate.Text))
            mProgram.AddProject(oProject)
            mProgram.ConvertSkillSetIDs(oProject)
            Me.Close()
        Else
            MsgBox("Name cannot be blank.")
        End If
    End Sub

    Private Sub mBtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBtnCancel.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If oFileDialog.ShowDialog() <> DialogResult.Cancel Then
            Cursor.Current = Cursors.WaitCursor
            mTxtTemplate.Text = oFileDialog.FileName
        Else
            ' Cancelling the file dialog clears any template chosen earlier.
            mTxtTemplate.Text = ""
        End If
    End Sub

End Class
