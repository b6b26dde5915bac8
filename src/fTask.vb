' A form that edits the task list of one stage item, which is a full-time-equivalent stage, a
' workstream stage or a project partner stage. Each overloaded constructor fills the header labels
' and points mTasks at that item's task list, then calls InitTasks. InitTasks stacks one
' ccTaskPanel per task in mPanel, plus a blank panel for a new task. It wires each panel's
' NewTask, PercentChange and RemoveTask events back to this form. Save closes the form only once
' the recalculated total reads exactly 100.0%.
Option Strict Off
Option Explicit On
Public Class fTask

    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Only one of these three stage fields is set, depending on which constructor ran.
    ''' </summary>
    Friend mFTEStage As sFTEStage
    Friend mWSStage As sWSStage
    Friend mPPStage As sProjectPartnerStage
    ''' <summary>
    ''' The task list being edited, shared with the stage item rather than copied into the form.
    ''' </summary>
    Friend mTasks As sTasks
    ''' <summary>
    ''' Where the next panel goes inside mPanel; its Y grows by each added panel's height.
    ''' </summary>
    Friend mLoc As Point


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Sub New(ByRef pTPProject As sTPProject, ByRef pFTEStage As sFTEStage)
        Me.New()
        mFTEStage = pFTEStage
        mLblWorkStream.Text = mFTEStage.mFTE.mWorkstream.Name
        mLblStage.Text = mFTEStage.mStage.Name
        mLblSkillSet.Text = mFTEStage.mFTE.mSkillset.Name
        mTasks = mFTEStage.mTasks
        InitTasks()

    End Sub

    Public Sub New(ByRef pTPProject As sTPProject, ByRef pStageWorkStream As sWSStage)
        Me.New()
        ' A workstream stage has no skill set, so that label is hidden, and the panel and column
        ' headings are moved and resized by fixed amounts.
        mLblSkillSet.Visible = False
        mPanel.Size = New Size(472, 168)
        mPanel.Location = New Point(24, 80)
        mLblTask.Location = New Point(mLblTask.Location.X, 56)
        mLblPercetn.Location = New Point(mLblPercetn.Location.X, 56)
        mWSStage = pStageWorkStream
        mLblWorkStream.Text = mWSStage.mWorkstream.Name
        mLblStage.Text = mWSStage.mStage.Name
        mTasks = mWSStage.mTasks
        InitTasks()

    End Sub

    Public Sub New(ByRef pTPProject As sTPProject, ByRef pProjectPartnerStage As sProjectPartnerStage)
        Me.New()
        mPPStage = pProjectPartnerStage
        mLblWorkStream.Text = "Project Partners"
        mLblStage.Text = mPPStage.mStage.Name
        mLblSkillSet.Text = mPPStage.mProjectPartner.mName
        mTasks = mPPStage.mTasks
        InitTasks()

    End Sub

    '=======================================================================================
    '=======================================================================================
    Public Sub InitTasks()
        Dim lCCTaskPanel As ccTaskPanel
        Dim lTask As sTask
        ' One panel per stored task from the top of the list, then a blank one for a new task.
        mLoc = New Point(0, 0)
        If Not mTasks.mTasks Is Nothing Then
            For Each lTask In mTasks.mTasks
                lCCTaskPanel = New ccTaskPanel(lTask, False)
                lCCTaskPanel.Location = mLoc
                AddHandler lCCTaskPanel.NewTask, AddressOf HandleNewTask
                AddHandler lCCTaskPanel.PercentChange, AddressOf RecalcPercent
                AddHandler lCCTaskPanel.RemoveTask, AddressOf HandleRemoveTask
                mPanel.Controls.Add(lCCTaskPanel)
                mLoc.Y = mLoc.Y + lCCTaskPanel.Height
            Next
        End If
        lCCTaskPanel = New ccTaskPanel(New sTask, True)
        lCCTaskPanel.Location = mLoc
        AddHandler lCCTaskPanel.NewTask, AddressOf HandleNewTask
        AddHandler lCCTaskPanel.PercentChange, AddressOf RecalcPercent
        AddHandler lCCTaskPanel.RemoveTask, AddressOf HandleRemoveTask
        mPanel.Controls.Add(lCCTaskPanel)
        mLoc.Y = mLoc.Y + lCCTaskPanel.Height

        RecalcPercent()
    End Sub

    Private Sub HandleNewTask(ByRef pTask As sTask)
        Dim lCCTaskPanel As ccTaskPanel
        Dim lNewTask As sTask
        ' The filled-in task joins the list, and a fresh blank panel is appended below the last
        ' one so another task can be entered.
        mTasks.Add(pTask)
        lNewTask = New sTask
        lCCTaskPanel = New ccTaskPanel(lNewTask, True)
        lCCTaskPanel.Location = mLoc
        AddHandler lCCTaskPanel.NewTask, AddressOf HandleNewTask
        AddHandler lCCTaskPanel.PercentChange, AddressOf RecalcPercent
        AddHandler lCCTaskPanel.RemoveTask, AddressOf HandleRemoveTask
        mPanel.Controls.Add(lCCTaskPanel)
        mLoc.Y = mLoc.Y + lCCTaskPanel.Height

    End Sub

    Private Sub mBtnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mBtnCancel.Click
        Me.Close()
    End Sub

    Private Sub mBtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBtnSave.Click
        RecalcPercent()
        ' A form with no stored tasks may close regardless of the total.
        If mTasks.mTasks Is Nothing Or mTxtTotalPercent.Text = "100.0%" Then
            Me.Close()
        Else
            MsgBox("Please be sure that the total %'s are 100")
        End If
    End Sub

    Public Sub RecalcPercent()
        Dim lObject As Object
        Dim lCCTaskPanel As ccTaskPanel
        Dim lTotalPercent As Double = 0
        Dim lFoundGood As Boolean = False
        For Each lObject In mPanel.Controls
            ' Panels hidden by HandleRemoveTask stay in Controls, so the Visible test keeps them
            ' out of the sum.
            If TypeOf lObject Is ccTaskPanel And lObject.Visible = True Then
                lCCTaskPanel = lObject
                If Not lCCTaskPanel.mIsNew Then
                    lTotalPercent = lTotalPercent + lCCTaskPanel.mTask.mPercent
                    lFoundGood = True
                End If
            End If
        Next
        ' With no saved tasks the total is forced to 1, which displays as 100.0%, so an empty list
        ' can be saved.
        If Not lFoundGood AndAlso (mTasks IsNot Nothing) Then
            lTotalPercent = 1
        End If
        ' The "%" format multiplies by 100, so percents are fractions; tasks at 0.25 and 0.75 sum
        ' to 1 and show "100.0%".
        mTxtTotalPercent.Text = Format(lTotalPercent, "0.0%")
    End Sub

    '=======================================================================================
    '=======================================================================================
    Public Sub HandleRemoveTask(ByRef pTask As sTask)
        Dim lObject As Object
        mTasks.Remove(pTask)

        ' Every panel is hidden rather than disposed, then the list is redrawn from mTasks so
        ' positions close the gap.
        For Each lObject In mPanel.Controls
            If TypeOf lObject Is ccTaskPanel Then
                lObject.Visible = False
            End If
        Next

        InitTasks()
    End Sub

End Class
