Imports System.Linq
Imports System.Reflection

''' <summary>
''' Jobs 19, 20 and 22, and the Excel exports of the work product box and the skill set summary:
''' each export is run through the main form and its panels, and the cells Excel's stand-in
''' received are read back from the file whose path it prints.
''' </summary>
Public Class ExportReportTests

    ' Two stages (2 and 3 weeks). Core is FTE based with two tasks in Make; Docs is work product
    ' based, its Guide done by Dev in Plan and by QA in Make. Ext is a partner working as Dev.
    Private Const Plan As String = "<CydetecPlanner Version='3'><Program><Details Name='Prog' Description=''/>" &
        "<Skillsets><SSTypes NextID='3'><SSType SSTypeID='1' SSTypeName='Internal'/><SSType SSTypeID='2' SSTypeName='External'/></SSTypes>" &
        "<Skillset Name='Dev' OverheadPercent='1.5' RatePerHour='80' Comments='' ID='dev' Enabled='True' SSTypeID='1' FTECapacity='1'/>" &
        "<Skillset Name='QA' OverheadPercent='1.1' RatePerHour='40' Comments='' ID='qa' Enabled='True' SSTypeID='2' FTECapacity='1'/></Skillsets>" &
        "<Project><Details Name='Proj' Reference='R' Scale='70' DayToHour='8' WeekToDay='5'/>" &
        "<Stages StartDateDriver='1' EndDateDriver='-1' NextID='3' NextOrder='2'>" &
        "<Stage Name='Plan' Order='0' ID='1' StartDate='2026-01-05' EndDate='2026-01-16' Duration='2'/>" &
        "<Stage Name='Make' Order='1' ID='2' StartDate='2026-01-19' EndDate='2026-02-06' Duration='3'/></Stages>" &
        "<Workstreams NextID='3' NextOrder='2'><Workstream Name='Core' ID='1' Order='0' Enabled='True' CalcBasis='0' Color='-657931'/>" &
        "<Workstream Name='Docs' ID='2' Order='1' Enabled='True' CalcBasis='1' Color='-657931'/></Workstreams>" &
        "<WSStages><WSStage WorkstreamID='1' StageID='1' Enabled='True'/><WSStage WorkstreamID='1' StageID='2' Enabled='True'/>" &
        "<WSStage WorkstreamID='2' StageID='1' Enabled='True'/><WSStage WorkstreamID='2' StageID='2' Enabled='True'/></WSStages>" &
        "<FixedCosts NextID='1' NextOrder='1'><FixedCost Name='Lic' ID='0' Order='0'>" &
        "<FixedCostStage StageID='1' Cost='100'/><FixedCostStage StageID='2' Cost='200'/></FixedCost></FixedCosts>" &
        "<FTEs NextID='1'><FTE Name='Lead' WSID='1' SkillsetID='dev' ID='0'><FTEStage StageID='1' Count='1'/><FTEStage StageID='2' Count='2'>" &
        "<Tasks><Task Name='Code' Percent='0.75' TaskID='1'/><Task Name='Fix' Percent='0.25' TaskID='2'/></Tasks></FTEStage></FTE></FTEs>" &
        "<WorkProducts NextID='1' Custom1='' Custom2='' Custom3=''><WorkProduct Name='Guide' WSID='2' ActivityID='0' RatingID='0' Custom1='' Custom2='' Custom3='' SkillsetID='dev' UseCustomHours='False' ID='0'>" &
        "<WorkProductStage StageID='1' CustomHours='-1'><WPSkills><WPSkillset SkillsetID='dev' Percent='1'/></WPSkills></WorkProductStage>" &
        "<WorkProductStage StageID='2' CustomHours='-1'><WPSkills><WPSkillset SkillsetID='qa' Percent='1'/></WPSkills></WorkProductStage></WorkProduct></WorkProducts>" &
        "<ProjectPartners><ProjectPartner Name='Ext' ID='0' Order='0' SkillsetID='dev' Rate='90'>" &
        "<ProjectPartnerStage StageID='1' Percent='0.5'><Tasks/></ProjectPartnerStage><ProjectPartnerStage StageID='2' Percent='0'><Tasks/></ProjectPartnerStage></ProjectPartner></ProjectPartners>" &
        "</Project></Program></CydetecPlanner>"

    ''' <summary>The main form opened on the sample, as App.exe opens a file, with its project panel shown.</summary>
    Private Shared Function OpenProject() As fCydetecPlanner
        Dim lPath As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(lPath, Plan)
        Dim lForm As New fCydetecPlanner(lPath)
        Dim lProgram As sTPProgram = lForm.mPlanner.mPrograms(0)
        lForm.mPanelPlanner.HandleProgramChange(lProgram)
        lForm.mPanelProgram.HandleProjectClick(lProgram.mProjects(0))
        Return lForm
    End Function

    Private Shared Sub Click(ByVal pControl As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pControl, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>Runs an export and reads back the sheets the stand-in wrote, by name, without blank rows.</summary>
    Private Shared Function Exported(ByVal pRun As Action) As Dictionary(Of String, List(Of String()))
        Dim lOut As New IO.StringWriter()
        Dim lOld As IO.TextWriter = Console.Out
        Console.SetOut(lOut)
        Try
            pRun()
        Finally
            Console.SetOut(lOld)
        End Try
        Dim lSheets As New Dictionary(Of String, List(Of String()))
        Dim lRows As List(Of String()) = Nothing
        For Each lLine As String In IO.File.ReadAllLines(lOut.ToString().Trim().Split(CChar(vbLf)).Last().Trim())
            If lLine.Contains(", sheet: ") Then
                lRows = New List(Of String())
                lSheets(lLine.Substring(lLine.IndexOf(", sheet: ") + 9)) = lRows
            ElseIf lRows IsNot Nothing AndAlso lLine <> "" Then
                lRows.Add(lLine.Split(CChar(vbTab)))
            End If
        Next
        Return lSheets
    End Function

    Private Shared Function Row(ByVal pSheet As List(Of String()), ByVal pColumn As Integer, ByVal pText As String) As String()
        Return pSheet.First(Function(r) r.Length > pColumn AndAlso r(pColumn) = pText)
    End Function

    Private Shared Function ReportSheet(ByVal pForm As fCydetecPlanner, ByVal pType As sTPConst.BoxType) As List(Of String())
        pForm.mPanelProject.LoadBox(pType)
        Return Exported(Sub() Click(pForm.mPanelProject.mPanelBox.Controls.Find("mBtnReport", True).Single()))("Sheet1")
    End Function

    <Fact>
    Public Sub ReportBoxes_ExportTheProjectsFigures()
        Dim lForm = OpenProject()
        Dim lProject As sTPProject = lForm.mPanelProject.mProject
        Dim lPlan As sStage = lProject.Stages.Stages(0)
        Dim lMake As sStage = lProject.Stages.Stages(1)
        Dim lCore As sWorkstream = lProject.Workstreams.Workstreams(0)
        Dim lDev As sSkillset = lProject.Skillsets.GetSkillsetByID("dev")
        Dim lExt As sProjectPartner = lProject.ProjectPartners.mProjectPartners(0)

        ' Cost summary: workstream cost per stage and in total; project cost per stage.
        Dim lSheet = ReportSheet(lForm, sTPConst.BoxType.REPORT1)
        Assert.Equal({"Core", Format(lCore.Cost(lPlan), "C"), Format(lCore.Cost(lMake), "C"), "5", Format(lCore.Cost, "C")}, Row(lSheet, 0, "Core"))
        Assert.Equal(Format(lProject.Cost(lMake), "C"), Row(lSheet, 0, "Totals")(2))

        ' Skill set detail: the workstreams' cost per stage and in total.
        lSheet = ReportSheet(lForm, sTPConst.BoxType.REPORT3)
        Dim lTotal = Row(lSheet, 0, "Total")
        Assert.Equal({Format(lProject.Workstreams.Cost(lPlan), "C"), Format(lProject.Workstreams.Cost(lMake), "C"), Format(lProject.Workstreams.Cost, "C")}, {lTotal(5), lTotal(9), lTotal(12)})

        ' Skill set summary: hours per stage, total cost and cost with overhead.
        lSheet = ReportSheet(lForm, sTPConst.BoxType.REPORT4)
        Dim lRow = Row(lSheet, 0, "Dev")
        Assert.Equal({CStr(lDev.Hours(lPlan)), CStr(lDev.Hours(lMake)), Format(lDev.Cost, "C"), Format(lDev.CostOH + lDev.Cost, "C")}, {lRow(5), lRow(8), lRow(11), lRow(12)})
        ' A type's Sub Total leaves the duration blank, as the screen does.
        Assert.All(lSheet.Where(Function(r) r(0) = "Sub Total"), Sub(r) Assert.Equal("", r(9)))

        ' Partner summary: partner hours per stage and in total, and cost.
        lSheet = ReportSheet(lForm, sTPConst.BoxType.REPORT5)
        lRow = Row(lSheet, 0, "Ext")
        Assert.Equal({FormatNumber(lExt.Hours(lPlan), 1), CStr(lExt.Hours), Format(lExt.Cost, "C")}, {lRow(5), lRow(10), lRow(11)})
        lForm.Dispose()
    End Sub

    <Fact>
    Public Sub ExportTasks_ToExcelAndToProject_WriteTasksResourcesAndAssignments()
        Dim lForm = OpenProject()
        Dim lProject As sTPProject = lForm.mPanelProject.mProject
        Dim lMake As sStage = lProject.Stages.Stages(1)
        Dim lLead As sFTE = lProject.Workstreams.Workstreams(0).GetFTEs()(0)
        Dim lStage As sFTEStage = lLead.GetFTEStage(lMake)
        Dim lCode As sTask = lStage.mTasks.mTasks(0)

        Dim lSheet = Exported(Sub() lForm.mExportExcel.PerformClick())("Sheet1")
        ' Each header stands over its column: tasks in the third, work products in the fourth.
        Assert.Equal({"Stage", "Work Stream", "Task", "(Work Product)"}, Row(lSheet, 0, "Stage").Take(4))
        Assert.Contains(lSheet, Function(r) r.Length > 3 AndAlso r(3) = "Guide")
        Assert.Equal({"Dev", CStr(lLead.Hours(lStage, lCode))}, Row(lSheet, 2, "Code").Skip(6))

        Dim lBook = Exported(Sub() lForm.mExportProject.PerformClick())
        Assert.Equal({"Task_Table", "Resource_Table", "Assignment_Table"}, lBook.Keys)
        Assert.Equal({"Ext", "Project Partner", Format(90, "C")}, Row(lBook("Resource_Table"), 1, "Ext").Skip(1))
        Dim lTask = Row(lBook("Task_Table"), 1, "Code")
        Assert.Equal({"3", "Fixed Duration"}, lTask.Skip(5))
        ' The assignment row carries the task's ID and its share of the FTE's stage hours; the
        ' Guide, with no tasks in Plan, gets its full stage hours.
        Assert.Equal({lTask(0), "Code", lLead.mSkillset.mExportID.ToString(), "Dev", FormatNumber(lLead.Hours(lMake) * lCode.mPercent, 2)}, Row(lBook("Assignment_Table"), 1, "Code"))
        Dim lGuide As sWorkProduct = lProject.Workstreams.Workstreams(1).GetWorkProducts()(0)
        Assert.Equal(FormatNumber(lGuide.GetWorkProductStage(lProject.Stages.Stages(0)).Hours, 2), Row(lBook("Assignment_Table"), 1, "Guide")(4))

        ' Exporting again after a skill set is added numbers every resource afresh, none twice.
        lProject.Skillsets.NewSkillset("Arch", 60, 1, "", 1).mType = lLead.mSkillset.mType
        Dim lIDs = Exported(Sub() lForm.mExportProject.PerformClick())("Resource_Table").Skip(1).Select(Function(r) r(0))
        Assert.Equal({"1", "2", "3", "4"}, lIDs.OrderBy(Function(i) i))
        lForm.Dispose()
    End Sub

    <Fact>
    Public Sub WorkProductBoxAndSkillSetSummary_ExportTheirGrids()
        Dim lForm = OpenProject()
        Dim lProject As sTPProject = lForm.mPanelProject.mProject
        Dim lDocs As sWorkstream = lProject.Workstreams.Workstreams(1)

        ' The box's heading reads images/task.gif beside the running exe, here the test host's.
        IO.Directory.CreateDirectory(IO.Path.Combine(Application.StartupPath, "images"))
        IO.File.Copy(IO.Path.Combine("images", "task.gif"), IO.Path.Combine(Application.StartupPath, "images", "task.gif"), True)
        lForm.mPanelProject.LoadBox(sTPConst.BoxType.WORKPRODUCT, lDocs)
        Dim lBox = lForm.mPanelProject.mPanelBox.Controls.OfType(Of ccWorkProductWSBox)().Single()
        Dim lSheet = Exported(Sub() Click(lBox.mBtnExport))("Sheet1")
        Assert.Equal({"Name", "Activity", "Complexity", "Default Skill Set", "Plan", "Make"}, lSheet(0))
        Dim lGuide As sWorkProduct = lDocs.GetWorkProducts()(0)
        Assert.Equal({"Guide", lGuide.ActivityName, lGuide.RatingName, "Dev", "Dev", "QA"}, lSheet(1))

        ' The summary's week grid ends with each skill set's hours and cost across the program.
        Click(lForm.btnSSSummary)
        lSheet = Exported(Sub() Click(lForm.mPanelSummary.mBtnExport))("Sheet1")
        Dim lQA As sSkillset = lProject.Skillsets.GetSkillsetByID("qa")
        Dim lRow = Row(lSheet, 0, "QA")
        Assert.Equal({FormatNumber(lQA.Hours, 1), Format(lQA.Cost, "C")}, lRow.Skip(lRow.Length - 2))
        lForm.Dispose()
    End Sub

    <Fact>
    Public Sub CreateDiagnosticFile_WritesDiagFileBesideTheProgram()
        Dim lForm As New fCydetecPlanner
        Dim lPath As String = IO.Path.Combine(Application.StartupPath, "DiagFile.txt")
        IO.File.Delete(lPath)
        lForm.MenuItem20.PerformClick()
        Dim lDoc As New Xml.XmlDocument
        lDoc.Load(lPath)
        IO.File.Delete(lPath)
        Assert.Equal(Application.StartupPath, lDoc.SelectSingleNode("/TPProjectDiagnostics/StartupPath").InnerText)
        lForm.Dispose()
    End Sub

End Class
