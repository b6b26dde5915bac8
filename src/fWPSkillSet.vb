''' <summary>
''' Shows the skillset shares of one work product stage as panels stacked top to bottom, each
''' existing share first, then one blank panel for adding a share. Each panel's NewTask,
''' PercentChange and RemoveTask events are wired back to this form's handlers, which change the
''' share collection and rebuild or extend the stack. The total percent box is refreshed from the
''' collection, and Save closes the form only when that total reads 100.0% or there is no share
''' list.
''' </summary>
Public Class fWPSkillSet

    Friend mWPStage As sWorkProductStage
    ''' <summary>
    ''' Top-left position for the next panel; its Y grows by each added panel's height.
    ''' </summary>
    Friend mLoc As Point
    Friend mSkillsets As sWorkProductSkillsets

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' The stage must have its work product, workstream and stage set, since their names fill the
    ''' labels before the panels are built.
    ''' </summary>
    Public Sub New(ByRef pTPProject As sTPProject, ByRef pWPStage As sWorkProductStage)
        Me.New()

        mWPStage = pWPStage

        mLblWorkStream.Text = pWPStage.mWorkProduct.mWorkstream.Name
        mLblStage.Text = pWPStage.mStage.Name

        mLblWP.Text = mWPStage.mWorkProduct.mName

        mSkillsets = mWPStage.mSkillsets

        Me.InitSkillsets()

    End Sub

    ''' <summary>
    ''' One panel per share of the stage, then a blank one for a new share, stacked from the top.
    ''' </summary>
    Public Sub InitSkillsets()
        ' Restarting at the top lets a rebuild after a removal lay panels out from the first row.
        mLoc = New Point(0, 0)
        Dim lPnl As ccWPSkillsetPanel
        If Not mSkillsets.mSkillsets Is Nothing Then
            For Each lWPSkill As sWorkProductSkillset In mSkillsets.mSkillsets
                lPnl = New ccWPSkillsetPanel(mWPStage.mStage.TPProject, lWPSkill, False)
                lPnl.Location = mLoc
                AddHandler lPnl.NewTask, AddressOf HandleNewTask
                AddHandler lPnl.PercentChange, AddressOf RecalcPercent
                AddHandler lPnl.RemoveTask, AddressOf HandleRemoveTask
                mPanel.Controls.Add(lPnl)
                mLoc.Y += lPnl.Height
            Next
        End If
        ' The True argument marks this as the blank entry panel.
        lPnl = New ccWPSkillsetPanel(mWPStage.mStage.TPProject, New sWorkProductSkillset, True)
        lPnl.Location = mLoc
        AddHandler lPnl.NewTask, AddressOf HandleNewTask
        AddHandler lPnl.PercentChange, AddressOf RecalcPercent
        AddHandler lPnl.RemoveTask, AddressOf HandleRemoveTask
        mPanel.Controls.Add(lPnl)
        mLoc.Y += lPnl.Height
        RecalcPercent()
    End Sub

    ''' <summary>
    ''' The panel that raised the event stays in place, and a fresh blank panel is appended below it
    ''' at mLoc.
    ''' </summary>
    Private Sub HandleNewTask(ByRef pTask As sWorkProductSkillset)
        Me.mSkillsets.Add(pTask)
        Dim lNewPnl As New ccWPSkillsetPanel(mWPStage.mStage.TPProject, New sWorkProductSkillset, True)
        lNewPnl.Location = mLoc
        AddHandler lNewPnl.NewTask, AddressOf HandleNewTask
        AddHandler lNewPnl.PercentChange, AddressOf RecalcPercent
        AddHandler lNewPnl.RemoveTask, AddressOf HandleRemoveTask
        mPanel.Controls.Add(lNewPnl)
        mLoc.Y += lNewPnl.Height
        lNewPnl = Nothing
    End Sub

    Private Sub mBtnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mBtnCancel.Click
        Me.Close()
    End Sub

    Private Sub mBtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBtnSave.Click
        Me.RecalcPercent()
        ' The exact string is compared, so 0.5 plus 0.5 gives 1, shown as "100.0%", and passes.
        If mSkillsets.mSkillsets Is Nothing Or Me.mTxtTotalPercent.Text = "100.0%" Then
            Me.Close()
        Else
            MsgBox("Please be sure that the total %'s are 100")
        End If

    End Sub

    Public Sub RecalcPercent()
        Dim lInt As Double
        If Not mSkillsets Is Nothing AndAlso Not mSkillsets.mSkillsets Is Nothing Then
            Dim lTemp As sWorkProductSkillset
            For Each lTemp In mSkillsets.mSkillsets
                lInt += lTemp.mPercent
            Next
        Else
            ' With no share list, the total counts as 100% so Save can close.
            lInt = 1
        End If
        ' The "%" format multiplies by 100, so 0.25 is shown as "25.0%".
        mTxtTotalPercent.Text = Format(lInt, "0.0%")
    End Sub


    Public Sub HandleRemoveTask(ByRef pWPSkill As sWorkProductSkillset)
        mSkillsets.Remove(pWPSkill)
        Dim lObj As Object
        ' The controls are copied first so disposing panels does not change the collection being
        ' looped over; visible panels are hidden now and disposed on the next removal.
        For Each lObj In New ArrayList(mPanel.Controls)
            If TypeOf (lObj) Is ccWPSkillsetPanel Then
                If lObj.Visible = False Then
                    lObj.Dispose()
                Else
                    lObj.Visible = False
                End If
            End If

        Next
        InitSkillsets()
    End Sub

End Class
