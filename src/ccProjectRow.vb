Public Class ccProjectRow

    Friend mProject As sTPProject

    Public Event ClickProject(ByRef pProject As sTPProject)
    Public Event RemoveProject(ByRef pProject As sTPProject)

    Friend mIsLoaded As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ' Initialize the control by the project object.
    Public Sub LoadProject(ByRef pProject As sTPProject)
        ' This is set even when pProject is Nothing.
        mIsLoaded = True

        ' With Nothing, mProject and the labels keep whatever they held before.
        If pProject Is Nothing Then
            MsgBox("you've passed in an empty project!")
        Else
            mProject = pProject

            ' Make the control update itself.
            UpdateLabels()
        End If

    End Sub

    ' Show the project's cost, dates and name in the labels.
    Public Sub UpdateLabels()
        ' mProject must already be set by LoadProject.
        mLblCost.Text = Format(mProject.Cost, "C")
        mLblStartDate.Text = mProject.StartDate.ToShortDateString
        mLblEndDate.Text = mProject.EndDate.ToShortDateString
        mLnkProgramName.Text = mProject.Name
    End Sub

    Private Sub mLnkProgramName_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mLnkProgramName.LinkClicked
        ' mProject is a field passed ByRef, so a handler that assigns pProject replaces this row's
        ' project.
        RaiseEvent ClickProject(mProject)
    End Sub

    Private Sub mLnkDel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mLnkDel.LinkClicked
        RaiseEvent RemoveProject(mProject)
    End Sub
End Class
