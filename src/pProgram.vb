''' <summary>
''' A panel shows one program: labels for its name, description, dates and cost, project rows in one
''' panel and skillset rows in another. LoadProgram stores the program, fills the labels and builds
''' the rows. A second load is refused until Unload or Close clears mIsLoaded. Click and remove
''' events on each row come back to handlers here. Removals and dialog edits rebuild both lists
''' through RePopulatePanel, which disposes the old rows and resets the placement points. Project
''' clicks are passed up through the OpenPanel event.
''' </summary>
Public Class pProgram
    Implements ITPPanel

    Friend mPlanner As sCydetecPlanner
    Friend mProgram As sTPProgram
    Friend mIsLoaded As Boolean
    ''' <summary>
    ''' mPoint and mPointSkill hold the next free positions in the project and skillset panels. Each
    ''' added row takes the point and moves Y down by its own height, and the remove routines reset
    ''' the point to (0,0).
    ''' </summary>
    Friend mPoint As Point
    Friend mPointSkill As Point

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Sub New(ByRef pPlanner As sCydetecPlanner)
        ' MyClass.New runs the parameterless constructor first, so InitializeComponent creates the
        ' controls before the planner is stored.
        MyClass.New()
        mPlanner = pPlanner
    End Sub
    Public Sub Close() Implements ITPPanel.Close
        ' Unload disposes every row and drops the program, so a later LoadProgram is accepted.
        Unload()
        mIsLoaded = False
    End Sub

    Public Sub Display() Implements ITPPanel.Display

    End Sub

    ''' <summary>
    ''' Reads straight from mProgram, which Unload sets to Nothing, so it must run only while a
    ''' program is set. FormatCurrency uses the current culture's currency format.
    ''' </summary>
    Public Sub UpdateTotals()
        mLblProgram.Text = mProgram.mName
        mLblDescription.Text = mProgram.mDescription
        mLblEndDate.Text = mProgram.EndDate.ToShortDateString
        mLblStartDate.Text = mProgram.StartDate.ToShortDateString
        mLblCost.Text = FormatCurrency(mProgram.Cost)

    End Sub

    Public Event OpenPanel As ITPPanel.OpenPanelEventHandler Implements ITPPanel.OpenPanel

    Public Sub PopulatePanel()
        Dim lProject As sTPProject
        Dim lSkillSet As sSkillset
        ' Rows are built only after LoadProgram has set mIsLoaded. Otherwise a message is shown
        ' and nothing is added.
        If Not mIsLoaded Then
            MsgBox("You are not yet loaded- you can't call PopulatePanel yet.")
            Exit Sub
        End If
        If Not mProgram Is Nothing Then
            If Not mProgram.mProjects Is Nothing Then
                For Each lProject In mProgram.mProjects
                    ' The overload is chosen by argument type, so projects go to mPanel and
                    ' skillsets go to mPanelSkill.
                    AddToPanel(lProject)
                Next

            End If
            If Not mProgram.mSkillSets.Skillsets Is Nothing Then
                For Each lSkillSet In mProgram.mSkillSets.Skillsets
                    AddToPanel(lSkillSet)
                Next
            End If
        End If
    End Sub
    Public Sub AddToPanel(ByRef pProject As sTPProject)
        Dim lcProjectRow As New ccProjectRow
        Call lcProjectRow.LoadProject(pProject)
        ' Example: with mPoint at (0,0) and rows 30 high, the rows land at Y 0, 30 and 60.
        lcProjectRow.Location = mPoint
        mPoint.Y = mPoint.Y + lcProjectRow.Height
        lcProjectRow.Visible = True
        ' The row's events are routed to this panel's handlers. The rows are disposed on every
        ' repopulate.
        AddHandler lcProjectRow.ClickProject, AddressOf HandleProjectClick
        AddHandler lcProjectRow.RemoveProject, AddressOf HandleRemoveProject
        mPanel.Controls.Add(lcProjectRow)
    End Sub
    Public Sub AddToPanel(ByRef pSkill As sSkillset)
        Dim lcSkillRow As New ccSkillsetMajorRow
        Call lcSkillRow.LoadSkill(pSkill)
        lcSkillRow.Location = mPointSkill
        mPointSkill.Y = mPointSkill.Y + lcSkillRow.Height
        lcSkillRow.Visible = True
        AddHandler lcSkillRow.ClickSkillset, AddressOf HandleSkillsetClick
        AddHandler lcSkillRow.SkillSetRemove, AddressOf HandleSkillSetRemove
        mPanelSkill.Controls.Add(lcSkillRow)
    End Sub

    Public Sub HandleProjectClick(ByRef pProject As sTPProject)
        RaiseEvent OpenPanel(ITPPanel.PanelType.PROJECT, pProject)
    End Sub
    Public Sub HandleRemoveProject(ByRef pProject As sTPProject)
        mProgram.RemoveProject(pProject)
        ' The rows are rebuilt so they match the program after the removal, and then the header
        ' labels are refreshed.
        Call RePopulatePanel()
        Call UpdateTotals()
    End Sub
    Public Sub HandleSkillSetRemove(ByRef pSkillset As sSkillset)
        mProgram.RemoveSkillset(pSkillset)
        Call RePopulatePanel()
    End Sub
    Public Sub HandleSkillsetClick(ByRef pSkillset As sSkillset)
        ' Passing the clicked skillset opens the dialog on that skillset, while the add-skillset
        ' link passes Nothing.
        Dim lfForm As New fSkillsetAdd(mProgram.mSkillSets, pSkillset)
        Call lfForm.ShowDialog()
        lfForm.Dispose()
        lfForm = Nothing
        Call UpdateTotals()
        Call RePopulatePanel()

    End Sub
    Private Sub mAddProgram_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mAddProgram.LinkClicked
        Dim lfForm As New fProjectAdd(mProgram)
        lfForm.ShowDialog()
        lfForm.Dispose()
        Call RePopulatePanel()
        Call UpdateTotals()
    End Sub


    Public Sub RePopulatePanel()
        Call RemoveProgramsFromPanel()
        Call RemoveSkillSetsFromPanel()
        Call PopulatePanel()
    End Sub
    Public Sub RemoveProgramsFromPanel()
        ' The loop runs backwards because disposing a control removes it from Controls, which
        ' would shift the later indexes in a forward loop. Only project rows are disposed, so
        ' other controls in the panel stay.
        For i As Integer = mPanel.Controls.Count - 1 To 0 Step -1
            If TypeOf mPanel.Controls(i) Is ccProjectRow Then mPanel.Controls(i).Dispose()
        Next
        mPoint = New Point(0, 0)
    End Sub
    Public Sub RemoveSkillSetsFromPanel()
        For i As Integer = mPanelSkill.Controls.Count - 1 To 0 Step -1
            If TypeOf mPanelSkill.Controls(i) Is ccSkillsetMajorRow Then mPanelSkill.Controls(i).Dispose()
        Next
        mPointSkill = New Point(0, 0)
    End Sub
    Public Sub Unload()
        Call RemoveProgramsFromPanel()
        Call RemoveSkillSetsFromPanel()
        mProgram = Nothing
        mIsLoaded = False
    End Sub
    Public Sub LoadProgram(ByRef pProgram As sTPProgram)
        ' A second load is refused until Unload or Close clears the flag.
        If mIsLoaded Then
            MsgBox("Panel is already loaded, please unload the panel first.")
            Exit Sub
        End If
        mProgram = pProgram
        Call UpdateTotals()
        ' The flag is set before PopulatePanel, because PopulatePanel does nothing while it is
        ' False.
        mIsLoaded = True
        Call PopulatePanel()
    End Sub
    ''' <summary>
    ''' Shadows hides the base AutoSize member. CInt throws an OverflowException for Long values
    ''' outside the Integer range.
    ''' </summary>
    Public Shadows Sub AutoSize(ByVal pWid As Long, ByVal pHeight As Long) Implements ITPPanel.AutoSize
        Me.Height = CInt(pHeight)
        Me.Width = CInt(pWid)
    End Sub

    Private Sub mAddSkillSet_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mAddSkillSet.LinkClicked
        Dim lfForm As New fSkillsetAdd(mProgram.mSkillSets, Nothing)
        Call lfForm.ShowDialog()
        lfForm.Dispose()
        lfForm = Nothing
        Call RePopulatePanel()
    End Sub

    Private Sub mLnkEditSSType_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mLnkEditSSType.LinkClicked
        Dim lfForm As fSSTypes
        ' When no skillset types exist yet, two default types are created before the editor opens.
        If mProgram.mSkillSets.mSSTypes.mTypes Is Nothing Then
            Call mProgram.mSkillSets.mSSTypes.GetNewType("Internal", "internal")
            Call mProgram.mSkillSets.mSSTypes.GetNewType("External", "external")
        End If

        lfForm = New fSSTypes(mProgram.mSkillSets)
        Call lfForm.ShowDialog()
        lfForm.Dispose()
        lfForm = Nothing
        Call RePopulatePanel()
    End Sub

    Private Sub mLnkMergeSkillsets_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mLnkMergeSkillsets.LinkClicked
        Dim lfForm As New fSSMerge(mProgram.mSkillSets)
        ' The constructor closes the form when there is nothing to merge.
        If Not lfForm.IsDisposed Then Call lfForm.ShowDialog()
        ' Dispose is called even when the constructor already closed the form.
        lfForm.Dispose()
        lfForm = Nothing
        Call RePopulatePanel()
        Call UpdateTotals()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' This dialog edits the program itself, so only the header labels are refreshed and the
        ' rows are not rebuilt.
        Dim lfForm As New fProgramAdd(mProgram)
        lfForm.ShowDialog()
        lfForm.Dispose()
        lfForm = Nothing
        Call UpdateTotals()
    End Sub
End Class
