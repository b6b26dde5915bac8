Imports System.ComponentModel
Imports System.Linq
Imports System.Reflection

' Jobs 15-18: fixed costs, project skill sets, model variables and project partners boxes, opened
' through pProject.LoadBox as the project panel opens them.
Public Class CostPartnerTests

    ' Three stages (2, 4 and 2 weeks). Licences has no Build entry and Acme no Test entry, as a file
    ' saved before a stage was added has. Developer is used by an FTE, Analyst by a work product,
    ' Trainer by nothing.
    Private Const Plan As String = "<CydetecPlanner Version='3'><Program><Details Name='P' Description='D'/>" &
        "<Skillsets><SSTypes NextID='3'><SSType SSTypeID='1' SSTypeName='Internal'/><SSType SSTypeID='2' SSTypeName='External'/></SSTypes>" &
        "<Skillset Name='Analyst' OverheadPercent='0.2' RatePerHour='50' Comments='' ID='a' Enabled='True' SSTypeID='1' FTECapacity='1'/>" &
        "<Skillset Name='Developer' OverheadPercent='0.5' RatePerHour='80' Comments='' ID='d' Enabled='True' SSTypeID='1' FTECapacity='1'/>" &
        "<Skillset Name='Trainer' OverheadPercent='0.1' RatePerHour='40' Comments='' ID='t' Enabled='True' SSTypeID='2' FTECapacity='1'/></Skillsets>" &
        "<Project><Details Name='C' Reference='R' Scale='70' DayToHour='8' WeekToDay='5'/>" &
        "<Stages StartDateDriver='1' EndDateDriver='-1' NextID='4' NextOrder='3'>" &
        "<Stage Name='Design' Order='0' ID='1' StartDate='2026-01-05' EndDate='2026-01-16' Duration='2'/>" &
        "<Stage Name='Build' Order='1' ID='2' StartDate='2026-01-19' EndDate='2026-02-13' Duration='4'/>" &
        "<Stage Name='Test' Order='2' ID='3' StartDate='2026-02-16' EndDate='2026-02-27' Duration='2'/></Stages>" &
        "<Workstreams NextID='3' NextOrder='2'><Workstream Name='Build Team' ID='1' Order='0' Enabled='True' CalcBasis='0' Color='-657931'/>" &
        "<Workstream Name='Docs' ID='2' Order='1' Enabled='True' CalcBasis='1' Color='-657931'/></Workstreams>" &
        "<WSStages><WSStage WorkstreamID='1' StageID='1' Enabled='True'/><WSStage WorkstreamID='1' StageID='2' Enabled='True'/>" &
        "<WSStage WorkstreamID='1' StageID='3' Enabled='True'/><WSStage WorkstreamID='2' StageID='1' Enabled='True'>" &
        "<Tasks><Task Name='Draft' Percent='0.6' TaskID='0'/><Task Name='Edit' Percent='0.4' TaskID='1'/></Tasks></WSStage>" &
        "<WSStage WorkstreamID='2' StageID='2' Enabled='True'/><WSStage WorkstreamID='2' StageID='3' Enabled='True'/></WSStages>" &
        "<FixedCosts NextID='1' NextOrder='1'><FixedCost Name='Licences' ID='0' Order='0'>" &
        "<FixedCostStage StageID='1' Cost='100'/><FixedCostStage StageID='3' Cost='50'/></FixedCost></FixedCosts>" &
        "<FTEs NextID='1'><FTE Name='Lead' WSID='1' SkillsetID='d' ID='0'><FTEStage StageID='1' Count='1'/>" &
        "<FTEStage StageID='2' Count='2'/><FTEStage StageID='3' Count='0.5'/></FTE></FTEs>" &
        "<WorkProducts NextID='1' Custom1='' Custom2='' Custom3=''><WorkProduct Name='Guide' WSID='2' ActivityID='0' RatingID='0' Custom1='' Custom2='' Custom3='' SkillsetID='a' UseCustomHours='False' ID='0'>" &
        "<WorkProductStage StageID='1' CustomHours='-1'><WPSkills><WPSkillset SkillsetID='a' Percent='1'/></WPSkills></WorkProductStage>" &
        "<WorkProductStage StageID='2' CustomHours='-1'><WPSkills><WPSkillset SkillsetID='a' Percent='1'/></WPSkills></WorkProductStage>" &
        "<WorkProductStage StageID='3' CustomHours='-1'><WPSkills><WPSkillset SkillsetID='a' Percent='1'/></WPSkills></WorkProductStage></WorkProduct></WorkProducts>" &
        "<ProjectPartners NextID='1' NextOrder='1'><ProjectPartner Name='Acme' ID='0' Order='0' SkillsetID='d' Rate='70'>" &
        "<ProjectPartnerStage StageID='1' Percent='0.5'/><ProjectPartnerStage StageID='2' Percent='0.25'/></ProjectPartner></ProjectPartners>" &
        "</Project></Program></CydetecPlanner>"

    ''' <summary>
    ''' Writes the XML to a temporary file, loads it as a planner and opens the panel on the first
    ''' project of the first program, as the application does.
    ''' </summary>
    Private Shared Function OpenPanel(Optional ByVal pXml As String = Plan) As pProject
        Dim lPath As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(lPath, pXml)
        Dim lPlanner As New sCydetecPlanner
        lPlanner.Load(lPath)
        Return New pProject(lPlanner.mPrograms(0).mProjects(0))
    End Function

    ''' <summary>
    ''' Opens a box the way the panel does; Single fails the test unless exactly one control of type
    ''' T is shown.
    ''' </summary>
    Private Shared Function Shown(Of T As Control)(ByVal pPanel As pProject, ByVal pType As sTPConst.BoxType) As T
        pPanel.LoadBox(pType, Nothing)
        Return pPanel.mPanelBox.Controls.OfType(Of T)().Single()
    End Function

    ' Raises a control's event as the user's click or leaving the box does.
    Private Shared Sub Raise(ByVal pControl As Control, ByVal pOn As String, ByVal pArgs As EventArgs)
        ' Calls the control's non-public On method by name, such as OnValidating, OnClick or
        ' OnLinkClicked, so the handlers run as they would from the UI.
        pControl.GetType().GetMethod(pOn, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pControl, {pArgs})
    End Sub

    Private Shared Sub Enter(ByVal pBox As Control, ByVal pText As String)
        pBox.Text = pText
        ' The Cancel flag is not checked, so text that fails validation leaves no trace in the
        ' test itself.
        Raise(pBox, "OnValidating", New CancelEventArgs())
    End Sub

    <Fact>
    Public Sub FixedCostBox_EditsStageCost_TotalsAndProjectFollow()
        Dim lPanel = OpenPanel()
        Dim lBox = Shown(Of ccFixedCostBox)(lPanel, sTPConst.BoxType.FIXEDCOST)
        ' Rows are keyed by the fixed cost's ID as a string, and Licences has ID 0.
        Dim lRow As ccFixedCostRow = lBox.mRows("0")
        Assert.Equal("Licences", lRow.mFixedCostLabel.Text)
        Dim lCells = lRow.mPanelStage.Controls.OfType(Of TextBox)().ToArray()
        ' Licences has no Build entry, yet the Build cell shows 0, so a stage without an entry
        ' gets a cost of zero.
        Assert.Equal({Format(100, "C"), Format(0, "C"), Format(50, "C")}, lCells.Take(3).Select(Function(c) c.Text))

        ' Typing 200 into Build gives a row total of 100 + 200 + 50 = 350. The totals row then
        ' shows 200 under Build and 350 overall, and the panel label shows the same 350.
        Enter(lCells(1), "200")
        Assert.Equal(Format(350, "C"), lRow.mTxtTotal.Text)
        Assert.Equal(Format(200, "C"), lBox.mFixedCostTotalRow.mTxtArray(1).Text)
        Assert.Equal(Format(350, "C"), lBox.mFixedCostTotalRow.mTxtTotal.Text)
        Assert.Equal(Format(350, "C"), lPanel.mLblCostFixed.Text)

        ' Delete removes only the checked rows, and the totals row then drops to 0.
        lRow.mCheckbox.Checked = True
        lBox.Delete()
        Assert.Empty(lPanel.mProject.FixedCosts.mFixedCosts)
        Assert.Equal(Format(0, "C"), lBox.mFixedCostTotalRow.mTxtTotal.Text)
    End Sub

    <Fact>
    Public Sub FixedCosts_SumPerStage_SurviveSaveAndLoad()
        Dim lProject = OpenPanel().mProject
        ' With Hosting at 10 and 200, the stage sums are 100 + 10 = 110, 0 + 200 = 200 and 50 + 0
        ' = 50, for 360 in all. Stage order 1 is Build, so GetFixedCostSumByStageOrder(1) gives
        ' 200.
        Dim lHosting = lProject.FixedCosts.NewFixedCost("Hosting")
        lHosting.GetFixedCostStageByID(1).Cost = 10
        lHosting.GetFixedCostStageByID(2).Cost = 200
        Dim lPath As String = IO.Path.GetTempFileName()
        lProject.mProgram.mPlanner.Save(lPath)
        Dim lReloaded = OpenPanel(IO.File.ReadAllText(lPath)).mProject
        ' The same sums must hold in memory and after a save and reload.
        For Each lFixedCosts In {lProject.FixedCosts, lReloaded.FixedCosts}
            Assert.Equal({110.0, 200.0, 50.0}, lFixedCosts.mTPProject.Stages.Stages.Select(Function(s) lFixedCosts.Cost(s)))
            Assert.Equal(200D, lFixedCosts.GetFixedCostSumByStageOrder(1))
            Assert.Equal(360.0, lFixedCosts.Cost())
        Next
        ' A cost or a partner read with more entries than the project has stages keeps them all.
        Dim lNode As New Xml.XmlDocument
        lNode.LoadXml("<FixedCost><FixedCostStage StageID='1' Cost='1'/><FixedCostStage StageID='2' Cost='2'/><FixedCostStage StageID='3' Cost='3'/><FixedCostStage StageID='3' Cost='4'/></FixedCost>")
        ' Four entries, two of them for stage 3, sum to 1 + 2 + 3 + 4 = 10, so even the duplicate
        ' is kept.
        lHosting.Load(lNode.DocumentElement)
        Assert.Equal(10D, lHosting.Sum)
        ' The same entries, read as partner percentages, give a partner four stage entries against
        ' three stages.
        lNode.LoadXml(lNode.OuterXml.Replace("Cost=", "Percent="))
        lProject.ProjectPartners.mProjectPartners(0).Load(lNode.DocumentElement)
        Assert.Equal(4, lProject.ProjectPartners.mProjectPartners(0).mProjectPartnerStage.Length)
    End Sub

    <Fact>
    Public Sub SkillSetLink_ShowsSkillSets_DeletesOnlyUnused()
        Dim lPanel = OpenPanel()
        ' The skill set box is reached through the panel's link, not through Shown.
        Raise(lPanel.mLinkSkills, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Nothing))
        Dim lBox = lPanel.mPanelBox.Controls.OfType(Of ccSkillsetBox)().Single()
        Dim lRows = lBox.mPanel.Controls.OfType(Of ccSkillsetRow)().ToArray()
        Assert.Equal({"Analyst", "Developer", "Trainer"}, lRows.Select(Function(r) r.mLnkSkillsetName.Text))
        ' Trainer has type 2, which is External, a rate of 40 and an overhead of 0.1, shown as
        ' 10.00%.
        Assert.Equal({"External", Format(40, "C"), "10.00%"}, {lRows(2).mLblSSType.Text, lRows(2).mLblRate.Text, lRows(2).mLbOHPercent.Text})

        ' In use by a work product, an FTE, nothing.
        Assert.Equal({False, False, True}, lRows.Select(Function(r) r.SkillSet.CanDelete()))
        ' Only Trainer can be deleted, so checking it leaves two rows and two skill sets.
        lRows(2).mCheckbox.Checked = True
        lBox.Delete()
        Assert.Equal({"Analyst", "Developer"}, lBox.mPanel.Controls.OfType(Of ccSkillsetRow)().Select(Function(r) r.SkillSet.Name))
        Assert.Equal(2, lPanel.mProject.Skillsets.Skillsets.Length)
    End Sub

    <Fact>
    Public Sub ModelVarBox_ConversionAndStageDays_HoursFollow()
        Dim lPanel = OpenPanel()
        Dim lBox = Shown(Of ccModelVarBox)(lPanel, sTPConst.BoxType.MODELVARS)
        Dim lRows = lBox.mPanel.Controls.OfType(Of ccModelVarRow)().ToArray()
        ' The two rows are the two workstreams, and the box ends 50 pixels below the last row.
        Assert.Equal(2, lRows.Length)
        Assert.Equal(lRows(1).Bottom + 50, lBox.Height)
        ' Collapsing a workstream restacks the rows and resizes the box.
        Raise(lRows(0).mLblExpand, "OnClick", EventArgs.Empty)
        Assert.Equal(lRows(0).Bottom, lRows(1).Top)
        Assert.Equal(lRows(1).Bottom + 50, lBox.Height)
        ' FTE: 1x2 + 2x4 + 0.5x2 = 11 weeks of 5 days; Guide: Create/High, 3 days a stage.
        Dim lWorkstreams = lPanel.mProject.Workstreams
        ' At 8 hours a day, 11 × 5 × 8 = 440 FTE hours plus 9 × 8 = 72 work product hours make
        ' 512.
        Assert.Equal(11 * 5 * 8 + 9 * 8, lWorkstreams.Hours(), 2)

        ' With 10 hours a day this becomes 550 + 90 = 640.
        Enter(lBox.mTxtDayToHour, "10")
        Assert.Equal(11 * 5 * 10 + 9 * 10, lWorkstreams.Hours(), 2)

        Dim lDesign = lRows(1).mPanel.Controls.OfType(Of ccModelVarStageRow)().First()
        Dim lLabels As Integer = lDesign.Controls.Count
        ' Raising Design's Create/High to 5 days makes the Guide's days 5 + 3 + 3 = 11, for 550 +
        ' 110 = 660 hours.
        Enter(lDesign.mTxtCreateHigh, "5")
        Assert.Equal(11 * 5 * 10 + 11 * 10, lWorkstreams.Hours(), 2)
        ' The panel's workstream cost label must equal the FTE cost plus the work product cost.
        Assert.Equal(Format(lPanel.mProject.FTEs.Cost + lPanel.mProject.WorkProducts.Cost, "C"), lPanel.mLblCostWorkstream.Text)
        ' The change refreshes every stage row; the task labels are not added again.
        Assert.Equal(lLabels, lDesign.Controls.Count)
    End Sub

    <Fact>
    Public Sub PartnerBox_StagePercent_CostPerStage()
        ' Partner rows read images/task.gif beside the running exe, which here is the test host's;
        ' the build ships it beside App.exe, that is in this test's folder.
        Dim lImages As String = IO.Path.Combine(Application.StartupPath, "images")
        IO.Directory.CreateDirectory(lImages)
        IO.File.Copy(IO.Path.Combine("images", "task.gif"), IO.Path.Combine(lImages, "task.gif"), True)
        Dim lPanel = OpenPanel()
        Dim lBox = Shown(Of ccProjectPartnerBox)(lPanel, sTPConst.BoxType.PROJECTPARTNER)
        Dim lHeadings As Integer = lBox.Controls.Count
        Dim lRow = lBox.mPanel.Controls.OfType(Of ccProjectPartnerRow)().Single()
        Dim lCells = lRow.mPanel.Controls.OfType(Of ciTextBox)().ToArray()
        ' Acme has 0.5 for Design and 0.25 for Build; Test has no entry and shows 0.0%.
        Assert.Equal({"50.0%", "25.0%", "0.0%"}, lCells.Select(Function(c) c.Text))

        ' Entering 10 gives Test a percentage of 0.1.
        Enter(lCells(2), "10")
        Dim lAcme = lPanel.mProject.ProjectPartners.mProjectPartners(0)
        ' A rate typed in the partner dialog is dropped when it is cancelled.
        Dim lEdit As New fProjectPartner(lPanel.mProject.ProjectPartners, lAcme)
        Enter(lEdit.mTxtRate, "999")
        Raise(lEdit.btnCancel, "OnClick", EventArgs.Empty)
        Assert.Equal(70.0, lAcme.mRate)
        ' Developer hours per stage come from the FTE: 1x2, 2x4 and 0.5x2 weeks of 40 hours.
        Dim lStages = lPanel.mProject.Stages.Stages
        ' Developer hours of 80, 320 and 40 per stage, times 0.5, 0.25 and 0.1, give 40, 80 and 4
        ' hours.
        Assert.Equal({40.0, 80.0, 4.0}, lStages.Select(Function(s) lAcme.Hours(s)))
        ' 40 + 80 + 4 = 124 hours at the rate of 70 that survived the cancel.
        Assert.Equal(124 * 70.0, lAcme.Cost(), 2)
        ' RowChange rebuilt the box without adding the stage headings again.
        Assert.Equal(lHeadings, lBox.Controls.Count)

        ' The row is looked up again because RowChange rebuilt the box after the earlier edit.
        lBox.mPanel.Controls.OfType(Of ccProjectPartnerRow)().Single().mCheckbox.Checked = True
        lBox.Delete()
        Assert.Empty(lBox.mPanel.Controls.OfType(Of ccProjectPartnerRow)())
    End Sub
End Class
