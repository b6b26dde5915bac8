Imports System.ComponentModel
Imports System.Linq
Imports System.Reflection
Imports System.Xml

' The Stages box (job 12) as pProject shows it, on a project with Design (2 weeks from Monday
' 1 January 2024, the start driver), Build (4) and Test (2), workstreams Dev and QA, and one
' pairing (Dev in Design).
Public Class StageTests
    Implements IDisposable

    Private Const ProjectXml As String =
        "<Project><Details Name='Alpha' Scale='70' DayToHour='8' WeekToDay='5' />" &
        "<SSTypes NextID='2'><SSType SSTypeName='Internal' SSTypeID='1' /></SSTypes>" &
        "<Skillset Name='Developer' ID='dev-1' SSTypeID='1' OverheadPercent='0.1' RatePerHour='50' />" &
        "<Stages StartDateDriver='0' EndDateDriver='-1' NextID='3' NextOrder='3'>" &
        "<Stage Name='Design' ID='0' Order='0' StartDate='2024-01-01' EndDate='2024-01-14' Duration='2' />" &
        "<Stage Name='Build' ID='1' Order='1' StartDate='2024-01-15' EndDate='2024-02-11' Duration='4' />" &
        "<Stage Name='Test' ID='2' Order='2' StartDate='2024-02-12' EndDate='2024-02-25' Duration='2' /></Stages>" &
        "<Workstreams NextID='2' NextOrder='2'>" &
        "<Workstream Name='Dev' ID='0' Order='0' Enabled='True' CalcBasis='0' Color='-7876885' />" &
        "<Workstream Name='QA' ID='1' Order='1' Enabled='True' CalcBasis='0' Color='-2968436' /></Workstreams>" &
        "<WSStages><WSStage WorkstreamID='0' StageID='0' Enabled='True'><Tasks /></WSStage></WSStages>" &
        "<FixedCosts /><FTEs /><WorkProducts /><ProjectPartners /></Project>"

    Private mHost As Form

    Private Shared Function MakeProject() As sTPProject
        Dim doc As New XmlDocument
        doc.LoadXml(ProjectXml)
        Dim program As New sTPProgram("Program", "", New sCydetecPlanner)
        Dim project As New sTPProject(program, doc.DocumentElement)
        program.AddProject(project)
        Return project
    End Function

    ' The project panel in a shown window, with the Stages box loaded as its link loads it.
    Private Function ShowBox(Optional ByVal project As sTPProject = Nothing) As ccStageBox
        Dim panel As New pProject()
        mHost = New Form With {.Size = New Drawing.Size(1300, 900)}
        mHost.Controls.Add(panel)
        mHost.Show()
        panel.LoadProject(If(project, MakeProject()))
        panel.LoadBox(sTPConst.BoxType.STAGE, Nothing)
        Return panel.mPanelBox.Controls.OfType(Of ccStageBox)().Single()
    End Function

    Private Shared Function Rows(ByVal box As ccStageBox) As ccStageRow()
        Return box.mPanel.Controls.OfType(Of ccStageRow)().OrderBy(Function(r) r.Top).ToArray()
    End Function

    ' Each stage as "name start..end", in the order the box shows them.
    Private Shared Function Spans(ByVal box As ccStageBox) As String()
        Return Rows(box).Select(Function(r) Span(r.mStage)).ToArray()
    End Function

    Private Shared Function Span(ByVal s As sStage) As String
        Return s.Name & " " & s.StartDate.ToString("yyyy-MM-dd") & ".." & s.EndDate.ToString("yyyy-MM-dd")
    End Function

    ' Raises a control's protected On* event method, as a click or leaving a text box does.
    Private Shared Sub Raise(ByVal c As Control, ByVal name As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If mHost IsNot Nothing Then mHost.Dispose()
    End Sub

    <Fact>
    Public Sub AddStage_ComesLastAndStartsAfterTheLastStage()
        Dim box As ccStageBox = ShowBox()
        ' What the box's Add shows, saved as a user saves it; Add then reloads the box.
        Dim edit As New fStageEdit(box.mStages, Nothing)
        edit.txtName.Text = "Deploy"
        edit.txtDuration.Text = "3"
        Raise(edit.btnSave, "OnClick", EventArgs.Empty)
        edit.Dispose()
        box.ReloadBox()

        Assert.Equal("Deploy 2024-02-26..2024-03-17", Spans(box)(3))
        Assert.Equal(3, Rows(box)(3).mStage.Order)
        Assert.Equal("Total Duration: 11 weeks.", box.mLblTotalDuration.Text)
    End Sub

    <Fact>
    Public Sub RenameThroughLabel_ShowsTheNameAndMovesTheDates()
        Dim box As ccStageBox = ShowBox()
        Dim row As ccStageRow = Rows(box)(0)
        ' The label's link opens this form on its stage, then refreshes and raises StageChanged,
        ' which the row handles.
        Dim edit As New fStageEdit(row.mStages, row.mStage)
        Assert.Equal("Design", edit.txtName.Text)
        edit.txtName.Text = "Discovery"
        edit.txtDuration.Text = "3"
        Raise(edit.btnSave, "OnClick", EventArgs.Empty)
        edit.Dispose()
        row.mStageLabel.RefreshValues()
        row.HandleStageChange()

        Assert.Equal("Discovery", row.mStageLabel.Text)
        Assert.Equal({"Discovery 2024-01-01..2024-01-21", "Build 2024-01-22..2024-02-18", "Test 2024-02-19..2024-03-03"}, Spans(box))
        Assert.Equal("Total Duration: 9 weeks.", box.mLblTotalDuration.Text)
    End Sub

    <Fact>
    Public Sub DurationInRow_MovesTheLaterStages()
        Dim box As ccStageBox = ShowBox()
        Dim row As ccStageRow = Rows(box)(1)
        row.mTxtDuration.Text = "6"
        Raise(row.mTxtDuration, "OnValidating", New CancelEventArgs)

        Assert.Equal("Test 2024-02-26..2024-03-10", Spans(box)(2))
        Assert.Equal(#2/26/2024#, Rows(box)(2).mStartDate.Value.Date)
        Assert.Equal("Total Duration: 10 weeks.", box.mLblTotalDuration.Text)
    End Sub

    <Fact>
    Public Sub StartDateOfTheDriver_MovesEveryStage()
        Dim box As ccStageBox = ShowBox()
        Rows(box)(0).mStartDate.Value = #2/5/2024#

        Assert.Equal({"Design 2024-02-05..2024-02-18", "Build 2024-02-19..2024-03-17", "Test 2024-03-18..2024-03-31"}, Spans(box))
    End Sub

    <Fact>
    Public Sub EndDateDriver_ChainsTheStagesBackFromItsEnd()
        Dim box As ccStageBox = ShowBox()
        Raise(Rows(box)(2).mBtnSetDriverEnd, "OnClick", EventArgs.Empty)
        Assert.Equal(-1, box.mStages.StartDateDriver)
        Assert.True(Rows(box)(2).mEndDate.Enabled)
        Assert.False(Rows(box)(0).mStartDate.Enabled)

        Rows(box)(2).mEndDate.Value = #3/31/2024#
        Assert.Equal({"Design 2024-02-05..2024-02-18", "Build 2024-02-19..2024-03-17", "Test 2024-03-18..2024-03-31"}, Spans(box))
    End Sub

    <Fact>
    Public Sub MoveUpAndDown_RebuildsTheRowsInTheNewOrder()
        Dim box As ccStageBox = ShowBox()
        Raise(Rows(box)(2).mBtnUp, "OnClick", EventArgs.Empty)
        Assert.Equal({"Design 2024-01-01..2024-01-14", "Test 2024-01-15..2024-01-28", "Build 2024-01-29..2024-02-25"}, Spans(box))

        ' Design, the start driver, keeps its dates when it moves down.
        Raise(Rows(box)(0).mBtnDown, "OnClick", EventArgs.Empty)
        Assert.Equal({"Test 2023-12-18..2023-12-31", "Design 2024-01-01..2024-01-14", "Build 2024-01-15..2024-02-11"}, Spans(box))
        Assert.False(Rows(box)(0).mBtnUp.Visible)
        ' The project panel's dates follow the new order.
        Assert.Equal(CStr(#12/18/2023#), CType(mHost.Controls(0), pProject).mLblStartDate.Text)
    End Sub

    <Fact>
    Public Sub DeleteTheDriver_HandsTheDriverOnAndDropsItsPairings()
        Dim box As ccStageBox = ShowBox()
        Dim project As sTPProject = box.mStages.TPProject
        Rows(box)(0).mCheckBox.Checked = True
        box.Delete()

        Assert.Equal({"Build 2024-01-15..2024-02-11", "Test 2024-02-12..2024-02-25"}, Spans(box))
        Assert.Equal(1, box.mStages.StartDateDriver)
        Assert.DoesNotContain(project.WSStages.WSStages, Function(p) p.StageID = 0)
    End Sub

    <Fact>
    Public Sub HeaderDurationPopUp_SetsTheDurationWhenItCloses()
        Dim project As sTPProject = MakeProject()
        Dim stage As sStage = project.Stages.GetStageByID(1)
        ' What a click on a header bar's weeks shows; OK closes it and closing applies the value.
        Dim popUp As New cpStageSliderDuration(stage)
        popUp.Show()
        popUp.mTextDuration2.Text = "5"
        Raise(popUp.mButtonOK, "OnClick", EventArgs.Empty)

        Assert.False(popUp.Visible)
        Assert.Equal(5, stage.Duration)
        Assert.Equal("Test 2024-02-19..2024-03-03", Span(project.Stages.GetStageByID(2)))
        popUp.Dispose()
    End Sub

    <Fact>
    Public Sub StageDates_FollowTheStartOrTheEndDriver()
        Dim stages As sStages = MakeProject().Stages
        ' A start driver in the middle: later stages run on from its end, earlier ones end the day
        ' before it starts.
        stages.GetStageByID(1).StartDate = #3/4/2024#
        stages.StartDateDriver = 1
        Assert.Equal({"Design 2024-02-19..2024-03-03", "Build 2024-03-04..2024-03-31", "Test 2024-04-01..2024-04-14"}, stages.Stages.Select(Function(s) Span(s)))
        Assert.Equal(#2/19/2024#, stages.StartDate)
        Assert.Equal(#4/14/2024#, stages.EndDate)

        ' An end driver counts its own weeks back from its end date, the end day included.
        stages.GetStageByID(0).EndDate = #1/14/2024#
        stages.EndDateDriver = 0
        Assert.Equal(-1, stages.StartDateDriver)
        Assert.Equal({"Design 2024-01-01..2024-01-14", "Build 2024-01-15..2024-02-11", "Test 2024-02-12..2024-02-25"}, stages.Stages.Select(Function(s) Span(s)))
    End Sub

    <Fact>
    Public Sub Durations_CountAndTotalTheStages()
        Dim project As sTPProject = MakeProject()
        Dim stages As sStages = project.Stages
        stages.GetStageByID(0).Duration = 1.5
        stages.GetStageByID(2).Duration = 1.5
        Assert.Equal(3, stages.Count)
        Assert.Equal(7.0, stages.Duration())

        ' Deleting every stage leaves none to count or total.
        For Each stage As sStage In stages.Stages.ToArray()
            stages.Delete(stage)
        Next
        Assert.Equal(0, stages.Count)
        Assert.Equal(0.0, stages.Duration())
        ' The project still saves, with an empty Stages element.
        Dim path As String = IO.Path.GetTempFileName()
        project.Save(path)
        Dim doc As New XmlDocument
        doc.Load(path)
        Assert.Equal(0, doc.SelectNodes("//Stages/Stage").Count)
    End Sub

    <Fact>
    Public Sub Pairings_OneLoadedPairingIsFoundAndEachStageGetsOne()
        Dim project As sTPProject = MakeProject()
        Dim pairings As sWSStages = project.WSStages
        Assert.True(pairings.GetWSStage(0, 0).Enabled)
        Assert.Equal(1, pairings.WSStages.Length)

        ' QA has no pairing yet: it gets one per stage, off, in stage order.
        Dim qa As sWSStage() = pairings.GetWSStage(1)
        Assert.Equal({0L, 1L, 2L}, qa.Select(Function(p) p.StageID))
        Assert.DoesNotContain(qa, Function(p) p.Enabled)
        Assert.Equal(4, pairings.WSStages.Length)

        ' Deleting a workstream drops its pairings with it.
        project.Workstreams.Delete(project.Workstreams.GetWorkstreamByID(1))
        Assert.Equal(1, pairings.WSStages.Length)

        ' A new, unloaded collection starts empty: a pairing it adds is found again.
        Dim fresh As New sWSStages(project)
        Assert.Same(fresh.GetWSStage(0, 1), fresh.GetWSStage(0, 1))
        Assert.Equal(1, fresh.WSStages.Length)
    End Sub

End Class
