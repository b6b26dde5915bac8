Imports System.ComponentModel
Imports System.Linq
Imports System.Reflection

' Jobs 13 and 14: FTE and work product boxes, opened through pProject.LoadBox as the project panel
' opens them, and the rules their figures rest on.
Public Class FTEWorkProductTests

    ' Stages of 2, 4 and 2 weeks (80, 160 and 80 hours). Build Team and Support count FTEs (Support
    ' works only in Design), Docs and Manuals count work products.
    Private Shared ReadOnly Plan As String = "<CydetecPlanner Version='3'><Program><Details Name='P' Description='D'/>" &
        "<Skillsets><SSTypes NextID='2'><SSType SSTypeID='1' SSTypeName='Internal'/></SSTypes>" &
        "<Skillset Name='Analyst' OverheadPercent='0.2' RatePerHour='50' ID='a' SSTypeID='1'/>" &
        "<Skillset Name='Developer' OverheadPercent='0.5' RatePerHour='80' ID='d' SSTypeID='1'/>" &
        "<Skillset Name='Tester' OverheadPercent='0.1' RatePerHour='40' ID='t' SSTypeID='1'/></Skillsets>" &
        "<Project><Details Name='C' Reference='R' Scale='70' DayToHour='8' WeekToDay='5'/>" &
        "<Stages StartDateDriver='1' EndDateDriver='-1' NextID='4' NextOrder='3'>" &
        "<Stage Name='Design' Order='0' ID='1' StartDate='2026-01-05' EndDate='2026-01-16' Duration='2'/>" &
        "<Stage Name='Build' Order='1' ID='2' StartDate='2026-01-19' EndDate='2026-02-13' Duration='4'/>" &
        "<Stage Name='Test' Order='2' ID='3' StartDate='2026-02-16' EndDate='2026-02-27' Duration='2'/></Stages>" &
        "<Workstreams NextID='5' NextOrder='4'><Workstream Name='Build Team' ID='1' Order='0' Enabled='True' CalcBasis='0'/>" &
        "<Workstream Name='Docs' ID='2' Order='1' Enabled='True' CalcBasis='1'/>" &
        "<Workstream Name='Support' ID='3' Order='2' Enabled='True' CalcBasis='0'/>" &
        "<Workstream Name='Manuals' ID='4' Order='3' Enabled='True' CalcBasis='1'/></Workstreams><WSStages>" &
        String.Concat(From w In {1, 2, 4} From s In {1, 2, 3} Select $"<WSStage WorkstreamID='{w}' StageID='{s}' Enabled='True'/>") &
        "<WSStage WorkstreamID='3' StageID='1' Enabled='True'/></WSStages><FTEs NextID='2'>" &
        "<FTE Name='Lead' WSID='1' SkillsetID='d' ID='0'><FTEStage StageID='1' Count='1'/><FTEStage StageID='2' Count='2'/><FTEStage StageID='3' Count='0.5'/></FTE>" &
        "<FTE Name='' WSID='1' SkillsetID='t' ID='1'><FTEStage StageID='1' Count='0'/><FTEStage StageID='2' Count='1'/><FTEStage StageID='3' Count='1'/></FTE></FTEs>" &
        "<WorkProducts NextID='2' Custom1='Owner'>" &
        "<WorkProduct Name='Guide' WSID='2' ActivityID='0' RatingID='0' Custom1='Ann' SkillsetID='a' ID='0'>" &
        "<WorkProductStage StageID='1' CustomHours='-1'><WPSkills><WPSkillset SkillsetID='a' Percent='1'/></WPSkills></WorkProductStage>" &
        "<WorkProductStage StageID='2' CustomHours='-1'><WPSkills><WPSkillset SkillsetID='a' Percent='0.5'/><WPSkillset SkillsetID='d' Percent='0.5'/></WPSkills></WorkProductStage>" &
        "<WorkProductStage StageID='3' CustomHours='-1'><WPSkills><WPSkillset SkillsetID='t' Percent='1'/></WPSkills></WorkProductStage></WorkProduct>" &
        "<WorkProduct Name='Notes' WSID='2' ActivityID='2' RatingID='2' Custom1='' SkillsetID='a' ID='1'/></WorkProducts>" &
        "</Project></Program></CydetecPlanner>"

    ' The main form hosts the panel, because links and moves find the project panel through it.
    Private Shared Function OpenForm() As fCydetecPlanner
        ' Writes the sample plan to a temporary file so the form reads it through its path
        ' constructor, the same way it loads an opened file.
        Dim lPath As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(lPath, Plan)
        Dim lForm As New fCydetecPlanner(lPath)
        ' Showing the form matters: a WinForms control reports Visible as False while its form is
        ' hidden, and Box and the share panels below filter on Visible.
        lForm.Show()
        lForm.mPanelProject.Visible = True
        lForm.mPanelProject.LoadProject(lForm.mPlanner.mPrograms(0).mProjects(0))
        Return lForm
    End Function

    ' Raises a protected On... method as a click, a link click or leaving a box does.
    Private Shared Sub Raise(ByVal pControl As Control, ByVal pMethod As String, ByVal pArgs As EventArgs)
        ' Looks the method up on the control's runtime type, so an override declared there runs.
        ' Inherited protected On... methods are found as well, and Invoke passes pArgs as the
        ' single argument.
        pControl.GetType().GetMethod(pMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pControl, {pArgs})
    End Sub
    Private Shared Sub Link(ByVal pLink As LinkLabel)
        ' No particular Link is passed, so the handler sees a click on the label as a whole.
        Raise(pLink, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Nothing))
    End Sub
    Private Shared Sub Enter(ByVal pBox As Control, ByVal pText As String)
        ' Setting Text alone changes nothing in the model. The value reaches the figures only
        ' through the Validating and Validated handlers, raised in the order WinForms uses when
        ' focus leaves a box.
        pBox.Text = pText
        Raise(pBox, "OnValidating", New CancelEventArgs())
        Raise(pBox, "OnValidated", EventArgs.Empty)
    End Sub
    Private Shared Function Box(Of T As Control)(ByVal pForm As fCydetecPlanner) As T
        ' Searches only the box panel's direct children. Single throws when no visible box of type
        ' T exists or when more than one does, so hidden boxes left over from earlier loads are
        ' skipped.
        Return pForm.mPanelProject.mPanelBox.Controls.OfType(Of T)().Single(Function(c) c.Visible)
    End Function

    <Fact>
    Public Sub FTEBoxes_ListEditAddMoveDelete_FiguresFollow()
        Dim lForm = OpenForm()
        Dim lPanel = lForm.mPanelProject, lProject = lPanel.mProject
        ' Passing Nothing instead of a workstream loads the FTE box for all workstreams, one row
        ' per workstream.
        lPanel.LoadBox(sTPConst.BoxType.FTE, Nothing)
        Dim lWSRows = Box(Of ccFTEBox)(lForm).mRows.Cast(Of ccFTEWorkstreamRow)().ToArray()
        Assert.Equal({"Build Team", "Docs", "Support", "Manuals"}, lWSRows.Select(Function(r) r.mLblWorkstream.Text))
        ' Lead 440 h at 80, tester 240 h at 40; Docs lists its skill sets, without a move link.
        Assert.Equal(Format(44800, "C"), lWSRows(0).mLblCost.Text)
        ' Worked numbers: Lead counts 1, 2 and 0.5 give 80 + 320 + 40 = 440 hours. The tester's
        ' counts 0, 1 and 1 give 160 + 80 = 240 hours.
        Dim lFTERows = lWSRows(0).mPanel.Controls.OfType(Of ccFTERow)().ToArray()
        Assert.Equal({"440 hrs @", "240 hrs @"}, lFTERows.Select(Function(r) r.mLblHours.Text))
        Assert.True(lFTERows(0).mLinkMove.Visible)
        Assert.Equal({"Analyst", "Developer", "Tester"}, lWSRows(1).mPanel.Controls.OfType(Of ccFTERow)().Select(Function(r) r.mLnkFTE.Text))
        Assert.False(lWSRows(1).mPanel.Controls.OfType(Of ccFTERow)().First().mLinkMove.Visible)

        ' Collapsing a row shrinks it to its title. The following row must move up to meet it, or
        ' the rows would overlap or leave a gap.
        Raise(lWSRows(0).mLblExpand, "OnClick", EventArgs.Empty)
        Assert.Equal(lWSRows(0).mPanelTitle.Height, lWSRows(0).Height)
        Assert.Equal(lWSRows(0).Bottom, lWSRows(1).Top)

        ' Clicking the workstream name replaces the list with that workstream's own FTE box. Its
        ' rows are keyed by FTE ID as text, so "0" is Lead.
        Link(lWSRows(0).mLblWorkstream)
        Dim lBox = Box(Of ccFTEWSBox)(lForm)
        Dim lLead As ccFTEWSRow = lBox.mRows("0")
        Assert.True(lLead.mLinkMove.Visible)
        ' The first stage cell is Design, so Lead's count goes from 1 to 3. His total becomes 3 +
        ' 2 + 0.5 = 5.5, and adding the tester's 0 + 1 + 1 gives 7.5 for the box.
        Enter(lLead.mPanelStage.Controls.OfType(Of ccFTEWSCell)().First().mTextBox, "3")
        Assert.Equal(FormatNumber(5.5, 2), lLead.mTxtTotal.Text)
        Assert.Equal(FormatNumber(7.5, 2), lBox.mTotalRow.mTxtTotal.Text)
        ' Two more FTEs over Design's 80 hours at 80 per hour add 12800 to the earlier 44800. The
        ' 4920 term is the same in both cost figures, so FTE edits move only the first part.
        Assert.Equal(Format(44800 + 2 * 80 * 80 + 4920, "C"), lPanel.mLblCostWorkstream.Text)

        ' The dialog is built for the box's workstream, so confirming it adds Reviewer there
        ' before the move.
        Dim lAdd As New fFTE(lProject, lBox.mWorkstream)
        lAdd.mTxtName.Text = "Reviewer"
        Raise(lAdd.mBtnOk, "OnClick", EventArgs.Empty)
        Assert.True(lAdd.mItemAdded)
        ' The move dialog takes the FTE and Nothing for the work product. The count of three FTEs
        ' afterwards shows the move reassigns Reviewer instead of copying it.
        Dim lMove As New fMove(lProject, lAdd.mFTE, Nothing)
        lMove.mCmbWorkstream.SelectedIndex = 1
        Raise(lMove.mBtnOk, "OnClick", EventArgs.Empty)
        Assert.Equal("Support", lAdd.mFTE.mWorkstream.Name)
        Assert.Equal(3, lProject.FTEs.mFTEs.Length)

        ' Row "1" is the unnamed tester. Deleting it leaves Lead's 5.5 as the box total, and the
        ' cost becomes 600 hours × 80 = 48000. Those 600 hours are 3 × 80 + 2 × 160 + 0.5 × 80.
        CType(lBox.mRows("1"), ccFTEWSRow).mChk.Checked = True
        lBox.Delete()
        Assert.Single(lBox.mRows)
        Assert.Equal(FormatNumber(5.5, 2), lBox.mTotalRow.mTxtTotal.Text)
        Assert.Equal(Format(48000 + 4920, "C"), lPanel.mLblCostWorkstream.Text)
        lForm.Dispose()
    End Sub

    <Fact>
    Public Sub WorkProductBox_AddEditShareCustomMoveDelete_FiguresFollow()
        Dim lForm = OpenForm()
        Dim lPanel = lForm.mPanelProject, lProject = lPanel.mProject
        Dim lDocs = lProject.Workstreams.GetWorkstreamByID(2)
        ' The box's Add shows this dialog modally; here it is confirmed before the box opens.
        Dim lAdd As New fWorkProduct(lProject, lDocs)
        ' Medium is 16 model hours in each of the three enabled stages, hence 16 × 3.
        lAdd.mTxtName.Text = "Spec"
        lAdd.mCmbRating.SelectedItem = sWorkProducts.Complexity.Medium
        Raise(lAdd.mBtnOk, "OnClick", EventArgs.Empty)
        Assert.Equal(16 * 3, lAdd.mWorkProduct.Hours())

        ' The box is loaded only after the add, so Spec is among its rows. Row "0" is Guide, by
        ' its ID.
        lPanel.LoadBox(sTPConst.BoxType.WORKPRODUCT, lDocs)
        Dim lBox = Box(Of ccWorkProductWSBox)(lForm)
        Dim lGuideRow As ccWorkProductWSRowRO = lBox.mRows("0")
        Dim lGuide = lGuideRow.mWorkProduct

        ' Passing Guide makes the dialog edit it in place. Its custom field is loaded from the
        ' saved Custom1, and saving a new name keeps it.
        Dim lEdit As New fWorkProduct(lProject, lDocs, lGuide)
        Assert.Equal("Ann", lEdit.mTxtCustom1.Text)
        lEdit.mTxtName.Text = "User Guide"
        Raise(lEdit.mBtnOk, "OnClick", EventArgs.Empty)
        Assert.Equal({"User Guide", "Ann"}, {lGuide.mName, lGuide.mCustom1})

        ' Build: Analyst 50% and Developer 50%; a share typed before its skill set is chosen is kept.
        Dim lShares As New fWPSkillSet(lProject, lGuide.GetWorkProductStage(lProject.Stages.Stages(1)))
        ' Shown so the Visible filter below sees the panels. Build's two shares come with one
        ' spare panel, which is why three are counted.
        lShares.Show()
        Dim lPanels = Function() lShares.mPanel.Controls.OfType(Of ccWPSkillsetPanel)().Where(Function(p) p.Visible).ToArray()
        Assert.Equal(3, lPanels().Length)
        Enter(lPanels()(2).mTxtPercent, "25")
        lPanels()(2).mCmbSkillset.SelectedIndex = 2
        Assert.Equal(0.25, lGuide.GetWorkProductStage(lProject.Stages.Stages(1)).mSkillsets.mSkillsets(2).mPercent)
        ' Both clicks hit the first visible panel, removing Analyst's share and then Developer's.
        ' The 25% share is all that remains.
        Raise(lPanels()(0).Button1, "OnClick", EventArgs.Empty)
        Raise(lPanels()(0).Button1, "OnClick", EventArgs.Empty)
        ' The first removal's panels are disposed by the second; the second's are only hidden.
        Assert.Equal(1 + 3 + 2, lShares.mPanel.Controls.Count)
        ' The total counts only the remaining 25% share, so it no longer sums to 100%.
        Assert.Equal("25.0%", lShares.mTxtTotalPercent.Text)
        lShares.Dispose()

        ' Clicking the description swaps the read-only row for its edit row, which the read-only
        ' row keeps in mMyEditRow.
        Link(lGuideRow.mLblDesc)
        Dim lEditRow = lGuideRow.mMyEditRow
        Assert.True(lEditRow.mLinkMove.Visible)
        lEditRow.mCheckUseCustom.Checked = True
        Enter(lEditRow.mPanelStage.Controls.OfType(Of ccWorkProductWSCell)().First().mTextBox, "40")
        ' The Design column adds Guide's 40 custom hours to Notes' 8 and Spec's 16.
        Assert.Equal(FormatNumber(40 + 8 + 16, 2), lBox.mTotalRow.mTxtArray(1).Text)
        ' Analyst FTE equivalents after the refresh: (40 + 8 + 16) / 80, (8 + 16) / 160, (8 + 16) / 80.
        Dim lSSRows = lBox.mSkillsetSummary.mPanel.Controls.OfType(Of ccWorkProductSSRow)().ToArray()
        ' After the share removals, no Developer hours remain in Docs. So only two skill sets get
        ' rows.
        Assert.Equal({"Analyst", "Tester"}, lSSRows.Select(Function(r) r.mLnkName.Text))
        Assert.Equal({"0.80", "0.15", "0.30"}, lSSRows(0).mPanel.Controls.OfType(Of Label)().Skip(1).Select(Function(l) l.Text))

        Dim lMove As New fMove(lProject, Nothing, lGuide)
        lMove.mCmbWorkstream.SelectedIndex = 1
        Raise(lMove.mBtnOk, "OnClick", EventArgs.Empty)
        Assert.Equal("Manuals", lGuide.mWorkstream.Name)

        ' Reloading after the move drops Guide from the list. Deleting Notes then leaves Spec as
        ' Docs' only work product.
        lPanel.LoadBox(sTPConst.BoxType.WORKPRODUCT, lDocs)
        lBox = Box(Of ccWorkProductWSBox)(lForm)
        lBox.mRows.Cast(Of ccWorkProductWSRowRO)().Single(Function(r) r.mWorkProduct.mName = "Notes").mChk.Checked = True
        lBox.Delete()
        Assert.Equal({"Spec"}, lDocs.GetWorkProducts().Select(Function(w) w.mName))
        lForm.Dispose()
    End Sub

    <Fact>
    Public Sub WPImport_PastedSpreadsheetRows_BecomeWorkProducts()
        Dim lForm = OpenForm()
        Dim lManuals = lForm.mPanelProject.mProject.Workstreams.GetWorkstreamByID(4)
        ' The import dialog is tied to Manuals, which starts with no work products.
        Dim lImport As New fWPImport(lManuals)
        Dim lRows = "Name" & vbTab & "Activity" & vbTab & "Complexity" & vbTab & "Default Skill Set" & vbTab & "Design" & vbTab & "Build" & vbTab & "Test" & vbCrLf &
            "Install" & vbTab & "Create" & vbTab & "Medium" & vbTab & "Analyst" & vbTab & "" & vbTab & "Developer" & vbTab & "Tester" & vbCrLf &
            "FAQ" & vbTab & "Change" & vbTab & "Low" & vbTab & "Tester" & vbTab & vbTab & vbTab & vbCrLf
        Dim lData As New DataObject(DataFormats.Text, lRows)
        ' Text alone is not enough: with no EnhancedMetafile format on the data object, nothing is
        ' parsed. Once that format is present, the two data rows load and the header row does not.
        lImport.PasteMetaFile(lData)
        Assert.Equal(0, lImport.mDataTable.Rows.Count)
        lData.SetData(DataFormats.EnhancedMetafile, New System.Drawing.Bitmap(1, 1))
        lImport.PasteMetaFile(lData)
        Assert.Equal(2, lImport.mDataTable.Rows.Count)

        Raise(lImport.mImport, "OnClick", EventArgs.Empty)
        Dim lWPs = lManuals.GetWorkProducts()
        ' FAQ comes first although it was pasted second.
        Assert.Equal({"FAQ", "Install"}, lWPs.Select(Function(w) w.mName))
        ' Install's blank Design cell falls back to its default skill set, Analyst. The filled
        ' cells name the skill set for Build and Test.
        Assert.Equal({"Analyst", "Developer", "Tester"}, lWPs(1).mWPStage.Select(Function(s) s.mSkillsets.Name))
        ' FAQ's blank stages still count: Medium 16 × 3 for Install plus Low 8 × 3 for FAQ, 72
        ' hours in all.
        Assert.Equal(16 * 3 + 8 * 3, lWPs.Sum(Function(w) w.Hours()))
        lForm.Dispose()
    End Sub

    <Fact>
    Public Sub FTE_HoursAndCostPerStage_WithOverheads()
        Dim lProject = OpenForm().mPanelProject.mProject
        Dim lStages = lProject.Stages.Stages
        Dim lLead = lProject.FTEs.mFTEs.Single(Function(f) f.mName = "Lead")
        ' Lead's counts 1, 2 and 0.5 times stage hours 80, 160 and 80. Cost below is the same
        ' hours at rate 80.
        Assert.Equal({80.0, 320.0, 40.0}, lStages.Select(Function(s) lLead.Hours(s)))
        Assert.Equal({6400.0, 25600.0, 3200.0}, lStages.Select(Function(s) lLead.Cost(s)))
        ' OverheadPercent multiplies the rate: 440 h at 80 x 0.5.
        Assert.Equal(17600.0, lLead.CostOH())
        ' Sum of the three stage counts, 1 + 2 + 0.5.
        Assert.Equal(FormatNumber(3.5, 2), FormatNumber(lLead.SumCount(), 2))
        ' Moved where only Design is worked, only the Design count costs.
        lLead.mWorkstream = lProject.Workstreams.GetWorkstreamByID(3)
        Assert.Equal(6400.0, lLead.Cost())
        ' Adds the tester's 240 hours at 40 (9600), still in Build Team.
        Assert.Equal(6400.0 + 9600.0, lProject.FTEs.Cost())
        ' Tester overhead is 240 × 40 × 0.1 = 960, and Lead's is 80 × 80 × 0.5 = 3200. The
        ' comparison is to two decimal places.
        Assert.Equal(240 * 40 * 0.1 + 80 * 80 * 0.5, lProject.FTEs.CostOH(), 2)
    End Sub

    <Fact>
    Public Sub WorkProduct_HoursByActivityAndComplexity_SharesAndFTEEquivalents()
        Dim lProject = OpenForm().mPanelProject.mProject
        Dim lDocs = lProject.Workstreams.GetWorkstreamByID(2)
        Dim lDesign = lProject.Stages.Stages(0), lBuild = lProject.Stages.Stages(1)
        ' Model days (3, 2, 1 for High, Medium, Low) times 8 hours, whatever the activity.
        For Each lActivity As sWorkProducts.Activity In {sWorkProducts.Activity.Create, sWorkProducts.Activity.Change, sWorkProducts.Activity.Review}
            ' Each activity is checked against the same three complexities, so any
            ' activity-dependent model would fail here.
            Assert.Equal({24D, 16D, 8D}, {sWorkProducts.Complexity.High, sWorkProducts.Complexity.Medium, sWorkProducts.Complexity.Low}.Select(Function(c) lDocs.GetModelVarHour(lBuild, lActivity, c)))
        Next
        Dim lGuide = lDocs.GetWorkProducts()(0)
        ' Build's 24 hours split half and half: 12 at 50 and 12 at 80.
        Assert.Equal({12.0, 12.0, 0.0}, lProject.Skillsets.Skillsets.Select(Function(s) lGuide.Hours(lBuild, s)))
        ' 12 × 50 + 12 × 80 = 600 + 960.
        Assert.Equal(1560.0, lGuide.Cost(lBuild))
        Assert.Equal(12 * 50 * 0.2 + 12 * 80 * 0.5, lGuide.GetWorkProductStage(lBuild).CostOH(), 2)
        ' Notes, saved with no stages, takes its default skill set in each: Review/Low, 8 hours.
        Dim lAnalyst = lProject.Skillsets.Skillsets(0)
        ' Guide's Design 24 and its Build half-share 12, plus Notes' 8 hours in each of three
        ' stages.
        Assert.Equal(24 + 12 + 8 * 3, lProject.WorkProducts.GetSkillsetHours(lAnalyst, lDocs))
        ' Design has 80 hours per FTE: Guide's 24 plus Notes' 8.
        Assert.Equal((24 + 8) / 80, lProject.WorkProducts.GetFTECount(lAnalyst, lDesign, lDocs))
        ' With no workstream argument the count spans the project. It is compared exactly with
        ' 0.13, so it comes back rounded to two places.
        Assert.Equal(0.13, lProject.WorkProducts.GetFTECount(lAnalyst, lBuild))
        lGuide.UseCustomHours(True)
        ' Custom hours replace Build's model 24 hours. The 50/50 shares still apply, giving 20 ×
        ' 50 + 20 × 80 = 2600.
        lGuide.GetWorkProductStage(lBuild).mCustomHours = 40
        Assert.Equal(40 * 0.5 * 50 + 40 * 0.5 * 80, lGuide.Cost(lBuild))
    End Sub
End Class
