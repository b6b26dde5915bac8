''' <summary>
''' Turns a project's stages, work streams, FTEs, work products, tasks and project partners into an
''' Excel workbook, either as one indented outline sheet or as three linked sheets of tasks,
''' resources and assignments. Export is the entry point: it stores the project in mTPProject,
''' starts Excel through COM, dispatches on ExportType to one of the two writers, and then hands the
''' visible Excel to the user. Both writers walk the same hierarchy stage by stage and, for each
''' work stream, pick a branch by its CalcBasis; where a level has no task array, a "Default Task"
''' row stands in for it. The three-sheet writer numbers its rows through two counters kept as
''' fields: GetExportID gives sequential task IDs, and GetPPExportID gives resource IDs that are
''' stored on each skillset and partner so later assignment rows can point at them.
''' </summary>
Public Class sExport

    ''' <summary>
    ''' Selects which writer Export runs; any other value reaches the Case Else message, and Excel
    ''' is still made visible afterward with no workbook added.
    ''' </summary>
    Enum ExportType
        TasksToExcel = 1
        TasksToProject = 2
    End Enum

    ''' <summary>
    ''' ByRef pTPProject is only copied into mTPProject, which both writers read, so it must be set
    ''' before either runs. Any exception from starting Excel or from the outline writer lands in
    ''' the Catch below, which reports it and quits that Excel. ExportTasksToProject catches its own
    ''' errors, so its failures leave Excel open and visible.
    ''' </summary>
    Public Sub Export(ByRef pTPProject As sTPProject, ByVal pExportType As ExportType)

        mTPProject = pTPProject
        ' Wait cursor for the slow COM writes; it is reset at the end on both paths because the
        ' Catch does not rethrow.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim MyApp As Object = Nothing
        Dim MyNewWbk As Object

        Dim xEndTime As DateTime


        Try

            ' Late-bound COM start of Excel; if Excel cannot start, this throws and the Catch runs
            ' with MyApp still Nothing, which QuitExcel ignores.
            MyApp = CreateObject("Excel.Application")

            Select Case pExportType
                Case ExportType.TasksToExcel
                    ' The outline writer is given the workbook, not the application, despite its
                    ' parameter name, and writes only to that workbook's active sheet.
                    MyNewWbk = MyApp.Workbooks.Add
                    ExportTasksToExcel(MyNewWbk)

                Case ExportType.TasksToProject
                    ' This writer is given the application and adds its own workbook.
                    ExportTasksToProject(MyApp)

                Case Else

                    MsgBox("That type of export has not been defined yet.")
            End Select

            xEndTime = Now()

            ' Visible plus UserControl leaves Excel running for the user after this method's
            ' references go away, instead of closing with them.
            MyApp.Visible = True
            MyApp.UserControl = True

        Catch exError As Exception

            MsgBox("There was an exception: " & exError.Message & vbCrLf & vbCrLf & _
                         "You must have Microsoft Project 2003 installed in order to use this functionality.")
            ' Excel is still hidden at this point, so quitting it keeps a failed export from
            ' leaving an invisible Excel running.
            QuitExcel(MyApp)

        End Try

        System.Windows.Forms.Cursor.Current = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Quits an Excel that an export started but could not finish, without asking to save, and
    ''' releases it. A failure while quitting is ignored.
    ''' </summary>
    Friend Shared Sub QuitExcel(ByRef pExcel As Object)
        ' ByRef so the caller's variable is cleared too; a Nothing handle means Excel never
        ' started.
        If pExcel Is Nothing Then Exit Sub
        Try
            pExcel.DisplayAlerts = False
            pExcel.Quit()
            ' Releasing the COM wrapper drops .NET's hold on the Excel process rather than leaving
            ' it until garbage collection.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(pExcel)
        Catch
        End Try
        ' Outside the Try so the caller's reference is cleared even when Quit or the release
        ' failed.
        pExcel = Nothing
    End Sub

    ''' <summary>
    ''' Writes the project as one indented outline: row 1 is a title, row 2 the headers, data from
    ''' row 3. Indentation is by column: stage names in column 1, work streams and the Project
    ''' Partners heading in column 2, tasks in column 3, work products in column 4, with dates,
    ''' resource and hours in columns 5 to 8. Every row carries its stage's start and end dates.
    ''' There is no Try here, so any COM or data error propagates to Export.
    ''' </summary>
    Sub ExportTasksToExcel(ByRef pExcel As Object)

        Dim xStage As sStage
        Dim xPP As sProjectPartner
        Dim xPPS() As sProjectPartner
        Dim xWorkstream As sWorkstream
        Dim xFTE As sFTE
        Dim xFTEs() As sFTE
        Dim xFTEStage As sFTEStage
        Dim xTask As sTask
        Dim xTasks() As sTask
        Dim xWSStage As sWSStage
        Dim xWorkProduct As sWorkProduct
        Dim xWorkProducts() As sWorkProduct
        Dim xWorkProductStage As sWorkProductStage
        Dim xWorkProductSkillset As sWorkProductSkillset
        Dim xPSS As String
        Dim xPPSS As String
        Dim xProjectPartnerStage As sProjectPartnerStage

        ' Columns for Start Date, End Date, Resource and Duration; the Duration column is filled
        ' with hours values.
        Dim iCol1 As Integer = 5
        Dim iCol2 As Integer = 6
        Dim iCol5 As Integer = 7
        Dim iCol6 As Integer = 8

        ' xtitlerow is used as a column index: 1 is where stage names go. xLevel1 to xLevel3 are
        ' the work stream, task and work product columns, and xtaskcol equals xLevel2, so FTE and
        ' partner tasks land in the same column as other tasks.
        Dim xtitlerow As Integer = 1
        Dim xLevel1 As Integer = 2
        Dim xLevel2 As Integer = 3
        Dim xLevel3 As Integer = 4
        Dim xtaskcol As Integer = 3

        With pExcel.ActiveSheet

            .Cells(1, 1) = "Project Tasks for " & mTPProject.Name

            .Cells(2, 1) = "Stage"
            .Cells(2, 2) = "Work Stream"
            .Cells(2, 3) = "Task"
            .Cells(2, 4) = "(Work Product)"
            .Cells(2, iCol1) = "Start Date"
            .Cells(2, iCol2) = "End Date"
            .Cells(2, iCol5) = "Resource"
            .Cells(2, iCol6) = "Duration"

            Dim xCurrentRow As Integer = 3

            For Each xStage In mTPProject.Stages.Stages

                .Cells(xCurrentRow, xtitlerow) = xStage.Name
                ' Dates go in as short-date strings in the current culture's pattern, leaving
                ' Excel to interpret them on entry.
                .Cells(xCurrentRow, iCol1) = Format(xStage.StartDate, "d")
                .Cells(xCurrentRow, iCol2) = Format(xStage.EndDate, "d")
                xCurrentRow = xCurrentRow + 1

                For Each xWorkstream In mTPProject.Workstreams.Workstreams
                    ' A work stream appears under a stage only when it is enabled for that stage
                    ' and has positive hours there; otherwise nothing is written for it, though
                    ' the blank-row step after this If still runs.
                    If xWorkstream.StageEnabled(xStage) And xWorkstream.Hours(xStage) > 0 Then
                        ' FTE-basis work streams list tasks per FTE resource; any other basis
                        ' takes the Else branch, which lists tasks with work products beneath each
                        ' one.
                        If xWorkstream.CalcBasis = sTPConst.CalcBasis.FTE Then

                            .Cells(xCurrentRow, xLevel1) = xWorkstream.Name
                            .Cells(xCurrentRow, iCol1) = Format(xStage.StartDate, "d")
                            .Cells(xCurrentRow, iCol2) = Format(xStage.EndDate, "d")
                            xCurrentRow = xCurrentRow + 1

                            ' A work stream with no FTE array gets only its heading row.
                            xFTEs = xWorkstream.GetFTEs
                            If Not xFTEs Is Nothing Then
                                For Each xFTE In xFTEs

                                    ' Each FTE's per-stage record holds that FTE's tasks for this
                                    ' stage.
                                    xFTEStage = xFTE.GetFTEStage(xStage)

                                    xTask = Nothing
                                    xTasks = Nothing
                                    xTasks = xFTEStage.mTasks.mTasks

                                    ' A Nothing task array, not an empty one, is what produces the
                                    ' single Default Task row.
                                    If Not xTasks Is Nothing Then
                                        'Create a row for each task.
                                        For Each xTask In xTasks
                                            .Cells(xCurrentRow, xtaskcol) = xTask.mName
                                            .Cells(xCurrentRow, iCol1) = Format(xStage.StartDate, "d")
                                            .Cells(xCurrentRow, iCol2) = Format(xStage.EndDate, "d")
                                            .Cells(xCurrentRow, iCol5) = xFTE.mSkillset.Name
                                            ' Hours come from the FTE for this stage and task; the
                                            ' default row below uses the FTE's whole-stage hours
                                            ' instead.
                                            .Cells(xCurrentRow, iCol6) = xFTE.Hours(xFTEStage, xTask)
                                            xCurrentRow = xCurrentRow + 1
                                        Next
                                    Else
                                        .Cells(xCurrentRow, xtaskcol) = "Default Task"
                                        .Cells(xCurrentRow, iCol1) = Format(xStage.StartDate, "d")
                                        .Cells(xCurrentRow, iCol2) = Format(xStage.EndDate, "d")
                                        .Cells(xCurrentRow, iCol5) = xFTE.mSkillset.Name
                                        .Cells(xCurrentRow, iCol6) = xFTE.Hours(xStage)
                                        xCurrentRow = xCurrentRow + 1
                                    End If
                                Next

                            End If
                        Else
                            ' Tasks for this basis live on the work stream and stage pairing,
                            ' looked up by both IDs.
                            xWSStage = mTPProject.WSStages.GetWSStage(xWorkstream.ID, xStage.ID)
                            xTasks = xWSStage.mTasks.mTasks

                            .Cells(xCurrentRow, xLevel1) = xWorkstream.Name
                            .Cells(xCurrentRow, iCol1) = Format(xStage.StartDate, "d")
                            .Cells(xCurrentRow, iCol2) = Format(xStage.EndDate, "d")
                            xCurrentRow = xCurrentRow + 1

                            If Not xTasks Is Nothing Then
                                ' Each task is followed by every work product of the work stream:
                                ' 2 tasks and 3 work products give 2 task rows, each followed by 3
                                ' work product rows, 8 rows in all.
                                For Each xTask In xTasks
                                    .Cells(xCurrentRow, xLevel2) = xTask.mName
                                    .Cells(xCurrentRow, iCol1) = Format(xStage.StartDate, "d")
                                    .Cells(xCurrentRow, iCol2) = Format(xStage.EndDate, "d")
                                    xCurrentRow = xCurrentRow + 1

                                    xWorkProducts = xWorkstream.GetWorkProducts
                                    If Not xWorkProducts Is Nothing Then
                                        For Each xWorkProduct In xWorkProducts
                                            .Cells(xCurrentRow, xLevel3) = xWorkProduct.mName
                                            .Cells(xCurrentRow, iCol1) = Format(xStage.StartDate, "d")
                                            .Cells(xCurrentRow, iCol2) = Format(xStage.EndDate, "d")
                                            xWorkProductStage = xWorkProduct.GetWorkProductStage(xStage)

                                            ' With more than one skillset the Resource cell lists
                                            ' them all with percentages: skillsets A at 0.5 and B
                                            ' at 0.25 give "A[50%], B[25%]". A Length of 1 or 0
                                            ' takes the collection's Name instead.
                                            If xWorkProductStage.mSkillsets.mSkillsets.Length > 1 Then
                                                xPSS = ""
                                                xPPSS = ""

                                                For Each xWorkProductSkillset In xWorkProductStage.mSkillsets.mSkillsets
                                                    xPPSS = xWorkProductSkillset.mSkillset.Name & "[" & xWorkProductSkillset.mPercent * 100 & "%]"
                                                    If xPSS = "" Then
                                                        'First time
                                                        xPSS = xPPSS
                                                    Else
                                                        xPSS = xPSS & ", " & xPPSS
                                                    End If
                                                Next

                                                .Cells(xCurrentRow, iCol5) = xPSS
                                                xWorkProductSkillset = Nothing
                                            Else
                                                .Cells(xCurrentRow, iCol5) = xWorkProductStage.mSkillsets.Name
                                            End If

                                            ' Per-task hours for this work product; the
                                            ' default-task branch uses the product's stage total
                                            ' instead.
                                            .Cells(xCurrentRow, iCol6) = xWorkProductStage.Hours(xTask)
                                            xCurrentRow = xCurrentRow + 1

                                        Next
                                        xWorkProduct = Nothing
                                    End If
                                Next
                                xTask = Nothing
                            Else
                                'Create a default task
                                .Cells(xCurrentRow, xLevel2) = "Default Task"
                                .Cells(xCurrentRow, iCol1) = Format(xStage.StartDate, "d")
                                .Cells(xCurrentRow, iCol2) = Format(xStage.EndDate, "d")
                                xCurrentRow = xCurrentRow + 1
                                ' Same work product listing as in the task branch, done once under
                                ' the default row, and the Duration cell gets the product's
                                ' whole-stage hours instead of a per-task figure.
                                xWorkProducts = xWorkstream.GetWorkProducts
                                If Not xWorkProducts Is Nothing Then
                                    For Each xWorkProduct In xWorkProducts
                                        .Cells(xCurrentRow, xLevel3) = xWorkProduct.mName
                                        .Cells(xCurrentRow, iCol1) = Format(xStage.StartDate, "d")
                                        .Cells(xCurrentRow, iCol2) = Format(xStage.EndDate, "d")
                                        xWorkProductStage = xWorkProduct.GetWorkProductStage(xStage)

                                        If xWorkProductStage.mSkillsets.mSkillsets.Length > 1 Then
                                            xPSS = ""
                                            xPPSS = ""

                                            For Each xWorkProductSkillset In xWorkProductStage.mSkillsets.mSkillsets
                                                xPPSS = xWorkProductSkillset.mSkillset.Name & "[" & xWorkProductSkillset.mPercent * 100 & "%]"
                                                If xPSS = "" Then
                                                    'First time
                                                    xPSS = xPPSS
                                                Else
                                                    xPSS = xPSS & ", " & xPPSS
                                                End If
                                            Next
                                            .Cells(xCurrentRow, iCol5) = xPSS
                                            xWorkProductSkillset = Nothing
                                        Else
                                            .Cells(xCurrentRow, iCol5) = xWorkProductStage.mSkillsets.Name
                                        End If

                                        .Cells(xCurrentRow, iCol6) = xWorkProductStage.Hours
                                        xCurrentRow = xCurrentRow + 1
                                    Next
                                End If

                            End If
                        End If
                    End If
                    ' Runs for every work stream, including skipped ones, so one blank row follows
                    ' each work stream under every stage.
                    xCurrentRow = xCurrentRow + 1
                Next

                'Project Partners
                xPPS = mTPProject.ProjectPartners.mProjectPartners

                ' The Project Partners block is written only when the partners' combined hours for
                ' the stage are positive and the partner array exists; each partner is then listed
                ' only if its own stage hours are positive.
                If mTPProject.ProjectPartners.Hours(xStage) > 0 Then
                    If Not xPPS Is Nothing Then
                        .Cells(xCurrentRow, xLevel1) = "Project Partners"
                        .Cells(xCurrentRow, iCol1) = Format(xStage.StartDate, "d")
                        .Cells(xCurrentRow, iCol2) = Format(xStage.EndDate, "d")
                        xCurrentRow = xCurrentRow + 1

                        For Each xPP In xPPS
                            If xPP.Hours(xStage) > 0 Then

                                ' The partner's per-stage record is found by stage ID; its tasks
                                ' get rows in the task column with the partner's name as the
                                ' resource.
                                xProjectPartnerStage = xPP.GetProjectPartnerStageByID(xStage.ID)

                                xTasks = xProjectPartnerStage.mTasks.mTasks

                                If Not xTasks Is Nothing Then
                                    For Each xTask In xTasks
                                        .Cells(xCurrentRow, xtaskcol) = xTask.mName
                                        .Cells(xCurrentRow, iCol1) = Format(xStage.StartDate, "d")
                                        .Cells(xCurrentRow, iCol2) = Format(xStage.EndDate, "d")
                                        .Cells(xCurrentRow, iCol5) = xProjectPartnerStage.mProjectPartner.mName
                                        .Cells(xCurrentRow, iCol6) = xProjectPartnerStage.Hours(xTask)
                                        xCurrentRow = xCurrentRow + 1

                                    Next
                                Else
                                    .Cells(xCurrentRow, xtaskcol) = "Default Task"
                                    .Cells(xCurrentRow, iCol1) = Format(xStage.StartDate, "d")
                                    .Cells(xCurrentRow, iCol2) = Format(xStage.EndDate, "d")
                                    .Cells(xCurrentRow, iCol5) = xProjectPartnerStage.mProjectPartner.mName
                                    ' The default row uses the partner's whole-stage hours.
                                    .Cells(xCurrentRow, iCol6) = xProjectPartnerStage.mProjectPartner.Hours(xStage)
                                    xCurrentRow = xCurrentRow + 1
                                End If
                            End If
                        Next
                    End If
                End If
            Next
        End With


    End Sub

    ''' <summary>
    ''' Builds a new workbook with three sheets: a resource list, an outline of tasks with IDs,
    ''' levels and dates, and an assignment list tying task IDs to resource IDs and hours. The sheet
    ''' named Task_Table is held in xProject and the one named Assignment_Table in Task_Table, so
    ''' variable names and sheet names are crossed. Resources must be written first because that
    ''' step stores each skillset's and partner's mExportID, which assignment rows read later.
    ''' Errors are caught and reported here, leaving the partial workbook open.
    ''' </summary>
    Sub ExportTasksToProject(ByRef pExcel As Object)

        Dim xStage As sStage
        Dim xTasks As sTasks
        Dim xTask As sTask
        Dim xWorkProduct As sWorkProduct
        Dim xWorkProductStage As sWorkProductStage
        Dim xWorkProductSkillset As sWorkProductSkillset
        Dim xWorkstream As sWorkstream
        Dim xfte As sFTE
        Dim xftestage As sFTEStage
        Dim xPP As sProjectPartner
        Dim xWSStage As sWSStage
        Dim xProjectPartnerStage As sProjectPartnerStage

        Dim NewWBk As Object
        Dim Task_Table As Object
        Dim Resource_Table As Object
        Dim xProject As Object

        ' Both counters restart on every export. Task IDs start at 1 because GetExportID
        ' increments before returning. Resource IDs start at 1 because GetPPExportID returns the
        ' counter before incrementing it; each resource's mExportID is cleared as it is listed, so
        ' every export numbers all of them afresh.
        mNextExportID = 0
        mNextPPExportID = 1

        Dim iCol1 As Long
        Dim iCol2 As Long
        Dim iCol3 As Long
        Dim iCol4 As Long
        Dim iCol5 As Long
        Dim iCol6 As Long
        Dim iCol7 As Long

        ' Assignment sheet columns 3 to 5 hold resource ID, name and work; columns 1 and 2 reuse
        ' iCol1 and iCol2 for task ID and name.
        Dim iResourceIDCol As Long
        Dim iResourceNameCol As Long
        Dim iWorkCol As Long
        Dim iUnitsCol As Long

        ' jRow walks the outline sheet and iRow the assignment sheet; they advance separately
        ' because a work product with several skillsets takes one outline row but one assignment
        ' row per skillset.
        Dim iRow As Integer
        Dim jRow As Integer

        Try

            NewWBk = pExcel.Workbooks.Add
            ' Sheets.Add inserts each new sheet before the active one and activates it, so the
            ' workbook ends up ordered Task_Table, Resource_Table, Assignment_Table, ahead of the
            ' workbook's default sheets.
            Task_Table = NewWBk.Sheets.Add
            Task_Table.Name = "Assignment_Table"
            Resource_Table = NewWBk.Sheets.Add
            Resource_Table.Name = "Resource_Table"
            xProject = NewWBk.Sheets.Add
            xProject.Name = "Task_Table"

            jRow = 2
            iRow = 2

            ' Holds the ID of the row just written, so the same number goes on the outline row and
            ' on its assignment rows.
            Dim xLastID As Integer = 0

            Resource_Table.Cells(1, 1) = "ID"
            Resource_Table.Cells(1, 2) = "Name"
            Resource_Table.Cells(1, 3) = "Group"
            Resource_Table.Cells(1, 4) = "Standard Rate"

            jRow = 2

            Dim xSkillset As sSkillset

            'Write Skillset List to Resource Table
            For Each xSkillset In mTPProject.Skillsets.Skillsets

                ' Clearing to -1 makes GetPPExportID assign a fresh number even if an earlier
                ' export left one; three skillsets get 1, 2 and 3, and the first partner continues
                ' at 4.
                xSkillset.mExportID = -1
                Resource_Table.Cells(jRow, 1) = GetPPExportID(xSkillset)
                Resource_Table.Cells(jRow, 2) = xSkillset.Name
                Resource_Table.Cells(jRow, 3) = xSkillset.mType.Name
                ' Rate is written as currency text in the current culture.
                Resource_Table.Cells(jRow, 4) = Format(xSkillset.RatePerHour, "C")
                jRow = jRow + 1

            Next
            xSkillset = Nothing

            'Write Project Partners to Resoure Table
            For Each xPP In mTPProject.ProjectPartners.mProjectPartners

                xPP.mExportID = -1
                Resource_Table.Cells(jRow, 1) = GetPPExportID(xPP)
                Resource_Table.Cells(jRow, 2) = xPP.mName
                Resource_Table.Cells(jRow, 3) = "Project Partner"
                Resource_Table.Cells(jRow, 4) = Format(xPP.mRate, "C")
                jRow = jRow + 1

            Next
            xPP = Nothing

            ' Both sheets restart at row 2 under their headers; the resource rows counted with
            ' jRow are finished.
            jRow = 2
            iRow = 2

            'Create Task Table
            iCol1 = 1
            iCol2 = 2
            iCol3 = 3
            iCol4 = 4
            iCol5 = 5
            iCol6 = 6
            iCol7 = 7

            ' Outline columns: 1 ID, 2 Name, 3 Duration in days, 4 Start, 5 Date1 holding the
            ' stage end date, 6 Outline Level, 7 Type. The headers are written out of column
            ' order.
            xProject.Cells(1, iCol1) = "ID"
            xProject.Cells(1, iCol2) = "Name"
            xProject.Cells(1, iCol4) = "Start"
            xProject.Cells(1, iCol5) = "Date1"
            xProject.Cells(1, iCol6) = "Outline Level"
            xProject.Cells(1, iCol3) = "Duration"
            xProject.Cells(1, iCol7) = "Type"

            iResourceIDCol = 3
            iResourceNameCol = 4
            iWorkCol = 5
            iUnitsCol = 6

            Task_Table.Cells(1, iCol1) = "Task ID"
            Task_Table.Cells(1, iCol2) = "Task Name"
            Task_Table.Cells(1, iResourceIDCol) = "Resource Unique ID"
            Task_Table.Cells(1, iResourceNameCol) = "Resource Name"
            Task_Table.Cells(1, iWorkCol) = "Work"

            ' Each stage yields an outline level 1 row and a matching assignment row with no
            ' resource; every row below it reuses the stage's dates and duration.
            For Each xStage In mTPProject.Stages.Stages

                ' GetExportID ignores its argument and just returns the next number, so IDs follow
                ' row order: the first stage is 1, its first listed work stream 2, and so on.
                xLastID = CInt(GetExportID(xStage))

                xProject.Cells(jRow, iCol1) = xLastID
                xProject.Cells(jRow, iCol2) = xStage.Name
                xProject.Cells(jRow, iCol4) = xStage.StartDate
                xProject.Cells(jRow, iCol5) = xStage.EndDate
                xProject.Cells(jRow, iCol6) = "1"
                xProject.Cells(jRow, iCol3) = xStage.DurationInDays
                xProject.Cells(jRow, iCol7) = "Fixed Duration"

                Task_Table.Cells(iRow, iCol1) = xLastID
                Task_Table.Cells(iRow, iCol2) = xStage.Name
                Task_Table.Cells(iRow, iResourceIDCol) = ""
                Task_Table.Cells(iRow, iResourceNameCol) = ""
                Task_Table.Cells(iRow, iWorkCol) = ""

                jRow = jRow + 1
                iRow = iRow + 1

                For Each xWorkstream In mTPProject.Workstreams.Workstreams
                    ' Same inclusion test as the outline export: enabled for the stage and
                    ' positive stage hours.
                    If xWorkstream.StageEnabled(xStage) And xWorkstream.Hours(xStage) > 0 Then
                        ' WorkProduct basis nests tasks at level 3 with work products at level 4
                        ' under each; every other basis takes the Else path, which reads tasks
                        ' from each FTE.
                        If xWorkstream.CalcBasis = sTPConst.CalcBasis.WorkProduct Then
                            xLastID = CInt(GetExportID(xWorkstream))

                            xProject.Cells(jRow, iCol1) = xLastID
                            xProject.Cells(jRow, iCol2) = xWorkstream.Name
                            xProject.Cells(jRow, iCol4) = xStage.StartDate
                            xProject.Cells(jRow, iCol5) = xStage.EndDate
                            xProject.Cells(jRow, iCol6) = "2"
                            xProject.Cells(jRow, iCol3) = xStage.DurationInDays
                            xProject.Cells(jRow, iCol7) = "Fixed Duration"

                            Task_Table.Cells(iRow, iCol1) = xLastID
                            Task_Table.Cells(iRow, iCol2) = xWorkstream.Name
                            Task_Table.Cells(iRow, iResourceIDCol) = ""
                            Task_Table.Cells(iRow, iResourceNameCol) = ""
                            Task_Table.Cells(iRow, iWorkCol) = ""

                            jRow = jRow + 1
                            iRow = iRow + 1

                            'Default Task in Task Table
                            xWSStage = mTPProject.WSStages.GetWSStage(xWorkstream.ID, xStage.ID)

                            xTasks = xWSStage.mTasks

                            ' A Nothing task array sends the work stream to the Default Task
                            ' branch.
                            If Not xTasks.mTasks Is Nothing Then
                                For Each xTask In xTasks.mTasks
                                    xLastID = CInt(GetExportID(xTask))

                                    xProject.Cells(jRow, iCol1) = xLastID
                                    xProject.Cells(jRow, iCol2) = xTask.mName
                                    xProject.Cells(jRow, iCol4) = xStage.StartDate
                                    xProject.Cells(jRow, iCol5) = xStage.EndDate
                                    xProject.Cells(jRow, iCol6) = "3"
                                    xProject.Cells(jRow, iCol3) = xStage.DurationInDays
                                    xProject.Cells(jRow, iCol7) = "Fixed Duration"

                                    Task_Table.Cells(iRow, iCol1) = xLastID
                                    Task_Table.Cells(iRow, iCol2) = xTask.mName
                                    Task_Table.Cells(iRow, iResourceIDCol) = ""
                                    Task_Table.Cells(iRow, iResourceNameCol) = ""
                                    Task_Table.Cells(iRow, iWorkCol) = ""

                                    jRow = jRow + 1
                                    iRow = iRow + 1

                                    'Assign the Tasks and Work
                                    Dim xWorkproducts() As sWorkProduct = xWorkstream.GetWorkProducts

                                    ' Work products repeat under every task with a fresh ID each
                                    ' time, so a product appears once per task.
                                    For Each xWorkProduct In xWorkproducts

                                        xLastID = CInt(GetExportID(xWorkProduct))

                                        xProject.Cells(jRow, iCol1) = xLastID
                                        xProject.Cells(jRow, iCol2) = xWorkProduct.mName
                                        xProject.Cells(jRow, iCol4) = xStage.StartDate
                                        xProject.Cells(jRow, iCol5) = xStage.EndDate
                                        xProject.Cells(jRow, iCol6) = "4"
                                        xProject.Cells(jRow, iCol3) = xStage.DurationInDays
                                        xProject.Cells(jRow, iCol7) = "Fixed Duration"

                                        'Assign Work Product Skillsets
                                        xWorkProductStage = xWorkProduct.GetWorkProductStage(xStage)

                                        ' One assignment row per skillset, each pointing at the
                                        ' resource ID stored when the resource sheet was written;
                                        ' a work product whose skillset array is empty gets an
                                        ' outline row but no assignment row.
                                        For Each xWorkProductSkillset In xWorkProductStage.mSkillsets.mSkillsets

                                            Task_Table.Cells(iRow, iCol1) = xLastID
                                            Task_Table.Cells(iRow, iCol2) = xWorkProduct.mName
                                            Task_Table.Cells(iRow, iResourceIDCol) = xWorkProductSkillset.mSkillset.mExportID
                                            Task_Table.Cells(iRow, iResourceNameCol) = xWorkProductSkillset.mSkillset.Name
                                            ' Work is the skillset's stage hours times the task's
                                            ' share, formatted with two decimals: 40 hours at
                                            ' mPercent 0.25 gives "10.00".
                                            Task_Table.Cells(iRow, iWorkCol) = FormatNumber(xWorkProductStage.Hours(xWorkProductSkillset.mSkillset) * xTask.mPercent, 2)
                                            iRow = iRow + 1

                                        Next
                                        jRow = jRow + 1

                                    Next

                                Next
                            Else

                                'Create default task, with no work.
                                xLastID = CInt(GetExportID(xTasks))

                                xProject.Cells(jRow, iCol1) = xLastID
                                xProject.Cells(jRow, iCol2) = "Default Task"
                                xProject.Cells(jRow, iCol4) = xStage.StartDate
                                xProject.Cells(jRow, iCol5) = xStage.EndDate
                                xProject.Cells(jRow, iCol6) = "3"
                                xProject.Cells(jRow, iCol3) = xStage.DurationInDays
                                xProject.Cells(jRow, iCol7) = "Fixed Duration"

                                Task_Table.Cells(iRow, iCol1) = xLastID
                                Task_Table.Cells(iRow, iCol2) = "Default Task"
                                Task_Table.Cells(iRow, iResourceIDCol) = ""
                                Task_Table.Cells(iRow, iResourceNameCol) = ""
                                Task_Table.Cells(iRow, iWorkCol) = ""

                                jRow = jRow + 1
                                iRow = iRow + 1

                                'Assign the Tasks and Work
                                Dim xWorkproducts() As sWorkProduct = xWorkstream.GetWorkProducts

                                ' Without tasks, each work product sits directly under the default
                                ' task and gets exactly one assignment, to its default skillset,
                                ' with the product's whole-stage hours.
                                For Each xWorkProduct In xWorkproducts

                                    xLastID = CInt(GetExportID(xWorkProduct))

                                    xProject.Cells(jRow, iCol1) = xLastID
                                    xProject.Cells(jRow, iCol2) = xWorkProduct.mName
                                    xProject.Cells(jRow, iCol4) = xStage.StartDate
                                    xProject.Cells(jRow, iCol5) = xStage.EndDate
                                    xProject.Cells(jRow, iCol6) = "4"
                                    xProject.Cells(jRow, iCol3) = xStage.DurationInDays
                                    xProject.Cells(jRow, iCol7) = "Fixed Duration"

                                    'Assign Work Product Skillsets
                                    Task_Table.Cells(iRow, iCol1) = xLastID
                                    Task_Table.Cells(iRow, iCol2) = xWorkProduct.mName
                                    Task_Table.Cells(iRow, iResourceIDCol) = xWorkProduct.mDefaultSkillset.mExportID
                                    Task_Table.Cells(iRow, iResourceNameCol) = xWorkProduct.mDefaultSkillset.Name

                                    xWorkProductStage = xWorkProduct.GetWorkProductStage(xStage)
                                    Task_Table.Cells(iRow, iWorkCol) = FormatNumber(xWorkProductStage.Hours, 2)
                                    iRow = iRow + 1
                                    jRow = jRow + 1

                                Next

                            End If
                        Else
                            'Work at the WS Level
                            xLastID = CInt(GetExportID(xWorkstream))

                            ' Any other basis: a level 2 work stream row, then per FTE either one
                            ' row per task or a single Default Task row, each assigned to that
                            ' FTE's skillset.
                            xProject.Cells(jRow, iCol1) = xLastID
                            xProject.Cells(jRow, iCol2) = xWorkstream.Name
                            xProject.Cells(jRow, iCol4) = xStage.StartDate
                            xProject.Cells(jRow, iCol5) = xStage.EndDate
                            xProject.Cells(jRow, iCol6) = "2"
                            xProject.Cells(jRow, iCol3) = xStage.DurationInDays
                            xProject.Cells(jRow, iCol7) = "Fixed Duration"

                            Task_Table.Cells(iRow, iCol1) = xLastID
                            Task_Table.Cells(iRow, iCol2) = xWorkstream.Name
                            Task_Table.Cells(iRow, iResourceIDCol) = ""
                            Task_Table.Cells(iRow, iResourceNameCol) = ""
                            Task_Table.Cells(iRow, iWorkCol) = ""
                            jRow = jRow + 1
                            iRow = iRow + 1


                            'OK, get the FTE information
                            Dim xFTEs() As sFTE = xWorkstream.GetFTEs
                            ' Each FTE's stage record supplies its own task list, so a task shared
                            ' by name across FTEs still gets separate rows and IDs per FTE.
                            For Each xfte In xFTEs

                                xftestage = xfte.GetFTEStage(xStage)

                                'Now create the tasks for the FTE.
                                xTasks = xftestage.mTasks

                                'Check to see if there are tasks to create
                                If Not xTasks.mTasks Is Nothing Then
                                    'Create a row for each task.
                                    For Each xTask In xTasks.mTasks
                                        xLastID = CInt(GetExportID(xTask))

                                        xProject.Cells(jRow, iCol1) = xLastID
                                        xProject.Cells(jRow, iCol2) = xTask.mName
                                        ' In this branch and in the partner rows the dates go in
                                        ' as short-date strings rather than Date values.
                                        xProject.Cells(jRow, iCol4) = Format(xStage.StartDate, "d")
                                        xProject.Cells(jRow, iCol5) = Format(xStage.EndDate, "d")
                                        xProject.Cells(jRow, iCol6) = "3"
                                        xProject.Cells(jRow, iCol3) = xStage.DurationInDays
                                        xProject.Cells(jRow, iCol7) = "Fixed Duration"

                                        Task_Table.Cells(iRow, iCol1) = xLastID
                                        Task_Table.Cells(iRow, iCol2) = xTask.mName
                                        Task_Table.Cells(iRow, iResourceIDCol) = xfte.mSkillset.mExportID
                                        Task_Table.Cells(iRow, iResourceNameCol) = xfte.mSkillset.Name
                                        ' Work is the FTE's stage hours times the task's share:
                                        ' 120 hours at mPercent 0.5 gives "60.00".
                                        Task_Table.Cells(iRow, iWorkCol) = FormatNumber(xfte.Hours(xStage) * xTask.mPercent, 2)

                                        jRow = jRow + 1
                                        iRow = iRow + 1

                                    Next

                                Else
                                    'Create default task, with no work.
                                    xLastID = CInt(GetExportID(xTasks))

                                    xProject.Cells(jRow, iCol1) = xLastID
                                    xProject.Cells(jRow, iCol2) = "Default Task"
                                    xProject.Cells(jRow, iCol4) = Format(xStage.StartDate, "d")
                                    xProject.Cells(jRow, iCol5) = Format(xStage.EndDate, "d")
                                    xProject.Cells(jRow, iCol6) = "3"
                                    xProject.Cells(jRow, iCol3) = xStage.DurationInDays
                                    xProject.Cells(jRow, iCol7) = "Fixed Duration"

                                    Task_Table.Cells(iRow, iCol1) = xLastID
                                    Task_Table.Cells(iRow, iCol2) = "Default Task"
                                    Task_Table.Cells(iRow, iResourceIDCol) = xfte.mSkillset.mExportID
                                    Task_Table.Cells(iRow, iResourceNameCol) = xfte.mSkillset.Name
                                    ' The default row's work is the FTE's whole-stage hours,
                                    ' written as a number rather than formatted text.
                                    Task_Table.Cells(iRow, iWorkCol) = xfte.Hours(xStage)

                                    jRow = jRow + 1
                                    iRow = iRow + 1
                                End If

                            Next

                        End If

                    End If

                Next

                ' The Project Partners summary row is written for every stage, even when no
                ' partner has hours in it; Nothing is accepted because GetExportID does not use
                ' its argument.
                xLastID = CInt(GetExportID(Nothing))

                xProject.Cells(jRow, iCol1) = xLastID
                xProject.Cells(jRow, iCol2) = "Project Partners"
                xProject.Cells(jRow, iCol4) = Format(xStage.StartDate, "d")
                xProject.Cells(jRow, iCol5) = Format(xStage.EndDate, "d")
                xProject.Cells(jRow, iCol6) = "2"
                xProject.Cells(jRow, iCol3) = xStage.DurationInDays
                xProject.Cells(jRow, iCol7) = "Fixed Duration"

                Task_Table.Cells(iRow, iCol1) = xLastID
                Task_Table.Cells(iRow, iCol2) = "Project Partners"
                Task_Table.Cells(iRow, iResourceIDCol) = ""
                Task_Table.Cells(iRow, iResourceNameCol) = ""
                Task_Table.Cells(iRow, iWorkCol) = ""

                jRow = jRow + 1
                iRow = iRow + 1

                For Each xPP In mTPProject.ProjectPartners.mProjectPartners

                    ' Partners without hours in this stage get no rows.
                    If xPP.Hours(xStage) > 0 Then

                        xProjectPartnerStage = xPP.GetProjectPartnerStageByID(xStage.ID)

                        xTasks = xProjectPartnerStage.mTasks

                        If Not xTasks.mTasks Is Nothing Then

                            For Each xTask In xTasks.mTasks

                                xLastID = CInt(GetExportID(xTask))

                                xProject.Cells(jRow, iCol1) = xLastID
                                xProject.Cells(jRow, iCol2) = xTask.mName
                                xProject.Cells(jRow, iCol4) = Format(xStage.StartDate, "d")
                                xProject.Cells(jRow, iCol5) = Format(xStage.EndDate, "d")
                                xProject.Cells(jRow, iCol6) = "3"
                                xProject.Cells(jRow, iCol3) = xStage.DurationInDays
                                xProject.Cells(jRow, iCol7) = "Fixed Duration"

                                Task_Table.Cells(iRow, iCol1) = xLastID
                                Task_Table.Cells(iRow, iCol2) = xTask.mName
                                ' xPP.mExportID was set when the resource sheet was written
                                ' earlier in this same export.
                                Task_Table.Cells(iRow, iResourceIDCol) = xPP.mExportID
                                Task_Table.Cells(iRow, iResourceNameCol) = xPP.mName
                                Task_Table.Cells(iRow, iWorkCol) = FormatNumber(xPP.Hours(xStage) * xTask.mPercent, 2)

                                jRow = jRow + 1
                                iRow = iRow + 1

                            Next

                        Else
                            xLastID = CInt(GetExportID(xTasks))

                            xProject.Cells(jRow, iCol1) = xLastID
                            xProject.Cells(jRow, iCol2) = "Default Task"
                            xProject.Cells(jRow, iCol4) = Format(xStage.StartDate, "d")
                            xProject.Cells(jRow, iCol5) = Format(xStage.EndDate, "d")
                            xProject.Cells(jRow, iCol6) = "3"
                            xProject.Cells(jRow, iCol3) = xStage.DurationInDays
                            xProject.Cells(jRow, iCol7) = "Fixed Duration"

                            Task_Table.Cells(iRow, iCol1) = xLastID
                            Task_Table.Cells(iRow, iCol2) = "Default Task"
                            Task_Table.Cells(iRow, iResourceIDCol) = xPP.mExportID
                            Task_Table.Cells(iRow, iResourceNameCol) = xPP.mName
                            Task_Table.Cells(iRow, iWorkCol) = xPP.Hours(xStage)

                            jRow = jRow + 1
                            iRow = iRow + 1

                        End If
                    End If

                Next
            Next

            ' Deletes every sheet whose name starts with "Sheet", which removes the new workbook's
            ' default blank sheets when Excel names them that way; the three added sheets have
            ' other names and stay.
            For Each tmp In NewWBk.Sheets
                If Not Left(tmp.Name, 5) = "Sheet" Then
                    'Keep sheet.
                Else
                    'Remove Empty Sheet
                    tmp.Delete()
                End If
            Next

        Catch exError As Exception

            ' The error is swallowed after the message, so Export goes on to show Excel with
            ' whatever had been written.
            MsgBox("There was an error creating the export: " & vbCrLf & exError.ToString)

        End Try

        ' Only drops these .NET references to the COM sheets and workbook; the workbook stays open
        ' in Excel.
        xProject = Nothing
        Resource_Table = Nothing
        Task_Table = Nothing

        NewWBk = Nothing

        xStage = Nothing
        xWorkstream = Nothing
        xWorkProduct = Nothing
        xfte = Nothing
        xTask = Nothing
        xTasks = Nothing
        xftestage = Nothing
        xPP = Nothing
        xWorkProductStage = Nothing
        xWorkProductSkillset = Nothing

    End Sub

#Region "Export IDs"
    ''' <summary>
    ''' The next task ID is one above this value, since GetExportID increments before returning.
    ''' </summary>
    Friend mNextExportID As Integer = 0
    ''' <summary>
    ''' Next resource ID to hand out; ExportTasksToProject sets it to 1 before use.
    ''' </summary>
    Friend mNextPPExportID As Integer = 0
    ''' <summary>
    ''' Project being exported, set by Export and read by both writers.
    ''' </summary>
    Friend mTPProject As sTPProject

    ''' <summary>
    ''' Returns the next sequential task ID; MyObj is not used, so Nothing or any IExportType gives
    ''' the same sequence. Callers turn the Double result into an Integer with CInt.
    ''' </summary>
    Function GetExportID(ByRef MyObj As IExportType) As Double

        mNextExportID = mNextExportID + 1
        Return mNextExportID

    End Function

    ''' <summary>
    ''' Late-bound, so it works on any object exposing an mExportID member, here skillsets and
    ''' project partners. Only an object marked -1 gets a new number, which then advances the
    ''' counter; an object already numbered returns its existing ID, so two calls for one object
    ''' give the same value. With the counter at 4, a partner at -1 gets 4 and the counter moves to
    ''' 5.
    ''' </summary>
    Function GetPPExportID(ByRef MyObj As Object) As Double

        Try
            If MyObj.mExportID = -1 Then
                MyObj.mExportID = mNextPPExportID
                mNextPPExportID = mNextPPExportID + 1
            End If
        Catch MyError As Exception
            'Do nothing.
        End Try

        Return MyObj.mExportID

    End Function
#End Region

End Class
