Public Class ccStageRow

    Public Sub New(ByRef pStage As sStage, ByVal pDateEnabled As Boolean, ByRef pStages As sStages)

        MyBase.New()

        ' Fields are set before InitializeComponent and MyInit because MyInit reads them to fill
        ' the controls.
        mStage = pStage
        mStages = pStages
        mDateEnabled = pDateEnabled

        'This call is required by the Component Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        MyInit()

    End Sub

    Friend mStage As sStage
    Friend mStages As sStages
    Friend mDateEnabled As Boolean
    Public Event ChangeDuration()                       'events are used to tell the parent that something has changed
    Public Event ChangeDates()
    Public Event ChangeDriver()
    Public Event ChangeOrder()

    Private Sub MyInit()
        ' set up the stage label
        Me.SuspendLayout()
        ' Created here rather than in the designer; assigning the WithEvents field hooks
        ' StageChanged to HandleStageChange.
        mStageLabel = New ciStageLabel(Me.mStage, False, True)
        mStageLabel.UseMnemonic = False
        mStageLabel.Location = New Point(70, 8)
        Me.mPanel.Controls.Add(mStageLabel)

        ' The date handlers are already attached, so a differing value raises ValueChanged and
        ' runs the date handlers, which recalculate and raise ChangeDates.
        mStartDate.Value = mStage.StartDate
        mEndDate.Value = mStage.EndDate
        mTxtDuration.Text = mStage.Duration

        If Not mDateEnabled Then
            Me.mStartDate.Enabled = False
            Me.mEndDate.Enabled = False
        Else
            Me.mStartDate.Enabled = (mStages.StartDateDriver = mStage.ID)
            Me.mEndDate.Enabled = (mStages.EndDateDriver = mStage.ID)
        End If

        ' Orders run from 0 to CountOrder - 1; with 4 stages the row at order 0 hides Up and the
        ' row at order 3 hides Down.
        If mStage.Order = 0 Then mBtnUp.Visible = False
        If mStage.Order = (mStages.CountOrder - 1) Then Me.mBtnDown.Visible = False

        mPanel.BackColor = sTPConst.ColorFormBack
        mPanel.BorderStyle = BorderStyle.FixedSingle
        mPanel.AutoScroll = False
        Me.AutoScroll = False
        Me.ResumeLayout(False)
    End Sub

    'when the duration is changed, make a change to the Stage and raise the "ChangeDuration" event to the parent
    Private Sub DurationChange(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mTxtDuration.Validating
        Dim iDuration As Double
        Try
            ' An empty or non-numeric entry throws; cancelling keeps focus in the box and leaves
            ' the stage unchanged.
            iDuration = CDbl(mTxtDuration.Text)
        Catch ex As Exception
            e.Cancel = True
            Return
        End Try

        If mStage Is Nothing = False Then
            mStage.Duration = iDuration
            RaiseEvent ChangeDuration()
        End If
    End Sub

    Private Sub btnSetDriverStart_LinkClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles mBtnSetDriverStart.Click
        mStages.StartDateDriver = mStage.ID
        RaiseEvent ChangeDriver()
    End Sub

    Private Sub btnSetDriverEnd_LinkClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles mBtnSetDriverEnd.Click
        mStages.EndDateDriver = mStage.ID
        RaiseEvent ChangeDriver()
    End Sub

    '----------------------------------------------------
    'Public facility
    '----------------------------------------------------
    ' Call this to recalc the dates and refresh the values on screen from the underlying StageObject
    Public Sub HandleStageChange() Handles mStageLabel.StageChanged
        ' Recalculate first so the refreshed controls show the new dates.
        mStages.RecalcDates()
        RefreshValues()
        RaiseEvent ChangeDates()
    End Sub

    ' Call this to refresh the values on screen from the underlying StageObject
    Public Sub RefreshValues()
        mTxtDuration.Text = mStage.Duration
        mStartDate.Value = mStage.StartDate
        mEndDate.Value = mStage.EndDate
        mStageLabel.RefreshValues()

        ' Only the driving stage's row gets an editable date; mDateEnabled is not checked here.
        If mStages.StartDateDriver = mStage.ID Then
            mStartDate.Enabled = True
        Else
            mStartDate.Enabled = False
        End If

        If mStages.EndDateDriver = mStage.ID Then
            mEndDate.Enabled = True
        Else
            mEndDate.Enabled = False
        End If

        Me.Invalidate()
    End Sub

    'when the dates are changed,  make a change to the Stage then recalc and raise the "ChangeDates" event to the parent
    Private Sub HandleStartDateChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles mStartDate.ValueChanged
        mStage.StartDate = mStartDate.Value
        mStages.RecalcDates()
        RaiseEvent ChangeDates()
    End Sub

    Private Sub HandleEndDateChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles mEndDate.ValueChanged
        mStage.EndDate = mEndDate.Value
        mStages.RecalcDates()
        RaiseEvent ChangeDates()
    End Sub

    Private Sub lnkDelete_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        mStages.Delete(mStage)
        mStages.RecalcDates()
        RaiseEvent ChangeDates()
    End Sub

    Private Sub BtnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBtnUp.Click
        Dim pOtherStage As sStage = mStages.GetStageByOrder(mStage.Order - 1)

        ' Swap orders with the previous stage, so orders 2 and 1 become 1 and 2; RecalcDates still
        ' runs when nothing was swapped.
        If Not pOtherStage Is Nothing AndAlso pOtherStage.Order < (mStages.CountOrder - 1) Then
            pOtherStage.Order += 1
            mStage.Order -= 1
        End If

        mStages.RecalcDates()
        RaiseEvent ChangeOrder()
    End Sub

    Private Sub btnDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mBtnDown.Click
        Dim pOtherStage As sStage = mStages.GetStageByOrder(mStage.Order + 1)

        If Not pOtherStage Is Nothing AndAlso pOtherStage.Order > 0 Then
            pOtherStage.Order -= 1
            mStage.Order += 1
        End If

        mStages.RecalcDates()
        RaiseEvent ChangeOrder()
    End Sub

End Class
