Imports System.ComponentModel
Imports System.Linq
Imports System.Reflection
Imports System.Xml

' The Work Streams box (job 11) driven as pProject shows it, on a project with three stages
' (4, 6 and 3 weeks) and three workstreams: Engineering (FTE: 2, 3 and 1 developers at 50 an
' hour, off in Test), Documents (work products, two tasks in Design) and Support (off in Design).
Public Class WorkstreamTests

    ''' <summary>
    ''' Project template used by every test. The two format slots take the WSStage rows and the FTE
    ''' rows. DayToHour 8 and WeekToDay 5 make a 40-hour week, so the 4-, 6- and 3-week stages hold
    ''' 160, 240 and 120 hours. CalcBasis 0 marks the FTE workstreams and 1 marks Documents. Scale
    ''' 70 is the starting value that the scale test raises to 100.
    ''' </summary>
    Private Const ProjectXml As String =
        "<Project><Details Name='Alpha' Scale='70' DayToHour='8' WeekToDay='5' />" &
        "<SSTypes NextID='2'><SSType SSTypeName='Internal' SSTypeID='1' /></SSTypes>" &
        "<Skillset Name='Developer' ID='dev-1' SSTypeID='1' OverheadPercent='0.1' RatePerHour='50' />" &
        "<Stages StartDateDriver='0' EndDateDriver='-1' NextID='3' NextOrder='3'>" &
        "<Stage Name='Design' ID='0' Order='0' StartDate='2024-01-01' EndDate='2024-01-26' Duration='4' />" &
        "<Stage Name='Build' ID='1' Order='1' StartDate='2024-01-29' EndDate='2024-03-08' Duration='6' />" &
        "<Stage Name='Test' ID='2' Order='2' StartDate='2024-03-11' EndDate='2024-03-29' Duration='3' /></Stages>" &
        "<Workstreams NextID='3' NextOrder='3'>" &
        "<Workstream Name='Engineering' ID='0' Order='0' Enabled='True' CalcBasis='0' Color='-7876885' />" &
        "<Workstream Name='Documents' ID='1' Order='1' Enabled='True' CalcBasis='1' Color='-2968436' />" &
        "<Workstream Name='Support' ID='2' Order='2' Enabled='True' CalcBasis='0' Color='-5383962' /></Workstreams>" &
        "<WSStages>{0}</WSStages><FixedCosts /><FTEs NextID='1'>{1}</FTEs><WorkProducts /><ProjectPartners /></Project>"

    ''' <summary>
    ''' One FTE row with the Developer skillset, tied to Engineering (WSID 0). It gives 2, 3 and 1
    ''' developers in stages 0, 1 and 2. At 50 an hour these counts are what produce the 16000,
    ''' 36000 and 6000 stage costs.
    ''' </summary>
    Private Const EngineeringFTE As String =
        "<FTE Name='Dev team' ID='0' SkillsetID='dev-1' WSID='0'><FTEStage StageID='0' Count='2' />" &
        "<FTEStage StageID='1' Count='3' /><FTEStage StageID='2' Count='1' /></FTE>"

    ''' <summary>
    ''' Holds the window made by the last ShowBox call so that Close can dispose it, along with the
    ''' panel and box inside it.
    ''' </summary>
    Private mHost As Form

    ''' <summary>
    ''' Builds the nine WSStage rows (3 workstreams by 3 stages) and wraps the XML in a project
    ''' registered with a fresh program. Pass withFTE false to leave the FTEs element empty.
    ''' </summary>
    Private Shared Function MakeProject(Optional ByVal withFTE As Boolean = True) As sTPProject
        Dim ws As String = ""
        For w As Integer = 0 To 2
            For s As Integer = 0 To 2
                ' Only workstream 1 (Documents) in stage 0 (Design) gets tasks. Their shares 0.4
                ' and 0.6 make the 100.0% total that the task test starts from.
                Dim tasks As String = If(w = 1 And s = 0, "<Task Name='Outline' Percent='0.4' TaskID='0' /><Task Name='Write' Percent='0.6' TaskID='1' />", "")
                ' Every pair is enabled except Engineering in Test (0,2) and Support in Design
                ' (2,0). String.Format writes the Boolean as True or False, matching the other
                ' attributes.
                ws &= String.Format("<WSStage WorkstreamID='{0}' StageID='{1}' Enabled='{2}'><Tasks>{3}</Tasks></WSStage>", w, s, Not ((w = 0 And s = 2) Or (w = 2 And s = 0)), tasks)
            Next
        Next
        Dim doc As New XmlDocument
        doc.LoadXml(String.Format(ProjectXml, ws, If(withFTE, EngineeringFTE, "")))
        Dim program As New sTPProgram("Program", "", New sCydetecPlanner)
        Dim project As New sTPProject(program, doc.DocumentElement)
        program.AddProject(project)
        Return project
    End Function

    ' The project panel in a shown window, with the Work Streams box loaded as its link loads it.
    Private Function ShowBox(ByVal project As sTPProject, ByRef panel As pProject) As ccWorkstream2Box
        ' The host is shown before the project is loaded, so the box lays out inside a visible
        ' 1300 by 900 window.
        panel = New pProject()
        mHost = New Form With {.Size = New Drawing.Size(1300, 900)}
        mHost.Controls.Add(panel)
        mHost.Show()
        panel.LoadProject(project)
        panel.LoadBox(sTPConst.BoxType.WORKSTREAM, Nothing)
        ' Single fails the test unless exactly one Work Streams box ends up in the panel.
        Return panel.mPanelBox.Controls.OfType(Of ccWorkstream2Box)().Single()
    End Function

    Private Shared Function Rows(ByVal box As ccWorkstream2Box) As ccWorkstream2Row()
        ' Rows are sorted by Top, so index 0 is the row shown first, whatever order the Controls
        ' collection holds them in.
        Return box.Controls.OfType(Of ccWorkstream2Row)().OrderBy(Function(r) r.Top).ToArray()
    End Function

    Private Shared Function Bars(ByVal c As Control) As Control()
        ' Both slider types count as stage bars. Sorting by Left puts them in stage order, so
        ' index 2 is the Test stage.
        Return c.Controls.Cast(Of Control)().Where(Function(b) TypeOf b Is ccWorkstream2Slider OrElse TypeOf b Is ccStageSlider).OrderBy(Function(b) b.Left).ToArray()
    End Function

    ' Raises a control's protected On* event method, as a click or leaving a text box does.
    Private Shared Sub Raise(ByVal c As Control, ByVal name As String, ByVal e As EventArgs)
        ' The method is looked up by the exact runtime type of e. OnValidating therefore needs a
        ' CancelEventArgs and OnClick a plain EventArgs. Invoke dispatches virtually, so any
        ' override in the control runs.
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    Private Sub Close()
        If mHost IsNot Nothing Then mHost.Dispose()
    End Sub

    <Fact>
    Public Sub AddWorkstream_ToANewProjectRunsInEveryStage()
        Dim panel As pProject = Nothing
        Dim program As New sTPProgram("Program", "", New sCydetecPlanner)
        ' A new project built from the calico.tpt template next to the test binaries. It starts
        ' with no workstreams, so the row checked below is the one added here.
        Dim project As New sTPProject(program, "Beta", IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "calico.tpt"))
        program.AddProject(project)
        Dim box As ccWorkstream2Box = ShowBox(project, panel)
        ' With Nothing as the second argument, the edit form adds a new workstream rather than
        ' editing one.
        Dim f As New fWorkstreamEdit(project.Workstreams, Nothing)
        f.Show()
        f.mTextName.Text = "Training"
        f.mPanelColor.BackColor = Drawing.Color.SkyBlue
        f.btnSave.PerformClick()
        box.RefreshBox()

        Dim row As ccWorkstream2Row = Rows(box).Single()
        Assert.Equal("Training", row.mWorkstream.Name)
        ' A newly added workstream runs in all stages, so every bar takes its colour.
        Assert.All(row.mWorkstream.WSStages(), Sub(s) Assert.True(s.Enabled))
        Assert.All(Bars(row.mPanelRow), Sub(b) Assert.Equal(Drawing.Color.SkyBlue, b.BackColor))
        Close()
    End Sub

    <Fact>
    Public Sub EditWorkstream_DetailsWriteNameAndStagesBack()
        Dim panel As pProject = Nothing
        Dim box As ccWorkstream2Box = ShowBox(MakeProject(), panel)
        Dim row As ccWorkstream2Row = Rows(box)(0)
        Dim d As New cpWorkstreamDetail(row.mWorkstream)
        d.Show()
        d.mTextName.Text = "Platform"
        ' The first checkbox is the Design stage. Unchecking it should turn bar 0 back to the form
        ' background colour.
        d.mPanelStages.Controls.OfType(Of ciCheckbox)().First().Checked = False
        d.mButtonOK.PerformClick()
        row.PositionControls()

        ' StartsWith is used because the label may show more than the name.
        Assert.StartsWith("Platform", row.mLabelWorkstream.Text)
        Assert.False(row.mWorkstream.WSStages()(0).Enabled)
        Assert.Equal(sTPConst.ColorFormBack, Bars(row.mPanelRow)(0).BackColor)
        Close()
    End Sub

    <Fact>
    Public Sub StageBars_SwitchingAStageOnColoursItsBarAndCostsIt()
        Dim panel As pProject = Nothing
        Dim box As ccWorkstream2Box = ShowBox(MakeProject(), panel)
        Dim row As ccWorkstream2Row = Rows(box)(0)
        Dim d As New cpWorkstream2RowDetails(row.mWorkstream)
        ' The handler is wired here so that OK redraws the row's bars before the colour is
        ' checked.
        AddHandler d.DetailsChange, AddressOf row.PositionControls
        d.Show()
        ' The last checkbox switches Engineering on in Test: 1 developer x 120 hours x 50 = 6000,
        ' added to the 52000 for Design and Build, giving 58000.
        d.mPanelStages.Controls.OfType(Of ciCheckbox)().Last().Checked = True
        d.mButtonOK.PerformClick()

        Assert.False(d.Visible)
        Assert.Equal(row.mWorkstream.Color, Bars(row.mPanelRow)(2).BackColor)
        Assert.Equal(Format(58000, "C"), panel.mLblCostWorkstream.Text)
        Close()
    End Sub

    <Fact>
    Public Sub MoveDown_SwapsRowsAndKeepsBoth()
        Dim panel As pProject = Nothing
        Dim box As ccWorkstream2Box = ShowBox(MakeProject(), panel)
        ' Moving Engineering down one place swaps it with Documents. Support stays last.
        Rows(box)(0).mBtnDown.PerformClick()

        Assert.Equal({"Documents", "Engineering", "Support"}, Rows(box).Select(Function(r) r.mWorkstream.Name).ToArray())
        ' The first row has no Up button and the last row no Down button.
        Assert.False(Rows(box)(0).mBtnUp.Visible)
        Assert.False(Rows(box)(2).mBtnDown.Visible)
        Close()
    End Sub

    <Fact>
    Public Sub Scale_HeaderAndRowBarsStayAligned()
        Dim panel As pProject = Nothing
        Dim project As sTPProject = MakeProject()
        Dim box As ccWorkstream2Box = ShowBox(project, panel)
        ' For each row, the first bar must start at the same x as the header's first bar. The
        ' header offset is compared with the row panel's Left plus its bar's Left. The bar widths
        ' must also add up to the same total as the header's.
        Dim check = Sub()
                        For Each row As ccWorkstream2Row In Rows(box)
                            Dim hdr As Control() = Bars(box.mHeader), bar As Control() = Bars(row.mPanelRow)
                            Assert.Equal(hdr(0).Left, row.mPanelRow.Left + bar(0).Left)
                            Assert.Equal(hdr.Sum(Function(b) b.Width), bar.Sum(Function(b) b.Width))
                        Next
                    End Sub
        check()
        ' The dialog starts at the project's current scale of 70. Its change event goes straight
        ' to the header's handler, as the box wires it.
        Dim c As New cpWorkstream2HdrScale(70)
        AddHandler c.DurationPercentChange, AddressOf box.mHeader.HandleDurationPercentChange
        c.Show()
        c.mTextScale.Text = "100"
        c.mButtonOK.PerformClick()

        Assert.False(c.Visible)
        Assert.Equal(100, project.Scale)
        ' At scale 100 the header's row width is expected to be 1000. The alignment check then
        ' runs again on the resized bars.
        Assert.Equal(1000, box.mHeader.RowWidth)
        check()
        Close()
    End Sub

    <Fact>
    Public Sub RowClick_OpensTheWorkstreamsFTEBox()
        Dim panel As pProject = Nothing
        Dim box As ccWorkstream2Box = ShowBox(MakeProject(), panel)
        Dim row As ccWorkstream2Row = Rows(box)(0)
        ' Clicking a row's title replaces the Work Streams box with that workstream's FTE box.
        Raise(row.mPanelTitle, "OnClick", EventArgs.Empty)

        Dim fte As ccFTEWSBox = panel.mPanelBox.Controls.OfType(Of ccFTEWSBox)().Single()
        Assert.Same(row.mWorkstream, fte.mWorkstream)
        Close()
    End Sub

    <Fact>
    Public Sub Tasks_AddChangeRemoveAndLeaveBeforeTheyAddUp()
        Dim project As sTPProject = MakeProject()
        Dim wsStage As sWSStage = project.WSStages.GetWSStage(1, 0)
        Dim f As New fTask(project, wsStage)
        f.Show()
        Dim panels = Function() f.mPanel.Controls.OfType(Of ccTaskPanel)().Where(Function(p) p.Visible).OrderBy(Function(p) p.Top).ToArray()
        ' Two task rows plus one blank row for a new task.
        Assert.Equal(3, panels().Length)
        Assert.Equal("100.0%", f.mTxtTotalPercent.Text)

        Dim blank As ccTaskPanel = panels()(2)
        ' A name of spaces alone leaves the new row blank.
        blank.mTxtTask.Text = "  "
        Raise(blank.mTxtTask, "OnValidating", New CancelEventArgs)
        Assert.Equal(3, panels().Length)
        blank.mTxtTask.Text = "Review"
        Raise(blank.mTxtTask, "OnValidating", New CancelEventArgs)
        blank.mTxtPercent.Text = "20"
        Raise(blank.mTxtPercent, "OnValidating", New CancelEventArgs)
        ' Naming the blank row adds a task with a new ID. Its 20% gives 40 + 60 + 20 = 120.0%, and
        ' a fresh blank row appears.
        Assert.Equal("120.0%", f.mTxtTotalPercent.Text)
        Assert.Equal(4, panels().Length)
        Assert.Equal(3, wsStage.mTasks.mTasks.Select(Function(t) t.mID).Distinct().Count())

        ' Removes Outline, which leaves 20 + 60 = 80.0%. The remaining tasks are read in their
        ' stored order.
        panels()(0).Button1.PerformClick()
        Assert.Equal({"Review", "Write"}, wsStage.mTasks.mTasks.Select(Function(t) t.mName).ToArray())
        Assert.Equal("80.0%", f.mTxtTotalPercent.Text)

        ' Cancel hides the form even though the tasks no longer total 100%.
        f.mBtnCancel.PerformClick()
        Assert.False(f.Visible)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Delete_EveryWorkstreamThenAddAgain()
        Dim panel As pProject = Nothing
        ' Built with no FTE rows, so no FTE refers to the workstreams being deleted.
        Dim project As sTPProject = MakeProject(withFTE:=False)
        Dim box As ccWorkstream2Box = ShowBox(project, panel)
        For Each row As ccWorkstream2Row In Rows(box)
            row.mChkWorkstream.Checked = True
        Next
        box.Delete()

        Assert.Empty(Rows(box))
        Assert.Null(project.Workstreams.GetWorkstreamByID(0))
        ' Clean runs before a workstream is added again. The new one is then the only row once the
        ' box refreshes.
        project.WSStages.Clean()
        Dim ws As New sWorkstream("Again", project.Workstreams)
        project.Workstreams.Add(ws)
        box.RefreshBox()
        Assert.Equal("Again", Rows(box).Single().mWorkstream.Name)
        Close()
    End Sub

    ' Rule: a workstream's cost in a stage is FTEs x the stage's hours x the rate, and only in
    ' stages it runs in; its total is the sum over stages.
    <Fact>
    Public Sub CostPerStage_CountsOnlyStagesTheWorkstreamRunsIn()
        Dim project As sTPProject = MakeProject()
        Dim eng As sWorkstream = project.Workstreams.GetWorkstreamByID(0)
        Dim stages As sStage() = project.Stages.Stages
        ' Cost = FTEs x 40 x weeks x 50: Design 2 x 160 x 50 = 16000, Build 3 x 240 x 50 = 36000.
        ' Test is off, so it costs 0.
        Assert.Equal({16000.0, 36000.0, 0.0}, stages.Select(Function(s) eng.Cost(s)).ToArray())
        Assert.Equal(52000.0, eng.Cost())
        ' Switching Test on gives 1 x 120 x 50 = 6000 for that stage.
        project.WSStages.GetWSStage(0, 2).Enabled = True
        Assert.Equal(6000.0, eng.Cost(stages(2)))
        Assert.Equal(stages.Sum(Function(s) eng.Cost(s)), eng.Cost())
    End Sub

    ' Rule: a workstream's default model variables come back from a saved file as they were.
    <Fact>
    Public Sub DefaultModelVariables_RoundTripThroughTheFile()
        Dim project As sTPProject = MakeProject()
        project.Workstreams.GetWorkstreamByID(1).mDefaultModelVar.mCreateHigh = 9
        Dim doc As New XmlDocument
        Dim root As XmlElement = CType(doc.AppendChild(doc.CreateElement("CydetecPlanner")), XmlElement)
        ' The whole program is saved under a new root element. The program element is then found
        ' by XPath and loaded into a fresh program.
        project.mProgram.Save(doc, root)

        Dim back As New sTPProgram(New sCydetecPlanner)
        back.Load(CType(doc.SelectSingleNode("//Program"), XmlElement))
        Assert.Equal(9D, back.mProjects(0).Workstreams.GetWorkstreamByID(1).mDefaultModelVar.mCreateHigh)
        ' Engineering was left untouched, so it reads back its unchanged value of 3. This shows
        ' the 9 set on Documents stayed with Documents.
        Assert.Equal(3D, back.mProjects(0).Workstreams.GetWorkstreamByID(0).mDefaultModelVar.mCreateHigh)
    End Sub

End Class
