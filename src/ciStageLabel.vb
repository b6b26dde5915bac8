''' <summary>
''' Link label showing a stage's name, and its dates below the name when asked. The link opens
''' fStageEdit on the stage and then raises StageChanged.
''' </summary>
Public Class ciStageLabel
    Inherits ciLabel

    Friend mStage As sStage
    Friend mStageDates As Boolean
    Friend mShowLink As Boolean
    Public Event StageChanged()

    Public Sub New(ByRef pStage As sStage, ByVal pStageDates As Boolean, ByVal pShowLink As Boolean)
        MyBase.New()

        mStage = pStage
        mStageDates = pStageDates
        mShowLink = pShowLink
        ' The dates take a second line, so the label is two rows high.
        If mStageDates Then Me.Height = 2 * sTPConst.RowHeight
        RefreshValues()
    End Sub

    ' Call this to show the stage's current name and dates
    Public Sub RefreshValues()
        If mStageDates Then
            Me.Text = mStage.Name & vbCrLf & mStage.StartDate.ToShortDateString & " - " & mStage.EndDate.ToShortDateString
        Else
            Me.Text = mStage.Name
        End If
        ' Without a link the text shows with no active area.
        If Not mShowLink Then Me.LinkArea = New LinkArea(0, 0)
    End Sub

    Private Sub ciStageLabel_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Me.LinkClicked
        Dim myStageEdit As New fStageEdit(mStage.Stages, mStage)
        ' Blocks until the edit form closes; the label refreshes whether or not it was saved.
        myStageEdit.ShowDialog()
        myStageEdit.Dispose()
        RefreshValues()
        RaiseEvent StageChanged()
    End Sub

End Class
