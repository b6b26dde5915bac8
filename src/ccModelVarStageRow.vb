' A user-control row that shows and edits, for one workstream and one stage, a three-by-three grid
' of day values (Change, Create and Review activity against High, Medium and Low complexity), and
' lists the stage's tasks with their percentage shares. The two-argument constructor stores the
' workstream and stage, then calls SetText, which reads all nine cells through GetModelVarDay and
' rebuilds the task labels. Each text box's Validating handler writes its value back through
' SetModelVarDay and then raises RowChange, and so does the Apply All button. The workstream,
' stage and runtime label collection are shared by every method, so they must be set before
' SetText runs.
Partial Public Class ccModelVarStageRow

    ''' <summary>
    ''' Source and destination of every value in the grid, and also the route to the project's
    ''' per-workstream stage records used for the task list.
    ''' </summary>
    Friend mWorkstream As sWorkstream
    Friend mStage As sStage
    ''' <summary>
    ''' Holds the task name and percent labels that SetText creates at run time, two per task, so
    ''' the next SetText can remove and dispose them before building new ones.
    ''' </summary>
    Private mTaskLabels As New Collection

    ''' <summary>
    ''' Raised after every validation attempt and after Apply All, whether or not a value was
    ''' stored, so listeners should re-read the workstream rather than assume a change happened.
    ''' </summary>
    Public Event RowChange()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Me.New runs InitializeComponent first, so the designer controls exist before SetText fills
    ''' them. The fields are assigned before SetText because it reads them. Layout is suspended
    ''' while SetText may add many labels, and ResumeLayout(False) does not force an immediate
    ''' layout pass.
    ''' </summary>
    Public Sub New(ByRef pWorkstream As sWorkstream, ByRef pStage As sStage)
        Call Me.New()

        mWorkstream = pWorkstream
        mStage = pStage
        Me.SuspendLayout()
        SetText()
        mLblStage.Text = mStage.Name
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' Reloads the nine cells from the workstream, then rebuilds the task list. It is safe to call
    ''' repeatedly, because earlier runtime labels are removed first.
    ''' </summary>
    Public Sub SetText()
        mTxtChangeHigh.Text = mWorkstream.GetModelVarDay(mStage, sWorkProducts.Activity.Change, sWorkProducts.Complexity.High)
        mTxtChangeMed.Text = mWorkstream.GetModelVarDay(mStage, sWorkProducts.Activity.Change, sWorkProducts.Complexity.Medium)
        mTxtChangeLow.Text = mWorkstream.GetModelVarDay(mStage, sWorkProducts.Activity.Change, sWorkProducts.Complexity.Low)

        mTxtCreateHigh.Text = mWorkstream.GetModelVarDay(mStage, sWorkProducts.Activity.Create, sWorkProducts.Complexity.High)
        mTxtCreateMed.Text = mWorkstream.GetModelVarDay(mStage, sWorkProducts.Activity.Create, sWorkProducts.Complexity.Medium)
        mTxtCreateLow.Text = mWorkstream.GetModelVarDay(mStage, sWorkProducts.Activity.Create, sWorkProducts.Complexity.Low)

        mTxtReviewHigh.Text = mWorkstream.GetModelVarDay(mStage, sWorkProducts.Activity.Review, sWorkProducts.Complexity.High)
        mTxtReviewMed.Text = mWorkstream.GetModelVarDay(mStage, sWorkProducts.Activity.Review, sWorkProducts.Complexity.Medium)
        mTxtReviewLow.Text = mWorkstream.GetModelVarDay(mStage, sWorkProducts.Activity.Review, sWorkProducts.Complexity.Low)

        ' Looks up the stage record for this workstream and stage pair by their IDs; its task list
        ' decides which branch below runs.
        Dim lStage As sWSStage = mWorkstream.mWorkstreams.mTPProject.WSStages.GetWSStage(mWorkstream.ID, mStage.ID)
        ' Task labels from an earlier SetText are removed first, so a refresh does not add them again.
        For Each lOldLbl As Label In mTaskLabels
            Me.Controls.Remove(lOldLbl)
            lOldLbl.Dispose()
        Next
        mTaskLabels.Clear()
        ' With no task list, the designer labels stand in for a single default task that takes the
        ' whole stage.
        If lStage.mTasks.mTasks Is Nothing Then
            mLblTask.Text = "Default Task"
            mLblPercent.Text = "100%"
            mLblTask.Visible = True
            mLblPercent.Visible = True
        Else
            Dim nLbl As Label
            Dim lTask As sTask
            ' Task rows start at (480, 72) and step down by one label height each. The percent
            ' label shares the row's Y but takes its X from the designer percent label, so the
            ' columns line up.
            Dim lLoc As New Point(480, 72)
            For Each lTask In lStage.mTasks.mTasks
                nLbl = New Label
                nLbl.Font = New Font(mLblTask.Font, FontStyle.Regular)
                nLbl.Height = mLblTask.Height
                nLbl.Width = mLblTask.Width
                nLbl.Text = lTask.mName
                nLbl.Location = lLoc
                nLbl.TextAlign = ContentAlignment.MiddleLeft
                Me.Controls.Add(nLbl)
                mTaskLabels.Add(nLbl)

                nLbl = New Label
                nLbl.Font = New Font(mLblTask.Font, FontStyle.Regular)
                nLbl.Height = mLblPercent.Height
                nLbl.Width = mLblPercent.Width
                ' The percentage is stored as a fraction, so an mPercent of 0.25 is shown as
                ' "25%".
                nLbl.Text = CDbl(lTask.mPercent * 100) & "%"
                nLbl.Location = New Point(mLblPercent.Location.X, lLoc.Y)
                nLbl.TextAlign = ContentAlignment.MiddleRight
                Me.Controls.Add(nLbl)
                mTaskLabels.Add(nLbl)

                ' nLbl is now the percent label, so rows advance by the designer percent label's
                ' height.
                lLoc.Y += nLbl.Height
            Next
            ' The control only grows, and only when the rows run more than 25 pixels past its
            ' bottom. For example, with Height 100 and rows ending at Y 130, 130 > 125, so Height
            ' becomes 155. A later refresh with fewer tasks does not shrink it.
            If lLoc.Y > Me.Height + 25 Then
                Me.Height = lLoc.Y + 25
            End If
        End If
    End Sub

    ''' <summary>
    ''' Repaints, then reloads values and task labels, so changes made to the workstream elsewhere
    ''' show up in this row.
    ''' </summary>
    Public Overloads Sub Refresh()
        MyBase.Refresh()
        SetText()
    End Sub

    ''' <summary>
    ''' An empty box is skipped, so the model keeps its previous value. Any exception from
    ''' SetModelVarDay is taken as non-numeric input: the message is shown and e.Cancel keeps focus
    ''' in the box. The other eight handlers repeat this pattern for their own cell.
    ''' </summary>
    Private Sub mTxtCreateHigh_TextChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mTxtCreateHigh.Validating

        If mTxtCreateHigh.Text <> "" Then
            Try
                mWorkstream.SetModelVarDay(mStage, sWorkProducts.Activity.Create, sWorkProducts.Complexity.High, mTxtCreateHigh.Text)
            Catch ex As Exception
                MsgBox("Please be sure to enter a number.")
                e.Cancel = True
            End Try
        End If

        RaiseEvent RowChange()

    End Sub
    ''' <summary>
    ''' Same pattern as the Create/High handler, applied to the Create/Medium cell.
    ''' </summary>
    Private Sub mTxtCreateMed_TextChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mTxtCreateMed.Validating

        If mTxtCreateMed.Text <> "" Then
            Try
                mWorkstream.SetModelVarDay(mStage, sWorkProducts.Activity.Create, sWorkProducts.Complexity.Medium, mTxtCreateMed.Text)
            Catch ex As Exception
                MsgBox("Please be sure to enter a number.")
                e.Cancel = True
            End Try
        End If

        RaiseEvent RowChange()

    End Sub
    Private Sub mTxtCreateLow_TextChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mTxtCreateLow.Validating

        If mTxtCreateLow.Text <> "" Then
            Try
                mWorkstream.SetModelVarDay(mStage, sWorkProducts.Activity.Create, sWorkProducts.Complexity.Low, mTxtCreateLow.Text)
            Catch ex As Exception
                MsgBox("Please be sure to enter a number.")
                e.Cancel = True
            End Try
        End If

        RaiseEvent RowChange()

    End Sub
    
    ''' <summary>
    ''' Same pattern, applied to the Change/High cell. RowChange fires even when the entry was
    ''' rejected.
    ''' </summary>
    Private Sub mTxtChangeHigh_TextChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mTxtChangeHigh.Validating

        If mTxtChangeHigh.Text <> "" Then
            Try
                mWorkstream.SetModelVarDay(mStage, sWorkProducts.Activity.Change, sWorkProducts.Complexity.High, mTxtChangeHigh.Text)
            Catch ex As Exception
                MsgBox("Please be sure to enter a number.")
                e.Cancel = True
            End Try
        End If

        RaiseEvent RowChange()

    End Sub
    Private Sub mTxtChangeMed_TextChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mTxtChangeMed.Validating

        If mTxtChangeMed.Text <> "" Then
            Try
                mWorkstream.SetModelVarDay(mStage, sWorkProducts.Activity.Change, sWorkProducts.Complexity.Medium, mTxtChangeMed.Text)
            Catch ex As Exception
                MsgBox("Please be sure to enter a number.")
                e.Cancel = True
            End Try
        End If

        RaiseEvent RowChange()

    End Sub
    Private Sub mTxtChangeLow_TextChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mTxtChangeLow.Validating

        If mTxtChangeLow.Text <> "" Then
            Try
                mWorkstream.SetModelVarDay(mStage, sWorkProducts.Activity.Change, sWorkProducts.Complexity.Low, mTxtChangeLow.Text)
            Catch ex As Exception
                MsgBox("Please be sure to enter a number.")
                e.Cancel = True
            End Try
        End If

        RaiseEvent RowChange()

    End Sub
   
    ''' <summary>
    ''' Same pattern, applied to the Review/High cell.
    ''' </summary>
    Private Sub mTxtReviewHigh_TextChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mTxtReviewHigh.Validating

        If mTxtReviewHigh.Text <> "" Then
            Try
                mWorkstream.SetModelVarDay(mStage, sWorkProducts.Activity.Review, sWorkProducts.Complexity.High, mTxtReviewHigh.Text)
            Catch ex As Exception
                MsgBox("Please be sure to enter a number.")
                e.Cancel = True
            End Try
        End If

        RaiseEvent RowChange()

    End Sub
    Private Sub mTxtReviewMed_TextChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mTxtReviewMed.Validating

        If mTxtReviewMed.Text <> "" Then
            Try
                mWorkstream.SetModelVarDay(mStage, sWorkProducts.Activity.Review, sWorkProducts.Complexity.Medium, mTxtReviewMed.Text)
            Catch ex As Exception
                MsgBox("Please be sure to enter a number.")
                e.Cancel = True
            End Try
        End If

        RaiseEvent RowChange()

    End Sub
    Private Sub mTxtReviewLow_TextChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mTxtReviewLow.Validating

        If mTxtReviewLow.Text <> "" Then
            Try
                mWorkstream.SetModelVarDay(mStage, sWorkProducts.Activity.Review, sWorkProducts.Complexity.Low, mTxtReviewLow.Text)
            Catch ex As Exception
                MsgBox("Please be sure to enter a number.")
                e.Cancel = True
            End Try
        End If

        RaiseEvent RowChange()

    End Sub

    ''' <summary>
    ''' This passes only the stage, and the workstream decides what "all" covers. The row's own text
    ''' boxes are not reloaded here; SetText or Refresh does that.
    ''' </summary>
    Private Sub mBtnApplyAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBtnApplyAll.Click
        mWorkstream.ApplyAllModelVar(mStage)
        RaiseEvent RowChange()
    End Sub
End Class
