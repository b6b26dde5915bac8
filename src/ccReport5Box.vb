' Shows a project's partners, stage by stage, as a grid of bordered labels, and can write the same
' table into a new Excel workbook. The constructor that takes a project stores it and then calls
' MyInit, which builds every label once inside mPanel; Add, Delete and RefreshBox do nothing, so
' the grid is not rebuilt afterwards. PositionControls runs at the end of MyInit to pin the panel
' and size the control around it. The report button sends the same project data through
' WriteReport over late-bound Excel, which relies on Option Strict being off.
Option Strict Off
Option Explicit On 

Imports System.Drawing.Printing

Public Class ccReport5Box
    Inherits System.Windows.Forms.UserControl
    Implements ITPFrameBox

    ''' <summary>
    ''' Holds every label MyInit creates; inside it the stage headings start at y=24 and the first
    ''' table row at y=72, and PositionControls later moves the panel to the control's top-left
    ''' corner.
    ''' </summary>
    Friend mPanel As Panel
    ''' <summary>
    ''' Regular-style copy of the designer stage-name label's font, shared by most labels; it is set
    ''' in MyInit, so it stays Nothing until MyInit runs.
    ''' </summary>
    Friend pFont As Font

    ''' <summary>
    ''' Declared to satisfy ITPFrameBox.
    ''' </summary>
    Event CostChange() Implements ITPFrameBox.CostChange


#Region " Public Methods "
    ''' <summary>
    ''' Hides the control and drops the panel reference before the base disposal runs, so later
    ''' reads of mPanel see Nothing.
    ''' </summary>
    Public Overloads Sub Dispose() Implements ITPFrameBox.Dispose
        Visible = False
        mPanel = Nothing
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Runs the parameterless constructor first so InitializeComponent has created mLblStageName
    ''' and the other designer controls that MyInit reads, then stores the project before MyInit
    ''' uses it; swapping these steps would leave MyInit reading Nothing.
    ''' </summary>
    Public Sub New(ByRef pTPProject As sTPProject)
        MyClass.New()

        mTPProject = pTPProject
        MyInit()
    End Sub
#End Region

#Region " MyClass Sub New and Finalize "

    ''' <summary>
    ''' Project whose stages, workstreams and partners feed both the on-screen grid and the Excel
    ''' export; only the constructor taking a project sets it.
    ''' </summary>
    Friend mTPProject As sTPProject


    ''' <summary>
    ''' Leaves mTPProject unset and builds no grid; only the overload taking a project goes on to
    ''' call MyInit.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Builds the whole report once inside mPanel, with layout suspended on both the control and
    ''' the panel until the end. Widths are chosen so the blocks line up: the three row headers step
    ''' 174+124+74=372 pixels, which is where the stage headings begin, and three 100-pixel cells
    ''' per stage step 3×99=297, the same step as one 298-wide stage heading. Each label advances
    ''' its cursor by its width minus one, so neighbouring borders overlap into a single line.
    ''' </summary>
    Public Overloads Sub MyInit()

        SuspendLayout()

        Dim bSkillsets As Boolean
        Dim pProjectPartner As sProjectPartner
        Dim pProjectPartners As sProjectPartner()
        Dim pStage As sStage
        Dim pLabel As Label
        ' Row cursor: the partner table starts at y=72, below the two heading rows at y=24 and
        ' y=48.
        Dim pPointRow As New Point(0, 72)
        ' Column cursor: the headings start at x=372, to the right of the three row-header
        ' columns.
        Dim pPointCol As New Point(372, 24)
        Dim I As Int32

        pFont = New Font(mLblStageName.Font, FontStyle.Regular)
        mPanel = New Panel
        mPanel.SuspendLayout()

        mPanel.Location = New Point(0, 24)
        mLblStageDate.Visible = False
        mLblStageName.Visible = False
        ' bSkillsets decides whether partner rows are drawn; it turns false when the project has
        ' no workstreams, even if partners exist.
        bSkillsets = True

        'Xtreme table exception handler routine.
        If mTPProject.Stages.Stages Is Nothing OrElse mTPProject.Stages.Stages.Length = 0 Then
            ' With no stages there is nothing to lay out, so the method leaves after the message
            ' without adding mPanel to the control.
            MsgBox("There are no Stages.  This report cannot be created.")
            ResumeLayout(False)
            Exit Sub
        End If

        If mTPProject.Workstreams.Workstreams Is Nothing OrElse mTPProject.Workstreams.Workstreams.Length = 0 Then
            bSkillsets = False
        End If

        pLabel = New Label

        'Create and position the column headings.

        For Each pStage In mTPProject.Stages.Stages
            pLabel = New Label

            pLabel.Font = pFont
            pLabel.TextAlign = ContentAlignment.MiddleCenter
            pLabel.Text = pStage.Name
            pLabel.Width = 298
            ' UseMnemonic is off so an ampersand in a stage name prints instead of becoming an
            ' access-key underline.
            pLabel.UseMnemonic = False
            pLabel.Height = 25
            pLabel.Location = pPointCol
            pLabel.BorderStyle = BorderStyle.FixedSingle
            ' A stage heading is 298 wide but advances 297, so with two stages the headings sit at
            ' x=372 and x=669 and Totals at x=966.
            pPointCol.X += pLabel.Width - 1
            mPanel.Controls.Add(pLabel)
        Next

        pLabel = New Label
        pLabel.Font = pFont
        pLabel.TextAlign = ContentAlignment.BottomCenter
        pLabel.Text = "Totals"
        pLabel.Width = 373
        ' Height 49 spans both heading rows, y=24 to 73, because the totals block has no date
        ' line.
        pLabel.Height = 49
        pLabel.Location = pPointCol
        pLabel.BorderStyle = BorderStyle.FixedSingle
        pPointCol.X += pLabel.Width - 1
        mPanel.Controls.Add(pLabel)

        ' The cursor has already moved past Totals, so one more Totals width is added; with two
        ' stages the panel width is 966+372+373=1711 pixels.
        mPanel.Width = pPointCol.X + pLabel.Width
        'End Column heading

        pPointCol.Y += 24
        ' The date row at y=48 restarts at x=372 so each range sits under its stage name.
        pPointCol.X = 372

        For Each pStage In mTPProject.Stages.Stages
            pLabel = New Label

            pLabel.Font = New Font("Verdana", 7, FontStyle.Regular, GraphicsUnit.Point, 0)
            pLabel.TextAlign = ContentAlignment.MiddleCenter
            ' Each stage's start and end dates are shown in short month/day/year form, joined by a
            ' dash.
            pLabel.Text = pStage.StartDate.ToString("M/d/yy") & " - " & pStage.EndDate.ToString("M/d/yy")
            pLabel.Width = 298
            pLabel.Height = 25
            pLabel.Location = pPointCol
            pLabel.BorderStyle = BorderStyle.FixedSingle
            pPointCol.X += pLabel.Width - 1
            mPanel.Controls.Add(pLabel)
        Next

        pLabel = New Label
        pLabel.Font = pFont
        pLabel.TextAlign = ContentAlignment.BottomCenter
        pLabel.Text = "Dur"
        pLabel.Width = 100
        pLabel.Height = 25
        ' Dur lands at the same x as the Totals heading, inside the lower half of that taller
        ' label.
        pLabel.Location = pPointCol
        pLabel.BorderStyle = BorderStyle.FixedSingle
        pPointCol.X += pLabel.Width
        mPanel.Controls.Add(pLabel)
        pPointCol.Y += pLabel.Height

        pLabel = New Label : pLabel.Font = pFont : pLabel.TextAlign = ContentAlignment.MiddleCenter : pLabel.Text = "Project Partner" : pLabel.Width = 175
        pLabel.BackColor = Color.LightSteelBlue
        pLabel.Height = 25 : pLabel.Location = pPointRow
        pLabel.BorderStyle = BorderStyle.FixedSingle
        ' The three header cells step 174, 124 and 74, ending at x=372 where the stage columns
        ' start.
        pPointRow.X += pLabel.Width - 1 : mPanel.Controls.Add(pLabel)

        pLabel = New Label : pLabel.Font = pFont : pLabel.TextAlign = ContentAlignment.MiddleCenter : pLabel.Text = "Eq Skill Set" : pLabel.Width = 125
        pLabel.BackColor = Color.LightSteelBlue
        pLabel.Height = 25 : pLabel.Location = pPointRow
        pLabel.BorderStyle = BorderStyle.FixedSingle
        pPointRow.X += pLabel.Width - 1 : mPanel.Controls.Add(pLabel)

        pLabel = New Label : pLabel.Font = pFont : pLabel.TextAlign = ContentAlignment.MiddleCenter : pLabel.Text = "Rate" : pLabel.Width = 75
        pLabel.BackColor = Color.LightSteelBlue
        pLabel.Height = 25 : pLabel.Location = pPointRow
        pLabel.BorderStyle = BorderStyle.FixedSingle
        pPointRow.X += pLabel.Width - 1 : mPanel.Controls.Add(pLabel)

        '' Actual Data Entry
        For Each pStage In mTPProject.Stages.Stages

            ' Each stage gets three 100-wide sub-columns that together step 297, matching one
            ' stage heading above.
            pLabel = New Label : pLabel.Font = pFont : pLabel.TextAlign = ContentAlignment.MiddleCenter : pLabel.Text = "%" : pLabel.Width = 100
            pLabel.Height = 25 : pLabel.BackColor = Color.LightSteelBlue : pLabel.Location = pPointRow
            pLabel.BorderStyle = BorderStyle.FixedSingle
            pPointRow.X += pLabel.Width - 1 : mPanel.Controls.Add(pLabel)

            pLabel = New Label : pLabel.Font = pFont : pLabel.TextAlign = ContentAlignment.MiddleCenter : pLabel.Text = "ESS Hours" : pLabel.Width = 100
            pLabel.Height = 25 : pLabel.BackColor = Color.LightSteelBlue : pLabel.Location = pPointRow
            pLabel.BorderStyle = BorderStyle.FixedSingle
            pPointRow.X += pLabel.Width - 1 : mPanel.Controls.Add(pLabel)

            pLabel = New Label : pLabel.Font = pFont : pLabel.TextAlign = ContentAlignment.MiddleCenter : pLabel.Text = "PP Hours" : pLabel.Width = 100
            pLabel.Height = 25 : pLabel.BackColor = Color.LightSteelBlue : pLabel.Location = pPointRow
            pLabel.BorderStyle = BorderStyle.FixedSingle
            pPointRow.X += pLabel.Width - 1 : mPanel.Controls.Add(pLabel)

        Next

        pLabel = New Label : pLabel.Font = pFont : pLabel.TextAlign = ContentAlignment.MiddleCenter : pLabel.Text = "Dur" : pLabel.Width = 100
        pLabel.Height = 25 : pLabel.BackColor = Color.LightSteelBlue : pLabel.Location = pPointRow
        pLabel.BorderStyle = BorderStyle.FixedSingle
        pPointRow.X += pLabel.Width - 1 : mPanel.Controls.Add(pLabel)

        pLabel = New Label : pLabel.Font = pFont : pLabel.TextAlign = ContentAlignment.MiddleCenter : pLabel.Text = "Hours" : pLabel.Width = 100
        pLabel.Height = 25 : pLabel.BackColor = Color.LightSteelBlue : pLabel.Location = pPointRow
        pLabel.BorderStyle = BorderStyle.FixedSingle
        pPointRow.X += pLabel.Width - 1 : mPanel.Controls.Add(pLabel)

        ' Dur, Hours and Cost step 99+99+174=372, matching the step of the 373-wide Totals
        ' heading.
        pLabel = New Label : pLabel.Font = pFont : pLabel.TextAlign = ContentAlignment.MiddleCenter : pLabel.Text = "Cost" : pLabel.Width = 175
        pLabel.Height = 25 : pLabel.Location = pPointRow : pLabel.BackColor = Color.LightSteelBlue
        pLabel.BorderStyle = BorderStyle.FixedSingle
        pPointRow.X += pLabel.Width - 1 : mPanel.Controls.Add(pLabel)

        ' Rows advance by 24 so each row's top border overlaps the previous row's bottom border.
        pPointRow.Y += pLabel.Height - 1
        pPointRow.X = 0

        'BEGIN

        pProjectPartners = Nothing
        If bSkillsets Then
            pProjectPartners = mTPProject.ProjectPartners.mProjectPartners
        End If
        ' Partners are listed only when workstreams exist and the partner array is set; otherwise
        ' a single placeholder row is drawn.
        If bSkillsets = False Or pProjectPartners Is Nothing Then
            ' The 373-wide placeholder covers all three row-header columns.
            pLabel = New Label : pLabel.Font = New Font(pFont, FontStyle.Italic) : pLabel.TextAlign = ContentAlignment.MiddleLeft : pLabel.Text = "None" : pLabel.Width = 373
            pLabel.Height = 25 : pLabel.Location = pPointRow
            pLabel.BorderStyle = BorderStyle.FixedSingle
            pPointRow.X += pLabel.Width - 1 : mPanel.Controls.Add(pLabel)

            For Each pStage In mTPProject.Stages.Stages
                pLabel = New Label : pLabel.Font = pFont : pLabel.TextAlign = ContentAlignment.MiddleRight
                ' One gray zero-currency cell per stage, 298 wide so it fills that stage's three
                ' sub-columns.
                pLabel.Text = Format(0, "C") : pLabel.Width = 298 : pLabel.BackColor = Color.Gray
                pLabel.Height = 25 : pLabel.Location = pPointRow
                pLabel.BorderStyle = BorderStyle.FixedSingle
                pPointRow.X += pLabel.Width - 1 : mPanel.Controls.Add(pLabel)
            Next

            ' Three blank cells close the placeholder row under the totals block.
            pLabel = New Label : pLabel.Font = pFont : pLabel.TextAlign = ContentAlignment.MiddleCenter : pLabel.Text = "" : pLabel.Width = 100
            pLabel.Height = 25 : pLabel.Location = pPointRow : pLabel.BackColor = Color.White
            pLabel.BorderStyle = BorderStyle.FixedSingle
            pPointRow.X += pLabel.Width - 1 : mPanel.Controls.Add(pLabel)

            pLabel = New Label : pLabel.Font = pFont : pLabel.TextAlign = ContentAlignment.MiddleCenter : pLabel.Text = "" : pLabel.Width = 100
            pLabel.Height = 25 : pLabel.Location = pPointRow : pLabel.BackColor = Color.White
            pLabel.BorderStyle = BorderStyle.FixedSingle
            pPointRow.X += pLabel.Width - 1 : mPanel.Controls.Add(pLabel)

            pLabel = New Label : pLabel.Font = pFont : pLabel.TextAlign = ContentAlignment.MiddleCenter : pLabel.Text = "" : pLabel.Width = 100
            pLabel.Height = 25 : pLabel.Location = pPointRow : pLabel.BackColor = Color.White
            pLabel.BorderStyle = BorderStyle.FixedSingle
            pPointRow.X += pLabel.Width - 1 : mPanel.Controls.Add(pLabel)

            pPointRow.Y += pLabel.Height - 1
            pPointRow.X = 0
        Else
            For Each pProjectPartner In pProjectPartners
                ' UseMnemonic is off here too so ampersands in partner names print literally.
                pLabel = New Label : pLabel.Font = pFont : pLabel.TextAlign = ContentAlignment.MiddleLeft : pLabel.Text = pProjectPartner.Name : pLabel.UseMnemonic = False : pLabel.Width = 175
                pLabel.Height = 25 : pLabel.Location = pPointRow : pLabel.BackColor = Color.White
                pLabel.BorderStyle = BorderStyle.FixedSingle
                pPointRow.X += pLabel.Width - 1 : mPanel.Controls.Add(pLabel)

                pLabel = New Label : pLabel.Font = pFont : pLabel.TextAlign = ContentAlignment.MiddleLeft : pLabel.Text = pProjectPartner.mSkillset.Name : pLabel.Width = 125
                pLabel.Height = 25 : pLabel.Location = pPointRow : pLabel.BackColor = Color.White
                pLabel.BorderStyle = BorderStyle.FixedSingle
                pPointRow.X += pLabel.Width - 1 : mPanel.Controls.Add(pLabel)

                pLabel = New Label : pLabel.Font = pFont : pLabel.TextAlign = ContentAlignment.MiddleRight : pLabel.Text = Format(pProjectPartner.mRate, "C") : pLabel.Width = 75
                pLabel.Height = 25 : pLabel.Location = pPointRow : pLabel.BackColor = Color.White
                pLabel.BorderStyle = BorderStyle.FixedSingle
                pPointRow.X += pLabel.Width - 1 : mPanel.Controls.Add(pLabel)

                For Each pStage In mTPProject.Stages.Stages

                    pLabel = New Label : pLabel.Font = pFont : pLabel.TextAlign = ContentAlignment.MiddleRight
                    ' Looks up the partner's entry for this stage by ID; Percent is multiplied by
                    ' 100 and shown to one decimal, so 0.25 reads 25.0%.
                    pLabel.Text = FormatNumber(pProjectPartner.GetProjectPartnerStageByID(pStage.ID).Percent * 100, 1) & "%" : pLabel.Width = 100
                    pLabel.Height = 25 : pLabel.BackColor = Color.White
                    pLabel.Location = pPointRow
                    pLabel.BorderStyle = BorderStyle.FixedSingle
                    pPointRow.X += pLabel.Width - 1 : mPanel.Controls.Add(pLabel)

                    pLabel = New Label : pLabel.Font = pFont : pLabel.TextAlign = ContentAlignment.MiddleRight
                    ' ESS Hours comes from the partner's skill set for this stage, while PP Hours
                    ' comes from the partner itself.
                    pLabel.Text = FormatNumber(pProjectPartner.mSkillset.Hours(pStage), 1) : pLabel.Width = 100
                    pLabel.Height = 25 : pLabel.BackColor = Color.White
                    pLabel.Location = pPointRow
                    pLabel.BorderStyle = BorderStyle.FixedSingle
                    pPointRow.X += pLabel.Width - 1 : mPanel.Controls.Add(pLabel)

                    pLabel = New Label : pLabel.Font = pFont : pLabel.TextAlign = ContentAlignment.MiddleRight
                    pLabel.Text = FormatNumber(pProjectPartner.Hours(pStage), 1) : pLabel.Width = 100
                    pLabel.Height = 25 : pLabel.BackColor = Color.White
                    pLabel.Location = pPointRow
                    pLabel.BorderStyle = BorderStyle.FixedSingle
                    pPointRow.X += pLabel.Width - 1 : mPanel.Controls.Add(pLabel)

                Next

                ' Option Strict Off lets the results of DurationInWeeks and Hours be assigned to
                ' Text without an explicit conversion.
                pLabel = New Label : pLabel.Font = pFont : pLabel.TextAlign = ContentAlignment.MiddleCenter : pLabel.Text = pProjectPartner.DurationInWeeks() : pLabel.Width = 100
                pLabel.Height = 25 : pLabel.Location = pPointRow
                pLabel.BorderStyle = BorderStyle.FixedSingle
                pLabel.BackColor = Color.White
                pPointRow.X += pLabel.Width - 1 : mPanel.Controls.Add(pLabel)

                pLabel = New Label : pLabel.Font = pFont : pLabel.TextAlign = ContentAlignment.MiddleCenter : pLabel.Text = pProjectPartner.Hours() : pLabel.Width = 100
                pLabel.Height = 25 : pLabel.Location = pPointRow
                pLabel.BorderStyle = BorderStyle.FixedSingle
                pLabel.BackColor = Color.White
                pPointRow.X += pLabel.Width - 1 : mPanel.Controls.Add(pLabel)

                pLabel = New Label : pLabel.Font = pFont : pLabel.TextAlign = ContentAlignment.MiddleRight : pLabel.Text = Format(pProjectPartner.Cost(), "C") : pLabel.Width = 175
                pLabel.Height = 25 : pLabel.Location = pPointRow : pLabel.BackColor = Color.White
                pLabel.BorderStyle = BorderStyle.FixedSingle
                pPointRow.X += pLabel.Width - 1 : mPanel.Controls.Add(pLabel)

                ' Starts the next partner row 24 pixels lower at the left edge.
                pPointRow.Y += pLabel.Height - 1
                pPointRow.X = 0

            Next
        End If

        'Total Row
        'This routine is a mess.  I'm sure there is more modular way to do this.

        pLabel = New Label
        pLabel.Font = pFont
        pLabel.TextAlign = ContentAlignment.MiddleCenter
        ' The totals row leaves every per-stage cell blank and fills only Dur, Hours and Cost.
        pLabel.Text = "Totals"
        pLabel.Width = 373
        pLabel.Height = 25
        pLabel.Location = pPointRow
        pLabel.BorderStyle = BorderStyle.FixedSingle
        pPointRow.X += pLabel.Width - 1
        mPanel.Controls.Add(pLabel)

        For Each pStage In mTPProject.Stages.Stages
            pLabel = New Label
            pLabel.Font = pFont
            pLabel.TextAlign = ContentAlignment.MiddleRight
            pLabel.Text = ""
            pLabel.Width = 100
            pLabel.Height = 25
            pLabel.BackColor = Color.White
            pLabel.Location = pPointRow
            pLabel.BorderStyle = BorderStyle.FixedSingle
            pPointRow.X += pLabel.Width - 1
            mPanel.Controls.Add(pLabel)

            pLabel = New Label
            pLabel.Font = pFont
            pLabel.TextAlign = ContentAlignment.MiddleRight
            pLabel.Text = ""
            pLabel.Width = 100
            pLabel.Height = 25
            pLabel.BackColor = Color.White
            pLabel.Location = pPointRow
            pLabel.BorderStyle = BorderStyle.FixedSingle
            pPointRow.X += pLabel.Width - 1
            mPanel.Controls.Add(pLabel)

            pLabel = New Label
            pLabel.Font = pFont
            pLabel.TextAlign = ContentAlignment.MiddleRight
            pLabel.Text = ""
            pLabel.Width = 100
            pLabel.Height = 25
            pLabel.BackColor = Color.White
            pLabel.Location = pPointRow
            pLabel.BorderStyle = BorderStyle.FixedSingle
            pPointRow.X += pLabel.Width - 1
            mPanel.Controls.Add(pLabel)
        Next

        pLabel = New Label
        pLabel.Font = pFont
        pLabel.TextAlign = ContentAlignment.MiddleCenter
        ' Overall duration comes from the stage collection rather than from the partners'
        ' durations.
        pLabel.Text = mTPProject.Stages.Duration()
        pLabel.Width = 100
        pLabel.Height = 25
        pLabel.Location = pPointRow
        pLabel.BorderStyle = BorderStyle.FixedSingle
        pLabel.BackColor = Color.White
        pPointRow.X += pLabel.Width - 1
        mPanel.Controls.Add(pLabel)

        pLabel = New Label
        pLabel.Font = pFont
        pLabel.TextAlign = ContentAlignment.MiddleCenter
        ' Hours and cost totals come from the partner collection as a whole and are drawn even
        ' when the placeholder row was shown.
        pLabel.Text = mTPProject.ProjectPartners.Hours()
        pLabel.Width = 100
        pLabel.Height = 25
        pLabel.Location = pPointRow
        pLabel.BorderStyle = BorderStyle.FixedSingle
        pLabel.BackColor = Color.White
        pPointRow.X += pLabel.Width - 1
        mPanel.Controls.Add(pLabel)

        pLabel = New Label
        pLabel.Font = pFont
        pLabel.TextAlign = ContentAlignment.MiddleRight
        pLabel.Text = Format(mTPProject.ProjectPartners.Cost(), "C")
        pLabel.Width = 175
        pLabel.Height = 25
        pLabel.Location = pPointRow
        pLabel.BackColor = Color.White
        pLabel.BorderStyle = BorderStyle.FixedSingle
        pPointRow.X += pLabel.Width - 1
        mPanel.Controls.Add(pLabel)


        'Total Rows

        pPointRow.Y += pLabel.Height - 1
        pPointRow.X = 0

        ' Leaves 100 pixels of spare height below the last row.
        mPanel.Height = pPointRow.Y + 100

        ' AutoScroll lets the wide grid scroll inside the control.
        Me.AutoScroll = True
        Me.Controls.Add(mPanel)

        ' Must run after the panel's width and height are final, because the control is sized from
        ' them.
        PositionControls()

        ' Layout resumes only once all labels are in place, so the grid is laid out a single time.
        mPanel.ResumeLayout(False)

        ResumeLayout(False)

    End Sub

#End Region

    ''' <summary>
    ''' Pins the panel to the top-left and makes the control 50 pixels larger than the panel in each
    ''' direction. It then asks any ccWorkProductSSRow placed directly in this control to position
    ''' itself; labels inside mPanel are not visited.
    ''' </summary>
    Private Sub PositionControls()
        Dim pUserControl As Control
        Dim pccWorkProductSSRow As ccWorkProductSSRow

        mPanel.Location = New Point(0, 0)
        Me.Size = New Size(mPanel.Width + 50, mPanel.Height + 50)

        For Each pUserControl In Me.Controls
            If TypeOf pUserControl Is ccWorkProductSSRow Then
                pccWorkProductSSRow = CType(pUserControl, ccWorkProductSSRow)
                pccWorkProductSSRow.PositionControls()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Add, Delete and RefreshBox only satisfy ITPFrameBox and do nothing for this report.
    ''' </summary>
    Public Overloads Sub Add() Implements ITPFrameBox.Add
    End Sub

    Public Overloads Sub Delete() Implements ITPFrameBox.Delete
    End Sub

    Public Overloads Sub RefreshBox() Implements ITPFrameBox.RefreshBox
    End Sub

#Region " Export to Excel "

    ''' <summary>
    ''' Starts Excel through late-bound COM, adds a workbook and passes it to WriteReport; Excel is
    ''' shown only after writing ends. Any failure, including Excel being absent, lands in the
    ''' Catch, which reports it and passes pExcel to sExport.QuitExcel; pExcel is still Nothing
    ''' there when CreateObject itself failed.
    ''' </summary>
    Private Sub mBtnReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBtnReport.Click
        Dim pExcel As Object = Nothing
        Try
            pExcel = CreateObject("Excel.Application")
            Dim pWorkbook As Object = pExcel.Workbooks.Add

            WriteReport(pWorkbook)

            Dim dnow As Date
            dnow = Now

            'Brings Excel to the top.
            pExcel.Visible = True
            ' Setting UserControl to True leaves Excel's lifetime to the user once this method
            ' returns.
            pExcel.UserControl = True

        Catch exp As Exception
            MsgBox("There was an exception: " & exp.Message & vbCrLf & vbCrLf & "You must have Microsoft Office installed in order to use this functionality.")
            sExport.QuitExcel(pExcel)
        End Try
    End Sub

    ''' <summary>
    ''' Receives the new workbook, whatever the parameter name says, and writes to its active sheet.
    ''' Cells takes the row first, so below pcol holds the row and prow the column. Headings fill
    ''' rows 2 to 5, each partner gets one row from row 6, and a totals row follows the last
    ''' partner.
    ''' </summary>
    Private Sub WriteReport(ByRef pExcel As Object)
        Dim pExcelWorkSheet As Object
        Dim pProjectPartner As sProjectPartner
        Dim pStage As sStage
        Dim pcol As Integer
        Dim prow As Integer


        pExcelWorkSheet = pExcel.ActiveSheet

        With pExcelWorkSheet
            .Cells(1, 1).Value = "Project Partners Summary by Stage"
            .Cells(5, 1).Value = "Project Partner"
            .Cells(5, 2).Value = "Equivalent Skill Set"
            .Cells(5, 3).Value = "Internal Rate Per Hour"
            .Cells(3, 1).Value = "Start Date"
            .Cells(4, 1).Value = "End Date"
        End With

        ' Used as the column index: stages begin in column 4, to the right of the three partner
        ' columns.
        prow = 4  'purposely off by one for After Add.
        ' Used as the row index: stage names go in row 2, start dates in row 3, end dates in row 4
        ' and sub-headings in row 5.
        pcol = 2 'leave the left side for labels.

        For Each pStage In mTPProject.Stages.Stages
            With pExcelWorkSheet
                .Cells(pcol, prow).Value = pStage.Name
                .Cells(pcol + 1, prow).Value = pStage.StartDate.ToString("MM-dd-yyyy")
                .Cells(pcol + 2, prow).Value = pStage.EndDate.ToString("MM-dd-yyyy")

                .Cells(pcol + 3, prow).Value = "%"
                .Cells(pcol + 3, prow + 1).Value = "Equivalent Skill Set Hours"
                .Cells(pcol + 3, prow + 2).Value = "Project Partner Hours"
            End With

            ' Each stage takes three columns; with two stages they fill columns 4–6 and 7–9, and
            ' the totals land in 10–12.
            prow = prow + 3
        Next

        'Totals Column Headings.
        With pExcelWorkSheet
            ' The Totals title sits in row 3, one row below the stage names.
            .Cells(pcol + 1, prow).Value = "Totals"
            .Cells(pcol + 3, prow).Value = "Duration"
            .Cells(pcol + 3, prow + 1).Value = "Hours"
            .Cells(pcol + 3, prow + 2).Value = "Cost"
        End With

        'Column/Stage counter
        pcol = pcol + 4
        ' From here pcol is the current partner row, starting at 6 under the row-5 headings, and
        ' prow restarts at column 1.
        prow = 1

        ' A Nothing partner array is replaced by an empty one so the loop is skipped. Unlike the
        ' on-screen grid, partners are written whether or not the project has workstreams.
        For Each pProjectPartner In If(mTPProject.ProjectPartners.mProjectPartners, New sProjectPartner() {})
            With pExcelWorkSheet
                .Cells(pcol, prow).Value = pProjectPartner.Name
                .Cells(pcol, prow + 1).Value = pProjectPartner.mSkillset.Name
                .Cells(pcol, prow + 2).Value = Format(pProjectPartner.mRate, "C")
            End With

            ' Skips past the name, skill set and rate columns to column 4.
            prow = prow + 3
            For Each pStage In mTPProject.Stages.Stages
                With pExcelWorkSheet
                    .Cells(pcol, prow).Value = FormatNumber(pProjectPartner.GetProjectPartnerStageByID(pStage.ID).Percent * 100, 1) & "%"
                    .Cells(pcol, prow + 1).Value = FormatNumber(pProjectPartner.mSkillset.Hours(pStage), 1)
                    .Cells(pcol, prow + 2).Value = FormatNumber(pProjectPartner.Hours(pStage), 1)
                    prow = prow + 3
                End With
            Next

            With pExcelWorkSheet
                ' Duration, hours and cost fall in the same three columns as the totals headings,
                ' because prow has moved three columns per stage.
                .Cells(pcol, prow).Value = pProjectPartner.DurationInWeeks()
                .Cells(pcol, prow + 1).Value = pProjectPartner.Hours()
                .Cells(pcol, prow + 2).Value = Format(pProjectPartner.Cost(), "C")
            End With

            ' Moves to the next partner row and back to column 1.
            pcol = pcol + 1
            prow = 1
        Next

        'Totals Row
        With pExcelWorkSheet
            ' With no partners the totals row is row 6.
            .Cells(pcol, prow).Value = "Totals"
            'stage % columns left empty in the Total Row.
            prow = prow + 3
            ' This loop only moves the column, three per stage, to reach the totals columns used
            ' in the headings.
            For Each pStage In mTPProject.Stages.Stages
                prow = prow + 3
            Next

            .Cells(pcol, prow).Value = mTPProject.Stages.Duration()
            .Cells(pcol, prow + 1).Value = mTPProject.ProjectPartners.Hours()
            .Cells(pcol, prow + 2).Value = Format(mTPProject.ProjectPartners.Cost(), "C")
        End With
    End Sub

#End Region

End Class
