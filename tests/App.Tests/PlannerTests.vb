Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Jobs 1-10 and 21: start, files, programs, projects, skill sets, summary, project details and
''' history, through the main form and its panels.
''' </summary>
Public Class PlannerTests

    ''' <summary>The template the program ships beside App.exe.</summary>
    Friend Shared ReadOnly Template As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "calico.tpt")

    ''' <summary>Raises a control's Click as a user's click does, without showing the form.</summary>
    Friend Shared Sub Click(ByVal pControl As Control)
        ' Reflection reaches Control's protected OnClick, so every handler attached to Click runs
        ' as it would for a user's click, even on a form that was never shown. Each save, add and
        ' OK button in these tests is pressed this way.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pControl, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' A program with one skill set and a project made from calico.tpt as fProjectAdd makes it,
    ''' holding a second stage, an FTE and a work product workstream, a fixed cost, a partner and a task.
    ''' </summary>
    Friend Shared Function MakeProgram(ByVal pPlanner As sCydetecPlanner, ByVal pName As String) As sTPProgram
        ' The program is built against the planner it is given and then registered with
        ' AddProgram, so repeated calls on one planner leave it holding several programs.
        Dim lProgram As New sTPProgram(pName, pName & " work", pPlanner)
        pPlanner.AddProgram(lProgram)
        ' The skill set comes first, with the default types fSkillsetAdd makes.
        lProgram.mSkillSets.mSSTypes.CreateDefaultTypes()
        ' The skill set must exist before the project, because the FTE, work product and partner
        ' made below all point at it.
        Dim lSkill As sSkillset = lProgram.mSkillSets.NewSkillset(pName & " dev", 100, 0.2, "", 1)
        ' The type can only be looked up by its ID after CreateDefaultTypes has filled the type
        ' list.
        lSkill.mType = lProgram.mSkillSets.mSSTypes.GetTypeByID("internal")
        ' The project is made through fProjectAdd with its text fields filled in, so calico.tpt
        ' must sit in the test's base folder.
        Dim lAdd As New fProjectAdd(lProgram)
        lAdd.mTxtName.Text = pName & " project"
        lAdd.mTxtTemplate.Text = Template
        Click(lAdd.mBtnSave)
        ' Index 0 is the new project only because this program held no projects before the save.
        Dim lProject As sTPProject = lProgram.mProjects(0)

        ' Build is added after the template's own stages. Its Order is used further down to find
        ' the fixed cost and partner entries for this stage.
        Dim lStage As New sStage("Build", lProject.Stages)
        lStage.Duration = 2
        lProject.Stages.Add(lStage)

        Dim lFTEWS As New sWorkstream("Team", lProject.Workstreams)
        lProject.Workstreams.Add(lFTEWS)
        Dim lWPWS As New sWorkstream("Docs", lProject.Workstreams)
        lWPWS.CalcBasis = sTPConst.CalcBasis.WorkProduct
        lProject.Workstreams.Add(lWPWS)
        ' Both workstreams are switched on in every stage, so each workstream gets one enabled
        ' pairing per stage. The round-trip test counts these pairings.
        For Each lEach As sStage In lProject.Stages.Stages
            lProject.WSStages.GetWSStage(lFTEWS.ID, lEach.ID).Enabled = True
            lProject.WSStages.GetWSStage(lWPWS.ID, lEach.ID).Enabled = True
        Next
        ' The task is placed only in Team's pairing with Build, and that is where the round-trip
        ' test looks for it again.
        lProject.WSStages.GetWSStage(lFTEWS.ID, lStage.ID).mTasks.Add(New sTask("Design", 0.4))

        ' The FTE has a count of 2.5 in Build only, which gives FTEs.Cost something to total.
        Dim lFTE As sFTE = lProject.FTEs.NewFTE(lFTEWS, "Lead", lSkill)
        lFTE.GetFTEStage(lStage).mCount = 2.5
        Dim lWP As sWorkProduct = lProject.WorkProducts.NewWorkProduct(lWPWS, "Spec", sWorkProducts.Complexity.High, sWorkProducts.Activity.Create, lSkill)
        ' Only the first skill-set share of the work product's Build stage is set. The round trip
        ' expects 0.75 back at index 0.
        lWP.GetWorkProductStage(lStage).mSkillsets.mSkillsets(0).mPercent = 0.75

        ' This chain depends on NewFixedCost returning the item it has just added.
        lProject.FixedCosts.NewFixedCost("Licences").GetFixedCostStageByOrder(lStage.Order).Cost = 1234
        lProject.ProjectPartners.NewProjectPartner("Acme", lSkill, 90).GetProjectPartnerStageByOrder(lStage.Order).mPercent = 0.5
        Return lProgram
    End Function

    <Fact>
    Public Sub StartShowsEmptyPlannerPanel()
        ' OpenNew comes before Show, so the planner panel is already loaded when the form first
        ' appears.
        Dim lForm As New fCydetecPlanner
        lForm.OpenNew()
        lForm.Show()
        Assert.True(lForm.mPanelPlanner.Visible)
        Assert.True(lForm.mPanelPlanner.mIsLoaded)
        ' A new planner holds no program array at all, rather than an empty one.
        Assert.Null(lForm.mPlanner.mPrograms)
        Assert.False(sLicense.Registered)
    End Sub

    <Fact>
    Public Sub SaveThenOpenGivesEveryItemBack()
        ' Both programs are built apart from any form and then handed to one. Save writes them to
        ' mPath, and Open reads that file back into a new planner.
        Dim lPlanner As New sCydetecPlanner
        MakeProgram(lPlanner, "Alpha")
        MakeProgram(lPlanner, "Beta")
        Dim lPath As String = Path.Combine(Path.GetTempPath(), "roundtrip.tpd")
        Dim lForm As New fCydetecPlanner
        lForm.OpenNew()
        lForm.mPlanner = lPlanner
        lForm.mPath = lPath
        lForm.Save()

        lForm.Open(lPath)
        Assert.Equal(2, lForm.mPlanner.mPrograms.Length)
        ' The planner panel is expected to rebuild one row per program after Open.
        Assert.Equal(2, lForm.mPanelPlanner.mPanel.Controls.OfType(Of ccProgramRow).Count)
        For i As Integer = 0 To 1
            Dim lOld As sTPProject = lPlanner.mPrograms(i).mProjects(0)
            Dim lNew As sTPProject = lForm.mPlanner.mPrograms(i).mProjects(0)
            Assert.Equal(lOld.Name, lNew.Name)
            ' Each stage is flattened into name, ID, duration and dates. The sequences must match
            ' in order, so stage order, IDs and dates all have to survive the file.
            Assert.Equal(lOld.Stages.Stages.Select(Function(s) s.Name & s.ID & s.Duration & s.StartDate.Date.ToString & s.EndDate.Date.ToString), lNew.Stages.Stages.Select(Function(s) s.Name & s.ID & s.Duration & s.StartDate.Date.ToString & s.EndDate.Date.ToString))
            Assert.Equal(lOld.Workstreams.Workstreams.Select(Function(w) w.Name & w.ID & w.CalcBasis), lNew.Workstreams.Workstreams.Select(Function(w) w.Name & w.ID & w.CalcBasis))
            ' The assertions that follow take order 1 as Build and workstream 0 as Team. That
            ' holds when the template brings one stage and no workstreams.
            Dim lStage As sStage = lNew.Stages.GetStageByOrder(1)
            Dim lFTE As sFTE = lNew.FTEs.mFTEs(0)
            Assert.Equal("Lead", lFTE.mName)
            ' Same, not Equal: the loaded FTE must be linked to the reloaded program's own skill
            ' set object.
            Assert.Same(lForm.mPlanner.mPrograms(i).mSkillSets.Skillsets(0), lFTE.mSkillset)
            Assert.Equal(2.5, lFTE.GetFTEStage(lStage).mCount)
            ' The cost is recomputed from the reloaded counts and rates, so a match shows they
            ' came back intact.
            Assert.Equal(lOld.FTEs.Cost, lNew.FTEs.Cost)
            Assert.Equal("Spec", lNew.WorkProducts.mWorkProducts(0).mName)
            Assert.Equal(0.75, lNew.WorkProducts.mWorkProducts(0).GetWorkProductStage(lStage).mSkillsets.mSkillsets(0).mPercent)
            Assert.Equal(lOld.WorkProducts.Cost, lNew.WorkProducts.Cost)
            Assert.Equal(1234D, lNew.FixedCosts.Cost)
            Assert.Equal(0.5, lNew.ProjectPartners.mProjectPartners(0).GetProjectPartnerStageByOrder(1).mPercent)
            Assert.Equal(lOld.ProjectPartners.Cost, lNew.ProjectPartners.Cost)
            Dim lTasks As sTasks = lNew.GetWSStage(lNew.Workstreams.Workstreams(0).ID, lStage.ID).mTasks
            Assert.Equal("Design", lTasks.mTasks(0).mName)
            ' Two pairings for Team means one for each stage, both kept through the save.
            Assert.Equal(2, lNew.WSStages.WSStages.Count(Function(p) p.mWorkstream Is lNew.Workstreams.Workstreams(0)))
        Next
    End Sub

    <Fact>
    Public Sub SaveOfNewPlannerThenOpenGivesNoPrograms()
        Dim lForm As New fCydetecPlanner
        lForm.OpenNew()
        ' A planner with no programs still saves, and reopening it gives no program array again.
        lForm.mPath = Path.Combine(Path.GetTempPath(), "empty.tpd")
        lForm.Save()
        lForm.Open(lForm.mPath)
        Assert.Null(lForm.mPlanner.mPrograms)
    End Sub

    <Fact>
    Public Sub ProgramRowOpensProgramPanelWithProjectsAndSkillSets()
        Dim lForm As New fCydetecPlanner
        lForm.OpenNew()
        Dim lProgram As sTPProgram = MakeProgram(lForm.mPlanner, "Alpha")
        lForm.Show()
        lForm.mPanelPlanner.RePopulatePanel()
        Dim lRow As ccProgramRow = lForm.mPanelPlanner.mPanel.Controls.OfType(Of ccProgramRow).Single
        ' The "$" sign is removed from both sides, so the match rests only on the digits and
        ' separators of the currency format.
        Assert.Contains(Format(lProgram.Cost, "C").Replace("$", ""), lRow.Controls.Cast(Of Control).Select(Function(c) c.Text.Replace("$", "")).ToArray)

        ' Choosing a program switches the form to its program panel, with one project row and one
        ' skill-set row.
        lForm.mPanelPlanner.HandleProgramChange(lProgram)
        Assert.True(lForm.mPanelProgram.Visible)
        Assert.Same(lProgram, lForm.mPanelProgram.mProgram)
        Assert.Single(lForm.mPanelProgram.mPanel.Controls.OfType(Of ccProjectRow))
        Assert.Single(lForm.mPanelProgram.mPanelSkill.Controls.OfType(Of ccSkillsetMajorRow))

        ' A second project, then removing the first: rows restack and the totals follow. The
        ' template's skill set types merge with the program's.
        lForm.mPanelProgram.mProgram.AddProject(New sTPProject(lProgram, "Second", Template))
        lForm.mPanelProgram.RePopulatePanel()
        Assert.Equal(2, lForm.mPanelProgram.mPanel.Controls.OfType(Of ccProjectRow).Count)
        ' The expected list means the merge left exactly these two type names, in this order.
        Assert.Equal({"External", "Internal"}, lProgram.mSkillSets.mSSTypes.mTypes.Select(Function(t) t.Name))
        lForm.mPanelProgram.HandleRemoveProject(lProgram.mProjects(0))
        ' The remaining row must move up to the top slot instead of keeping its old position.
        Assert.Equal("Second", lForm.mPanelProgram.mPanel.Controls.OfType(Of ccProjectRow).Single.mProject.Name)
        Assert.Equal(0, lForm.mPanelProgram.mPanel.Controls.OfType(Of ccProjectRow).Single.Top)
        ' A zero total means the template-only project adds no cost once the first project is
        ' gone.
        Assert.Equal(FormatCurrency(0), lForm.mPanelProgram.mLblCost.Text)

        ' After the removal, mProjects(0) is the Second project.
        lForm.mPanelProgram.HandleProjectClick(lProgram.mProjects(0))
        Assert.True(lForm.mPanelProject.Visible)
        Assert.Same(lProgram.mProjects(0), lForm.mPanelProject.mProject)

        ' Project Select goes back to the program's project list.
        Click(lForm.mBtnProject)
        Assert.True(lForm.mPanelProgram.Visible)
        Assert.False(lForm.mPanelProject.Visible)
    End Sub

    <Fact>
    Public Sub ProgramCostAndDatesSpanItsProjects()
        Dim lPlanner As New sCydetecPlanner
        Dim lProgram As sTPProgram = MakeProgram(lPlanner, "Alpha")
        Dim lFirst As sTPProject = lProgram.mProjects(0)
        Dim lSecond As New sTPProject(lProgram, "Later", Template)
        lProgram.AddProject(lSecond)
        ' RecalcDates is called so that Later's stages run on from the moved first stage. Its end
        ' date then lies after the first project's end.
        lSecond.Stages.Stages(0).StartDate = lFirst.EndDate.AddDays(30)
        lSecond.Stages.RecalcDates()
        ' The program's start is taken from its earliest project and its end from its latest.
        Assert.Equal(lFirst.StartDate, lProgram.StartDate)
        Assert.Equal(lSecond.EndDate, lProgram.EndDate)
        ' Partner cost is not part of the expected sum. The expected figure also implies Later
        ' adds nothing.
        Dim lExpected As Double = lFirst.FTEs.Cost + lFirst.WorkProducts.Cost + lFirst.FixedCosts.Cost
        ' A total above 1234 shows that staffed cost is counted, not just the fixed cost.
        Assert.True(lExpected > 1234)
        Assert.Equal(lExpected, lProgram.Cost, 2)
    End Sub

    <Fact>
    Public Sub SkillSetsAddTypeMergeAndRemove()
        Dim lPlanner As New sCydetecPlanner
        Dim lProgram As sTPProgram = MakeProgram(lPlanner, "Alpha")
        ' The program panel is built and loaded directly, with no main form around it.
        Dim lPanel As New pProgram(lPlanner)
        lPanel.LoadProgram(lProgram)

        Dim lAdd As New fSkillsetAdd(lProgram.mSkillSets, Nothing)
        lAdd.txtName.Text = "Tester"
        lAdd.txtRate.Text = "50"
        ' Overhead is typed as a percentage string, the way a user would enter it.
        lAdd.txtOverhead.Text = "10%"
        lAdd.txtFTECapacity.Text = "1"
        Click(lAdd.btnSave)
        lPanel.RePopulatePanel()
        Assert.Equal(2, lPanel.mPanelSkill.Controls.OfType(Of ccSkillsetMajorRow).Count)
        Dim lTester As sSkillset = lProgram.mSkillSets.Skillsets.Single(Function(s) s.Name = "Tester")
        Assert.Equal(50, lTester.RatePerHour)

        Dim lTypes As New fSSTypes(lProgram.mSkillSets)
        lTypes.mTxtName.Text = "Contract"
        Click(lTypes.mBtnAdd)
        Assert.Contains("Contract", lTypes.mListTypes.Items.Cast(Of sSSType).Select(Function(t) t.Name))

        ' Merging moves the FTE of the merged skill set to the one kept.
        Dim lDev As sSkillset = lProgram.mSkillSets.Skillsets.Single(Function(s) s.Name = "Alpha dev")
        ' The assertions show the first argument is the skill set kept. Alpha dev's FTE moves to
        ' Tester, and Alpha dev is removed.
        lProgram.mSkillSets.Merge(lTester, lDev)
        Assert.Same(lTester, lProgram.mProjects(0).FTEs.mFTEs(0).mSkillset)
        Assert.Single(lProgram.mSkillSets.Skillsets)

        Dim lNew As sSkillset = lProgram.mSkillSets.NewSkillset("Spare", 10, 1, "", 1)
        ' Removing through the panel also rebuilds its rows, so only Tester's row is left.
        lPanel.HandleSkillSetRemove(lNew)
        Assert.Single(lPanel.mPanelSkill.Controls.OfType(Of ccSkillsetMajorRow))
    End Sub

    <Fact>
    Public Sub SkillSetSummaryDrawsAWeeklyGrid()
        Dim lForm As New fCydetecPlanner
        lForm.OpenNew()
        Dim lProgram As sTPProgram = MakeProgram(lForm.mPlanner, "Alpha")
        lForm.mPanelPlanner.HandleProgramChange(lProgram)
        lForm.mPanelSummary.DrawReport()
        Dim lTexts As String() = lForm.mPanelSummary.mPanel.Controls.Cast(Of Control).Select(Function(c) c.Text).ToArray
        Assert.Contains("Week Starting", lTexts)
        Assert.Contains("Alpha dev", lTexts)
        ' Drawing a second time must clear the first grid: the control count stays the same
        ' instead of doubling.
        lForm.mPanelSummary.DrawReport()
        Assert.Equal(lTexts.Length, lForm.mPanelSummary.mPanel.Controls.Count)
    End Sub

    <Fact>
    Public Sub ProjectDetailsShowTotalsAndTemplateReloads()
        Dim lPlanner As New sCydetecPlanner
        Dim lProgram As sTPProgram = MakeProgram(lPlanner, "Alpha")
        Dim lProject As sTPProject = lProgram.mProjects(0)
        Dim lPanel As New pProject(lProject)
        lPanel.LoadProject(lProject)
        ' The fixed-cost label shows the 1234 licence cost. The workstream label is the FTE cost
        ' plus the work product cost, with partners left out.
        Assert.Equal(Format(1234, "C"), lPanel.mLblCostFixed.Text)
        Assert.Equal(Format(lProject.FTEs.Cost + lProject.WorkProducts.Cost, "C"), lPanel.mLblCostWorkstream.Text)

        Dim lDetails As New cpTPProjectDetails(lProject)
        lDetails.Show()
        lDetails.mTextName.Text = "Renamed"
        Click(lDetails.mButtonOK)
        ' The label only shows the new name after PrintDetailsPanel redraws the details.
        lPanel.PrintDetailsPanel()
        Assert.Equal("Renamed", lPanel.mLblProject.Text)

        Dim lPath As String = Path.Combine(Path.GetTempPath(), "project.tpt")
        lProject.Save(lPath)
        ' A project built from a saved file takes the name it is given, but copies the stages and
        ' the FTE costs.
        Dim lCopy As New sTPProject(lProgram, "Copy", lPath)
        Assert.Equal("Copy", lCopy.Name)
        Assert.Equal(lProject.Stages.Stages.Length, lCopy.Stages.Stages.Length)
        Assert.Equal(lProject.FTEs.Cost, lCopy.FTEs.Cost)
    End Sub

    <Fact>
    Public Sub EachProjectLinkOpensItsBoxWithTheProjectsItems()
        ' task.gif is copied into an images folder under the startup path before any box loads.
        ' True overwrites a copy left by an earlier run.
        IO.Directory.CreateDirectory(Path.Combine(Application.StartupPath, "images"))
        IO.File.Copy(Path.Combine("images", "task.gif"), Path.Combine(Application.StartupPath, "images", "task.gif"), True)
        Dim lProgram As sTPProgram = MakeProgram(New sCydetecPlanner, "Alpha")
        Dim lProject As sTPProject = lProgram.mProjects(0)
        Dim lPanel As New pProject(lProject)
        lPanel.LoadProject(lProject)
        Dim lTeam As sWorkstream = lProject.Workstreams.Workstreams(0)
        Dim lDocs As sWorkstream = lProject.Workstreams.Workstreams(1)
        ' Each entry gives a box type, the BoxType and workstream to load it with (Nothing where
        ' none is needed), and a text that must appear somewhere inside the box.
        Dim lBoxes As New Dictionary(Of Type, Object()) From {
            {GetType(ccWorkstream2Box), {sTPConst.BoxType.WORKSTREAM, Nothing, "Docs"}},
            {GetType(ccStageBox), {sTPConst.BoxType.STAGE, Nothing, "Build"}},
            {GetType(ccFTEBox), {sTPConst.BoxType.FTE, Nothing, "Lead"}},
            {GetType(ccFTEWSBox), {sTPConst.BoxType.FTE, lTeam, "Lead"}},
            {GetType(ccWorkProductWSBox), {sTPConst.BoxType.WORKPRODUCT, lDocs, "Spec"}},
            {GetType(ccFixedCostBox), {sTPConst.BoxType.FIXEDCOST, Nothing, "Licences"}},
            {GetType(ccSkillsetBox), {sTPConst.BoxType.SKILLSET, Nothing, "Alpha dev"}},
            {GetType(ccModelVarBox), {sTPConst.BoxType.MODELVARS, Nothing, "Docs"}},
            {GetType(ccProjectPartnerBox), {sTPConst.BoxType.PROJECTPARTNER, Nothing, "Acme"}},
            {GetType(ccReport1Box), {sTPConst.BoxType.REPORT1, Nothing, "Build"}},
            {GetType(ccReport3Box), {sTPConst.BoxType.REPORT3, Nothing, "Alpha dev"}},
            {GetType(ccReport4Box), {sTPConst.BoxType.REPORT4, Nothing, "Alpha dev"}},
            {GetType(ccReport5Box), {sTPConst.BoxType.REPORT5, Nothing, "Acme"}}}
        For Each lEach As KeyValuePair(Of Type, Object()) In lBoxes
            lPanel.LoadBox(lEach.Value(0), lEach.Value(1))
            ' The box just loaded is the last control in mPanelBox.
            Dim lBox As Control = lPanel.mPanelBox.Controls(lPanel.mPanelBox.Controls.Count - 1)
            Assert.IsType(lEach.Key, lBox)
            ' Joining the texts with "|" lets Contains find the expected text in any nested
            ' control.
            Assert.Contains(CStr(lEach.Value(2)), String.Join("|", Texts(lBox)))
        Next
    End Sub

    Private Shared Function Texts(ByVal pControl As Control) As IEnumerable(Of String)
        ' The search runs depth first, taking each child's own text before its descendants' texts.
        ' A control with no children yields nothing.
        Return pControl.Controls.Cast(Of Control).SelectMany(Function(c) {c.Text}.Concat(Texts(c)))
    End Function

    <Fact>
    Public Sub BackAndForwardShowEarlierBoxes()
        Dim lForm As New fCydetecPlanner
        lForm.OpenNew()
        Dim lProgram As sTPProgram = MakeProgram(lForm.mPlanner, "Alpha")
        lForm.mPanelPlanner.HandleProgramChange(lProgram)
        lForm.mPanelProgram.HandleProjectClick(lProgram.mProjects(0))
        ' Opening a project leaves no earlier box to go back to.
        Assert.False(lForm.mBtnBack.Enabled)
        lForm.mPanelProject.LoadBox(sTPConst.BoxType.STAGE)
        Assert.True(lForm.mBtnBack.Enabled)

        ' The project's first box was recorded before the visit's NONE mark; Back passes over it.
        Click(lForm.mBtnBack)
        ' Back returns to the workstream box, the project's first box. There is nothing further
        ' back, so Back is disabled again.
        Assert.IsType(Of ccWorkstream2Box)(lForm.mPanelProject.mPanelBox.Controls(lForm.mPanelProject.mPanelBox.Controls.Count - 1))
        Assert.False(lForm.mBtnBack.Enabled)
        Assert.True(lForm.mBtnForward.Enabled)
        ' Forward brings back the Stages box. As it is the newest entry, Forward then turns off.
        Click(lForm.mBtnForward)
        Assert.IsType(Of ccStageBox)(lForm.mPanelProject.mPanelBox.Controls(lForm.mPanelProject.mPanelBox.Controls.Count - 1))
        Assert.False(lForm.mBtnForward.Enabled)
    End Sub

End Class
