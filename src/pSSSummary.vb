''' <summary>
''' Builds a weekly staffing summary for one program's skill sets, either as a grid of fixed-size
''' labels inside mPanel or as rows on an Excel worksheet. LoadProgram must run before DrawReport or
''' the export, because it stores the program and the label font that both reports and the label
''' factories read. DrawReport and WriteReport walk the same Monday-based weeks from the program's
''' start date to its end date. Each groups skill sets under every type that reports having skill
''' sets, and fills two parallel Double arrays: one holds per-type subtotals and the other holds
''' grand totals. The export button starts Excel through late-bound COM and passes the new workbook
''' to WriteReport.
''' </summary>
Public Class pSSSummary
    Inherits System.Windows.Forms.UserControl
    Implements ITPPanel

    ''' <summary>
    ''' Source of the name, dates and skill sets for both reports; only LoadProgram assigns it, so
    ''' both reports fail on a null reference if LoadProgram was never called.
    ''' </summary>
    Friend mProgram As sTPProgram
    Friend mPoint As Point
    ''' <summary>
    ''' Copied from mLblNormal at load time; every label made by GetLabel and GetLabelLong uses it,
    ''' and the bold variant is derived from it.
    ''' </summary>
    Friend mFont As Font
    ''' <summary>
    ''' Created only the first time a week exceeds capacity, then reused by later over-capacity
    ''' cells and later redraws, so one bold font serves them all.
    ''' </summary>
    Private mBoldFont As Font

    ''' <summary>
    ''' Only stores state and draws nothing; DrawReport must be called afterwards to render the
    ''' grid.
    ''' </summary>
    Public Sub LoadProgram(ByRef pProgram As sTPProgram)
        mProgram = pProgram
        mFont = mLblNormal.Font
    End Sub

    Public Sub Unload()
        ' Disposing a control removes it from its parent's Controls collection, so counting down
        ' keeps the remaining indexes valid; a forward loop would skip every other control.
        For i As Integer = mPanel.Controls.Count - 1 To 0 Step -1
            mPanel.Controls(i).Dispose()
        Next
    End Sub

    Public Sub Close() Implements ITPPanel.Close

    End Sub

    Public Sub Display() Implements ITPPanel.Display

    End Sub

    Public Event OpenPanel As ITPPanel.OpenPanelEventHandler Implements ITPPanel.OpenPanel

    ''' <summary>
    ''' Long arguments are narrowed to Integer on assignment, so a value beyond the Integer range
    ''' would throw rather than clamp.
    ''' </summary>
    Public Sub AutoSize(ByVal pWid As Long, ByVal pHeight As Long) Implements ITPPanel.AutoSize
        Me.Height = pHeight
        Me.Width = pWid
    End Sub

    ''' <summary>
    ''' Standard 100 by 26 grid cell. AutoSize is off, so the cell keeps that size whatever its
    ''' text, which keeps the X-cursor arithmetic in DrawReport aligned. UseMnemonic is off, so an
    ''' ampersand in a name is shown as text instead of becoming an access key.
    ''' </summary>
    Public Function GetLabel(ByVal pText As String) As System.Windows.Forms.Label
        Dim lLabel As Label

        lLabel = New Label
        lLabel.Font = mFont
        lLabel.TextAlign = ContentAlignment.MiddleCenter
        lLabel.BackColor = Color.Wheat
        lLabel.Text = pText
        lLabel.UseMnemonic = False
        lLabel.Width = 100
        lLabel.AutoSize = False
        lLabel.Height = 26
        lLabel.BorderStyle = BorderStyle.FixedSingle

        Return lLabel

    End Function

    ''' <summary>
    ''' Same cell at double width; DrawReport uses it only for the first column of each row, so the
    ''' Rate column always starts at X = 200.
    ''' </summary>
    Public Function GetLabelLong(ByVal pText As String) As System.Windows.Forms.Label
        Dim lLabel As Label

        lLabel = New Label
        lLabel.Font = mFont
        lLabel.TextAlign = ContentAlignment.MiddleCenter
        lLabel.BackColor = Color.Wheat
        lLabel.Text = pText
        lLabel.UseMnemonic = False
        lLabel.Width = 200
        lLabel.AutoSize = False
        lLabel.Height = 26
        lLabel.BorderStyle = BorderStyle.FixedSingle

        Return lLabel

    End Function

    ''' <summary>
    ''' Rebuilds the whole grid from mProgram: two header rows, then a coloured band, the skill rows
    ''' and a white subtotal row for each type, then a Total row. Columns are Name, Rate, OH %,
    ''' Capacity, one FTE column per week, Hours and Cost.
    ''' </summary>
    Public Sub DrawReport()
        Dim lStart As Date
        Dim lFin As Date
        Dim lWeek As Date
        Dim lWeekEnd As Date
        Dim lI As Integer
        Dim lSkill As sSkillset
        Dim lFont As Font
        Dim lLabel As Label
        Dim lLoc As Point
        Dim lWeekly() As Double
        Dim lT As Double
        Dim lTotals() As Double
        Dim lCol As Integer
        Dim lRow As Integer
        Dim lType As sSSType
        Dim lStartWeek As Date


        ' Layout is suspended while the labels are added, so the panel does not lay itself out
        ' again after each Controls.Add.
        Me.SuspendLayout()
        ' Clears the previous grid first, so calling DrawReport again replaces the report instead
        ' of stacking a second copy on top.
        Unload()

        ' Drawing cursor: X advances by each label's width, and every row ends by adding the label
        ' height to Y and resetting X to 0.
        lLoc = New Point(0, 0)

        lFont = New Font(mLblNormal.Font, FontStyle.Regular)
        lI = 0
        ' The designer labels are hidden; they only supply fonts to mFont and lFont.
        mLblNormal.Visible = False
        mLblHeader.Visible = False

        mLblProgram.Text = mProgram.mName

        lStart = mProgram.StartDate
        lFin = mProgram.EndDate

        ' Moves back to the Monday on or before the start date: (DayOfWeek + 6) Mod 7 maps Monday
        ' to 0 and Sunday to 6. For example, a Wednesday (3) gives 2, so the week starts two days
        ' earlier.
        lStartWeek = DateAdd(DateInterval.Day, -((lStart.DayOfWeek + 6) Mod 7), lStart)

        lWeek = lStartWeek
        lWeekEnd = DateAdd(DateInterval.WeekOfYear, 1, lWeek)

        'Make Column header
        lLabel = GetLabelLong("Week Starting")
        lLabel.Location = lLoc
        lLoc.X += lLabel.Width
        mPanel.Controls.Add(lLabel)

        lLabel = GetLabel(" ")
        lLabel.Location = lLoc
        lLoc.X += lLabel.Width
        mPanel.Controls.Add(lLabel)

        lLabel = GetLabel(" ")
        lLabel.Location = lLoc
        lLoc.X += lLabel.Width
        mPanel.Controls.Add(lLabel)

        lLabel = GetLabel(" ")
        lLabel.Location = lLoc
        lLoc.X += lLabel.Width
        mPanel.Controls.Add(lLabel)

        lI = 0
        lWeek = lStartWeek
        lWeekEnd = DateAdd(DateInterval.WeekOfYear, 1, lWeek)
        ' A column is made for every Monday on or before the end date. A program running from a
        ' Wednesday to the Tuesday 13 days later starts at the Monday 2 days earlier and gets
        ' columns for days -2, 5 and 12; day 19 is past the end, so there are 3 weeks.
        While lWeek <= lFin


            lLabel = GetLabel(lWeek.ToShortDateString)
            lLabel.Location = lLoc
            lLoc.X += lLabel.Width
            mPanel.Controls.Add(lLabel)
            lI += 1
            lWeek = lWeekEnd
            lWeekEnd = DateAdd(DateInterval.WeekOfYear, 1, lWeek)
        End While

        ' All labels are 26 high, so the last label's height is a safe row height even when the
        ' week loop added no labels.
        lLoc.Y += lLabel.Height
        lLoc.X = 0

        lLabel = GetLabelLong("Skill Set")
        lLabel.Location = lLoc
        lLoc.X += lLabel.Width
        mPanel.Controls.Add(lLabel)

        lLabel = GetLabel("Rate")
        lLabel.Location = lLoc
        lLoc.X += lLabel.Width
        mPanel.Controls.Add(lLabel)

        lLabel = GetLabel("OH %")
        lLabel.Location = lLoc
        lLoc.X += lLabel.Width
        mPanel.Controls.Add(lLabel)

        lLabel = GetLabel("Capacity")
        lLabel.Location = lLoc
        lLoc.X += lLabel.Width
        mPanel.Controls.Add(lLabel)

        ' lI is recounted here because the arrays sized just after this loop take their length
        ' from it: weeks fill indexes 0 to lI-1, Hours goes to lI and Cost to lI+1.
        lI = 0
        lWeek = lStartWeek
        lWeekEnd = DateAdd(DateInterval.WeekOfYear, 1, lWeek)
        While lWeek <= lFin
            lLabel = GetLabel("FTE")
            lLabel.Location = lLoc
            lLoc.X += lLabel.Width
            mPanel.Controls.Add(lLabel)
            lI += 1
            lWeek = lWeekEnd
            lWeekEnd = DateAdd(DateInterval.WeekOfYear, 1, lWeek)
        End While

        'Totals array to track hours by skill and week
        ReDim lWeekly(0 To lI + 2)
        'Totals array to track hours by week
        ReDim lTotals(0 To lI + 2)

        lLabel = GetLabel("Hours")
        lLabel.Location = lLoc
        lLoc.X += lLabel.Width
        mPanel.Controls.Add(lLabel)

        lLabel = GetLabel("Cost")
        lLabel.Location = lLoc
        lLoc.X += lLabel.Width
        mPanel.Controls.Add(lLabel)

        lLoc.Y += lLabel.Height
        lLoc.X = 0

        ' With no skill set collection, the grid is just the two header rows plus one "No Skill
        ' Sets" cell, and no totals are drawn.
        If mProgram.mSkillSets.Skillsets Is Nothing Then
            lLabel = GetLabelLong("No Skill Sets")
            lLabel.Location = lLoc
            lLabel.BackColor = Color.Wheat
            lLoc.X += lLabel.Width
            mPanel.Controls.Add(lLabel)
        Else

            ' Types are visited in their collection order, and only those reporting HasSkillsets
            ' get a band, skill rows and a subtotal row.
            For Each lType In mProgram.mSkillSets.mSSTypes.mTypes
                If lType.HasSkillsets Then
                    ' In the band row, lCol only counts cells; it is reset before each skill row,
                    ' where it becomes the array index.
                    lCol = 0
                    lLabel = GetLabelLong(lType.Name)
                    lLabel.Location = lLoc
                    ' The band colours every column from the name through Cost, so each type's
                    ' block is visibly separated across the full width.
                    lLabel.BackColor = Color.Tomato
                    lLoc.X += lLabel.Width
                    mPanel.Controls.Add(lLabel)

                    lLabel = GetLabel(" ")
                    lLabel.Location = lLoc
                    lLabel.BackColor = Color.Tomato
                    lLoc.X += lLabel.Width
                    mPanel.Controls.Add(lLabel)

                    lLabel = GetLabel(" ")
                    lLabel.Location = lLoc
                    lLabel.BackColor = Color.Tomato
                    lLoc.X += lLabel.Width
                    mPanel.Controls.Add(lLabel)

                    lLabel = GetLabel(" ")
                    lLabel.Location = lLoc
                    lLabel.BackColor = Color.Tomato
                    lLoc.X += lLabel.Width
                    mPanel.Controls.Add(lLabel)

                    lWeek = lStartWeek
                    lWeekEnd = DateAdd(DateInterval.WeekOfYear, 1, lWeek)
                    While lWeek <= lFin
                        lLabel = GetLabel(" ")
                        lLabel.Location = lLoc
                        lLabel.BackColor = Color.Tomato
                        lLoc.X += lLabel.Width
                        mPanel.Controls.Add(lLabel)
                        lCol += 1
                        lWeek = lWeekEnd
                        lWeekEnd = DateAdd(DateInterval.WeekOfYear, 1, lWeek)
                    End While

                    lLabel = GetLabel(" ")
                    lLabel.Location = lLoc
                    lLabel.BackColor = Color.Tomato
                    lLoc.X += lLabel.Width
                    mPanel.Controls.Add(lLabel)

                    lLabel = GetLabel(" ")
                    lLabel.Location = lLoc
                    lLabel.BackColor = Color.Tomato
                    lLoc.X += lLabel.Width
                    mPanel.Controls.Add(lLabel)

                    lLoc.Y += lLabel.Height
                    lLoc.X = 0

                    ' Every skill set is scanned for each type, and the Is test matches by
                    ' reference. A skill is drawn and totalled only under the exact type object it
                    ' holds, so a skill whose type is missing from mTypes, or lacks HasSkillsets,
                    ' appears nowhere.
                    For Each lSkill In mProgram.mSkillSets.Skillsets
                        lCol = 0
                        If lSkill.mType Is lType Then
                            lLabel = GetLabelLong(lSkill.Name)
                            lLabel.Location = lLoc
                            lLabel.BackColor = Color.Wheat
                            lLoc.X += lLabel.Width
                            mPanel.Controls.Add(lLabel)

                            lLabel = GetLabel(Format(lSkill.RatePerHour, "C"))
                            lLabel.Location = lLoc
                            lLabel.BackColor = Color.Wheat
                            lLoc.X += lLabel.Width
                            mPanel.Controls.Add(lLabel)

                            ' Overhead is held as a fraction and shown as a percentage with one
                            ' decimal, so 0.125 displays as 12.5.
                            lLabel = GetLabel(FormatNumber(lSkill.OverheadPercent * 100, 1))
                            lLabel.Location = lLoc
                            lLabel.BackColor = Color.Wheat
                            lLoc.X += lLabel.Width
                            mPanel.Controls.Add(lLabel)

                            lLabel = GetLabel(FormatNumber(lSkill.FTECapacity, 1))
                            lLabel.Location = lLoc
                            lLabel.BackColor = Color.Wheat
                            lLoc.X += lLabel.Width
                            mPanel.Controls.Add(lLabel)

                            lWeek = lStartWeek
                            lWeekEnd = DateAdd(DateInterval.WeekOfYear, 1, lWeek)
                            ' The week's last day is the Sunday before the next Monday, so
                            ' FTEEquiv receives a Monday-to-Sunday range with both ends included.
                            Dim lLastWeek As Date = DateAdd(DateInterval.DayOfYear, -1, lWeekEnd)

                            While lWeek <= lFin
                                lLastWeek = DateAdd(DateInterval.DayOfYear, -1, lWeekEnd)
                                lT = lSkill.FTEEquiv(lWeek, lLastWeek)
                                ' The same index feeds both arrays, so week lCol contributes to
                                ' this type's subtotal and to the grand total at once.
                                lWeekly(lCol) += lT
                                lTotals(lCol) += lT
                                lLabel = GetLabel(FormatNumber(lT, 1))
                                ' Only a strictly greater value is flagged: with a capacity of
                                ' 2.0, a week at 2.0 stays normal and a week at 2.1 turns red and
                                ' bold.
                                If lT > lSkill.FTECapacity Then
                                    lLabel.ForeColor = Color.Red
                                    If mBoldFont Is Nothing Then mBoldFont = New Font(mFont, FontStyle.Bold)
                                    lLabel.Font = mBoldFont
                                End If
                                lLabel.Location = lLoc
                                lLoc.X += lLabel.Width
                                mPanel.Controls.Add(lLabel)
                                lCol += 1
                                lWeek = lWeekEnd
                                lWeekEnd = DateAdd(DateInterval.WeekOfYear, 1, lWeek)
                            End While

                            ' After the week loop, lCol equals the number of weeks, so hours are
                            ' accumulated at index lI and cost at lI+1, matching the subtotal and
                            ' total rows.
                            lT = lSkill.Hours
                            lLabel = GetLabel(FormatNumber(lT, 1))
                            lLabel.Location = lLoc
                            lLabel.BackColor = Color.Wheat
                            lLoc.X += lLabel.Width
                            mPanel.Controls.Add(lLabel)
                            lWeekly(lCol) += lT
                            lTotals(lCol) += lT
                            lCol += 1

                            lT = lSkill.Cost
                            lLabel = GetLabel(Format(lT, "C"))
                            lLabel.Location = lLoc
                            lLabel.BackColor = Color.Wheat
                            lLoc.X += lLabel.Width
                            mPanel.Controls.Add(lLabel)
                            lWeekly(lCol) += lT
                            lTotals(lCol) += lT
                            lCol += 1

                            lLoc.Y += lLabel.Height
                            lLoc.X = 0
                        End If
                    Next

                    ' The subtotal row repeats the band layout: blank Rate, OH % and Capacity
                    ' cells, then lWeekly read back in the same index order used when
                    ' accumulating.
                    lLabel = GetLabelLong("Sub Total")
                    lLabel.Location = lLoc
                    lLabel.BackColor = Color.White
                    lLoc.X += lLabel.Width
                    mPanel.Controls.Add(lLabel)

                    lLabel = GetLabel(" ")
                    lLabel.Location = lLoc
                    lLabel.BackColor = Color.White
                    lLoc.X += lLabel.Width
                    mPanel.Controls.Add(lLabel)

                    lLabel = GetLabel(" ")
                    lLabel.Location = lLoc
                    lLabel.BackColor = Color.White
                    lLoc.X += lLabel.Width
                    mPanel.Controls.Add(lLabel)

                    lLabel = GetLabel(" ")
                    lLabel.Location = lLoc
                    lLabel.BackColor = Color.White
                    lLoc.X += lLabel.Width
                    mPanel.Controls.Add(lLabel)

                    lWeek = lStartWeek
                    lWeekEnd = DateAdd(DateInterval.WeekOfYear, 1, lWeek)
                    lCol = 0
                    While lWeek <= lFin
                        lLabel = GetLabel(FormatNumber(lWeekly(lCol), 1))
                        lLabel.Location = lLoc
                        lLabel.BackColor = Color.White
                        lLoc.X += lLabel.Width
                        mPanel.Controls.Add(lLabel)
                        lCol += 1
                        lWeek = lWeekEnd
                        lWeekEnd = DateAdd(DateInterval.WeekOfYear, 1, lWeek)
                    End While
                    ' The week loop leaves lCol at the week count, which is exactly the hours
                    ' slot; the next index holds cost, shown as currency.
                    lLabel = GetLabel(FormatNumber(lWeekly(lCol), 1))
                    lLabel.Location = lLoc
                    lLabel.BackColor = Color.White
                    lLoc.X += lLabel.Width
                    mPanel.Controls.Add(lLabel)
                    lCol += 1
                    lLabel = GetLabel(Format(lWeekly(lCol), "C"))
                    lLabel.Location = lLoc
                    lLabel.BackColor = Color.White
                    lLoc.X += lLabel.Width
                    mPanel.Controls.Add(lLabel)

                    lLoc.Y += lLabel.Height
                    lLoc.X = 0

                    ' lWeekly is zeroed so the next type's subtotal starts fresh, while lTotals
                    ' keeps accumulating across types for the final row.
                    Array.Clear(lWeekly, 0, lWeekly.Length)
                End If
            Next

            ' Sums everything drawn under all types; skills excluded by the type match above are
            ' not counted here.
            lLabel = GetLabelLong("Total")
            lLabel.Location = lLoc
            lLabel.BackColor = Color.Wheat
            lLoc.X += lLabel.Width
            mPanel.Controls.Add(lLabel)

            lLabel = GetLabel(" ")
            lLabel.Location = lLoc
            lLabel.BackColor = Color.Wheat
            lLoc.X += lLabel.Width
            mPanel.Controls.Add(lLabel)

            lLabel = GetLabel(" ")
            lLabel.Location = lLoc
            lLabel.BackColor = Color.Wheat
            lLoc.X += lLabel.Width
            mPanel.Controls.Add(lLabel)

            lLabel = GetLabel(" ")
            lLabel.Location = lLoc
            lLabel.BackColor = Color.Wheat
            lLoc.X += lLabel.Width
            mPanel.Controls.Add(lLabel)

            lWeek = lStartWeek
            lWeekEnd = DateAdd(DateInterval.WeekOfYear, 1, lWeek)
            lCol = 0
            While lWeek <= lFin
                lLabel = GetLabel(FormatNumber(lTotals(lCol), 1))
                lLabel.Location = lLoc

                lLoc.X += lLabel.Width
                mPanel.Controls.Add(lLabel)
                lCol += 1
                lWeek = lWeekEnd
                lWeekEnd = DateAdd(DateInterval.WeekOfYear, 1, lWeek)
            End While
            lLabel = GetLabel(FormatNumber(lTotals(lCol), 1))
            lLabel.Location = lLoc
            lLabel.BackColor = Color.Wheat
            lLoc.X += lLabel.Width
            mPanel.Controls.Add(lLabel)
            lCol += 1
            lLabel = GetLabel(Format(lTotals(lCol), "C"))
            lLabel.Location = lLoc
            lLabel.BackColor = Color.Wheat
            lLoc.X += lLabel.Width
            mPanel.Controls.Add(lLabel)

            lLoc.Y += lLabel.Height
            lLoc.X = 0
        End If

        ' False asks for no immediate layout pass; every label already has an absolute location.
        Me.ResumeLayout(False)
        lFont.Dispose()

    End Sub


    ''' <summary>
    ''' Runs the export; Excel is reached through late binding, so no Office reference is needed at
    ''' compile time.
    ''' </summary>
    Private Sub mBtnReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mBtnExport.Click
        ' Starts as Nothing so the Catch block has a defined value to pass on even when
        ' CreateObject itself throws.
        Dim lExcel As Object = Nothing
        Dim lWorkBook As Object
        Dim lException As Exception

        Try

            ' Throws when Excel is not registered on the machine; the message below is shown in
            ' that case.
            lExcel = CreateObject("Excel.Application")
            lWorkBook = lExcel.Workbooks.Add

            WriteReport(lWorkBook)

            ' Making Excel visible and setting UserControl leaves the workbook open for the user
            ' after this method drops its references.
            lExcel.Visible = True
            lExcel.UserControl = True

            lWorkBook = Nothing
            lExcel = Nothing

        Catch lException
            MsgBox("There was an exception: " & lException.Message & vbCrLf & vbCrLf & _
            "You must have Microsoft Office installed in order to use this functionality.")
            ' Any failure, including one inside WriteReport, shows the message and then hands the
            ' Excel object to sExport.QuitExcel.
            sExport.QuitExcel(lExcel)
        End Try

    End Sub

    ''' <summary>
    ''' Despite the parameter name, this receives the workbook and writes to its active sheet. The
    ''' title goes in row 1, the program name in row 2, week dates in row 3, column headings in row
    ''' 4, and the type blocks from row 5 down.
    ''' </summary>
    Private Sub WriteReport(ByRef pExcel As Object)
        Dim lSheet As Object
        Dim lStart As Date
        Dim lFin As Date
        Dim lWeek As Date
        Dim lWeekEnd As Date
        Dim lI As Integer
        Dim lSkill As sSkillset
        Dim lWeekly() As Double
        Dim lT As Double
        Dim lTotals() As Double
        Dim lCol As Integer
        Dim lRow As Integer
        Dim lType As sSSType
        Dim lStartWeek As Date

        lSheet = pExcel.ActiveSheet
        lSheet.Cells(1, 1) = "Cross Project Skill Set Summary"

        ' Column 2, row 2 holds the program name; the row counter then steps down to the date
        ' header row.
        lCol = 2
        lRow = 2
        lI = 0

        lSheet.Cells(lRow, lCol) = mProgram.mName
        lRow += 1

        lStart = mProgram.StartDate
        lFin = mProgram.EndDate

        ' Same Monday rule as DrawReport, so both reports produce the same week columns.
        lStartWeek = DateAdd(DateInterval.Day, -((lStart.DayOfWeek + 6) Mod 7), lStart)

        lWeek = lStartWeek
        lWeekEnd = DateAdd(DateInterval.WeekOfYear, 1, lWeek)

        'Make Column header
        lSheet.Cells(lRow, lCol) = "Week Starting"
        ' Three columns are skipped so the first date lands in column 5, above the first FTE
        ' heading; Skill Set, Rate, OH % and Capacity take columns 1 to 4 of the next row.
        lCol = lCol + 3

        lI = 0
        lWeek = lStartWeek
        lWeekEnd = DateAdd(DateInterval.WeekOfYear, 1, lWeek)
        While lWeek <= lFin
            lSheet.Cells(lRow, lCol) = lWeek.ToShortDateString
            lCol = lCol + 1
            lI += 1
            lWeek = lWeekEnd
            lWeekEnd = DateAdd(DateInterval.WeekOfYear, 1, lWeek)
        End While

        lRow = lRow + 1
        lCol = 1

        lSheet.Cells(lRow, lCol) = "Skill Set"
        lCol = lCol + 1
        lSheet.Cells(lRow, lCol) = "Rate"
        lCol = lCol + 1
        lSheet.Cells(lRow, lCol) = "OH %"
        lCol = lCol + 1
        lSheet.Cells(lRow, lCol) = "Capacity"
        lCol = lCol + 1

        ' Recounted for the same reason as in DrawReport: the array lengths below come from the
        ' number of weeks.
        lI = 0
        lWeek = lStartWeek
        lWeekEnd = DateAdd(DateInterval.WeekOfYear, 1, lWeek)
        While lWeek <= lFin
            lSheet.Cells(lRow, lCol) = "FTE"
            lCol = lCol + 1
            lI += 1
            lWeek = lWeekEnd
            lWeekEnd = DateAdd(DateInterval.WeekOfYear, 1, lWeek)
        End While
        'Totals array to track hours by skill and week
        ReDim lWeekly(0 To lI + 2)
        'Totals array to track hours by week
        ReDim lTotals(0 To lI + 2)


        lSheet.Cells(lRow, lCol) = "Hours"
        lCol = lCol + 1
        lSheet.Cells(lRow, lCol) = "Cost"
        lCol = lCol + 1

        lRow = lRow + 1
        lCol = 1
        ' With no skill set collection, only "No Skill Sets" is written under the headings, and no
        ' total row is written.
        If mProgram.mSkillSets.Skillsets Is Nothing Then
            lSheet.Cells(lRow, lCol) = "No Skill Sets"
            lCol = lCol + 1
        Else
            For Each lType In mProgram.mSkillSets.mSSTypes.mTypes
                If lType.HasSkillsets Then
                    ' Only the type name is written to column 1 of its row; the column increments
                    ' write nothing before the row advances and the column resets.
                    lI = 0
                    lSheet.Cells(lRow, lCol) = lType.Name
                    lCol += 1
                    lCol += 1
                    lCol += 1
                    lCol += 1
                    lRow += 1
                    lCol = 1
                    For Each lSkill In mProgram.mSkillSets.Skillsets
                        ' Here lI is the array index while lCol is the sheet column, so week i's
                        ' value goes to column 5 + i but to array slot i.
                        lI = 0
                        If lSkill.mType Is lType Then
                            lSheet.Cells(lRow, lCol) = lSkill.Name
                            lCol = lCol + 1
                            ' Cells receive the same formatted strings the panel shows, currency
                            ' for rate and one decimal for the percentages and FTEs.
                            lSheet.Cells(lRow, lCol) = Format(lSkill.RatePerHour, "C")
                            lCol += 1
                            lSheet.Cells(lRow, lCol) = FormatNumber(lSkill.OverheadPercent * 100, 1)
                            lCol += 1
                            lSheet.Cells(lRow, lCol) = FormatNumber(lSkill.FTECapacity, 1)
                            lCol += 1

                            lWeek = lStartWeek
                            lWeekEnd = DateAdd(DateInterval.WeekOfYear, 1, lWeek)
                            ' As in DrawReport, each week is passed to FTEEquiv as Monday through
                            ' the following Sunday.
                            Dim lLastWeek As Date = DateAdd(DateInterval.DayOfYear, -1, lWeekEnd)

                            While lWeek <= lFin
                                lLastWeek = DateAdd(DateInterval.DayOfYear, -1, lWeekEnd)
                                lT = lSkill.FTEEquiv(lWeek, lLastWeek)
                                lWeekly(lI) += lT
                                lTotals(lI) += lT
                                If lT > lSkill.FTECapacity Then
                                    lSheet.Cells(lRow, lCol) = FormatNumber(lT, 1)
                                Else
                                    lSheet.Cells(lRow, lCol) = FormatNumber(lT, 1)
                                End If
                                lCol = lCol + 1
                                lI += 1
                                lWeek = lWeekEnd
                                lWeekEnd = DateAdd(DateInterval.WeekOfYear, 1, lWeek)
                            End While

                            lT = lSkill.Hours
                            lSheet.Cells(lRow, lCol) = FormatNumber(lT, 1)
                            lCol = lCol + 1
                            lWeekly(lI) += lT
                            lTotals(lI) += lT
                            lI += 1

                            lT = lSkill.Cost
                            lSheet.Cells(lRow, lCol) = Format(lT, "C")
                            lCol = lCol + 1
                            lWeekly(lI) += lT
                            lTotals(lI) += lT
                            lI += 1

                            ' Each skill fills one row, then the column resets to 1 for the next
                            ' skill or the subtotal.
                            lRow = lRow + 1
                            lCol = 1
                        End If
                    Next

                    ' The subtotal values start in column 5, under the FTE columns, followed by
                    ' hours and cost read from lI and lI+1.
                    lSheet.Cells(lRow, lCol) = "Sub Total"
                    lCol = lCol + 1
                    lCol = lCol + 1
                    lCol = lCol + 1
                    lCol = lCol + 1

                    lWeek = lStartWeek
                    lWeekEnd = DateAdd(DateInterval.WeekOfYear, 1, lWeek)
                    lI = 0
                    While lWeek <= lFin
                        lSheet.Cells(lRow, lCol) = FormatNumber(lWeekly(lI), 1)
                        lCol = lCol + 1
                        lI += 1
                        lWeek = lWeekEnd
                        lWeekEnd = DateAdd(DateInterval.WeekOfYear, 1, lWeek)
                    End While
                    lSheet.Cells(lRow, lCol) = FormatNumber(lWeekly(lI), 1)
                    lCol = lCol + 1
                    lI = lI + 1
                    lSheet.Cells(lRow, lCol) = Format(lWeekly(lI), "C")
                    lCol = lCol + 1

                    lRow = lRow + 1
                    lCol = 1

                    ' Zeroed per type, exactly as in DrawReport, while lTotals carries the grand
                    ' totals to the final row.
                    Array.Clear(lWeekly, 0, lWeekly.Length)
                End If
            Next

            ' The grand total row uses the same column layout as the subtotal rows, reading
            ' lTotals instead of lWeekly.
            lSheet.Cells(lRow, lCol) = "Total"
            lCol = lCol + 1
            lCol = lCol + 1
            lCol = lCol + 1
            lCol = lCol + 1

            lWeek = lStartWeek
            lWeekEnd = DateAdd(DateInterval.WeekOfYear, 1, lWeek)
            lI = 0
            While lWeek <= lFin
                lSheet.Cells(lRow, lCol) = FormatNumber(lTotals(lI), 1)
                lCol = lCol + 1
                lI += 1
                lWeek = lWeekEnd
                lWeekEnd = DateAdd(DateInterval.WeekOfYear, 1, lWeek)
            End While
            lSheet.Cells(lRow, lCol) = FormatNumber(lTotals(lI), 1)
            lCol = lCol + 1
            lI = lI + 1
            lSheet.Cells(lRow, lCol) = Format(lTotals(lI), "C")
            lCol = lCol + 1

            lRow = lRow + 1
            lCol = 1
        End If

        ' Drops the local reference to the sheet; the caller releases the workbook and Excel
        ' references itself.
        lSheet = Nothing

    End Sub

End Class
