' Builds a read-only, scrollable grid of WinForms labels for the project passed to the
' constructor. For each workstream it shows FTE, duration, hours and cost per stage, broken down
' first by skill-set type and then by each skill set of that type, with per-workstream subtotals
' and project totals. MyInit places every cell by hand inside one Panel. It moves a running Point
' by each cell's width or height minus one, so the borders of neighbouring cells overlap. The
' report button writes the same figures to an Excel sheet through late-bound COM automation. Both
' paths read mTPProject, which must be set before MyInit runs.
Option Explicit On

Public Class ccReport3Box
    Inherits System.Windows.Forms.UserControl
    Implements ITPFrameBox

    Public Event CostChange() Implements ITPFrameBox.CostChange

    ''' <summary>
    ''' Project whose stages, workstreams and skill-set types feed both the label grid and the Excel
    ''' export; the parameterised constructor assigns it before building the grid.
    ''' </summary>
    Friend mTPProject As sTPProject
    ''' <summary>
    ''' Container that holds every report cell; MyInit computes its size, and PositionControls sizes
    ''' this control around it.
    ''' </summary>
    Friend mPanel As Panel
    ''' <summary>
    ''' Base font for the cells, copied from mLblStageName's font. MyInit replaces it with italic
    ''' and regular copies while drawing skill-set rows, so its style at any moment depends on how
    ''' far the drawing has got.
    ''' </summary>
    Friend pFont As Font

    ''' <summary>
    ''' Implements ITPFrameBox.Dispose: hides the control and clears the mPanel field, then lets the
    ''' base class dispose the control together with its child controls.
    ''' </summary>
    Public Overloads Sub Dispose() Implements ITPFrameBox.Dispose
        Me.Visible = False
        mPanel = Nothing

        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Chains to the designer constructor first so the designer labels exist, stores the project,
    ''' then builds the grid. MyInit reads both mLblStageName.Font and mTPProject, so these three
    ''' steps cannot be reordered.
    ''' </summary>
    Public Sub New(ByRef pTPProject As sTPProject)
        Me.New()
        mTPProject = pTPProject
        MyInit()
    End Sub
    ''' <summary>
    ''' Used on its own, this leaves mTPProject unset and builds no grid; only the designer controls
    ''' are created.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Builds the whole report in one pass: two header rows of stage names and date ranges, a
    ''' column-header row, then for each workstream a title row, an italic row per skill-set type
    ''' followed by one row per matching skill set, and a subtotal row, and finally a project totals
    ''' row. Layout is suspended on both the control and the panel until all labels are added. Each
    ''' call creates and adds a fresh panel and does not remove one left by an earlier call.
    ''' </summary>
    Public Sub MyInit()
        Dim mLabel As Label
        ' Cursor for the body rows. Y = 72 places the column-header row below the two stage header
        ' rows, which start at Y = 24 and Y = 48.
        Dim mLoc As New Point(0, 72)
        ' Cursor for the stage header rows. X = 224 is where the first stage column starts: the
        ' Skill Set cell (151 wide) and the Rate cell (75 wide) each move the cursor by width
        ' minus one, 150 + 74 = 224, which also equals the 225-wide workstream name cell less one.
        Dim mHeaderLoc As New Point((224), 24)

        SuspendLayout()

        ' Regular-style copy of the designer stage-name font; every cell that uses pFont takes its
        ' family and size from it.
        pFont = New Font(mLblStageName.Font, FontStyle.Regular)

        mPanel = New Panel
        mPanel.SuspendLayout()
        ' Temporary offset; PositionControls moves the panel to (0, 0) once the grid is built.
        mPanel.Location = New Point(0, 24) 'mLblTitle.Height

        ' The designer stage labels serve only as a font source here; they are hidden so they do
        ' not show through the generated grid.
        mLblStageDate.Visible = False
        mLblStageName.Visible = False

        Dim hasSWs As Boolean = True
        Dim hasFCs As Boolean = True
        Dim mStage As sStage

        ' Without stages there are no columns to lay out. The user is told, and the method returns
        ' before the panel is added, so the control stays empty. A missing workstream list does
        ' not stop the report; it only switches the body to a single None row.
        If mTPProject.Stages.Stages Is Nothing = True OrElse mTPProject.Stages.Stages.Length = 0 Then
            MsgBox("There are no Stages.  This report cannot be created.")
            mPanel.Dispose()
            Me.ResumeLayout(False)
            Exit Sub
        End If
        If mTPProject.Workstreams.Workstreams Is Nothing = True OrElse mTPProject.Workstreams.Workstreams.Length = 0 Then
            hasSWs = False
        End If
        If mTPProject.FixedCosts.mFixedCosts Is Nothing = True OrElse mTPProject.FixedCosts.mFixedCosts.Length = 0 Then
            hasFCs = False
        End If

        ' draw headers
        Dim mHeader As Label = New Label
        Dim mStages As sStage
        ' One 372-wide name cell per stage. 372 matches the four sub-columns beneath it: FTE, Dur
        ' and Hours at 75 each and Cost at 150 advance 74 + 74 + 74 + 149 = 371, and the extra
        ' pixel is the shared border. Moving by 371 keeps each header aligned with its
        ' sub-columns.
        For Each mStages In mTPProject.Stages.Stages
            mHeader = New Label
            mHeader.Font = pFont
            mHeader.TextAlign = ContentAlignment.MiddleCenter
            mHeader.Text = mStages.Name
            ' Shows an ampersand in a name literally instead of treating it as an access-key
            ' marker; the name cells further down set the same flag.
            mHeader.UseMnemonic = False
            mHeader.Width = 372
            mHeader.Height = 26
            mHeader.Location = mHeaderLoc
            mHeader.BorderStyle = BorderStyle.FixedSingle
            mHeaderLoc.X = mHeaderLoc.X + (mHeader.Width - 1)
            mPanel.Controls.Add(mHeader)
        Next

        ' totals header header
        mHeader = New Label
        mHeader.Font = pFont
        mHeader.TextAlign = ContentAlignment.BottomCenter
        mHeader.Text = "Totals"
        mHeader.Width = 259
        ' Height 49 covers both stage header rows (26 + 25 less the one-pixel overlap), so Totals
        ' fills the space above the Dur, Hrs and Cost headings. Its width 259 equals their
        ' advances 49 + 59 + 150, plus one.
        mHeader.Height = 49
        mHeader.Location = mHeaderLoc
        mHeader.BorderStyle = BorderStyle.FixedSingle
        mHeaderLoc.X = mHeaderLoc.X + mHeader.Width
        mPanel.Controls.Add(mHeader)
        ' mHeaderLoc.X already includes the Totals width here, so the panel width is the left 224
        ' pixels plus 371 per stage plus 259 twice; with two stages that is 224 + 742 + 518 =
        ' 1484.
        mPanel.Width = mHeaderLoc.X + mHeader.Width

        ' second header
        mHeaderLoc.Y = mHeaderLoc.Y + 24
        ' Returns to the first stage column for the date-range row, one header row lower at Y =
        ' 48.
        mHeaderLoc.X = (224)

        For Each mStage In mTPProject.Stages.Stages
            mHeader = New Label
            ' The date ranges use their own 7-point Verdana font, independent of pFont, and both
            ' ends are written in M/d/yy form separated by a dash.
            mHeader.Font = New Font("Verdana", 7, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            mHeader.TextAlign = ContentAlignment.MiddleCenter
            mHeader.Text = mStage.StartDate.ToString("M/d/yy") & " - " & mStage.EndDate.ToString("M/d/yy")
            mHeader.Width = 372
            mHeader.Height = 25
            mHeader.Location = mHeaderLoc
            mHeader.BorderStyle = BorderStyle.FixedSingle
            mHeaderLoc.X = mHeaderLoc.X + (mHeader.Width - 1)

            mPanel.Controls.Add(mHeader)
        Next
        mHeaderLoc.Y = mHeaderLoc.Y + mHeader.Height

        ' Column-header row: Skill Set and Rate over the left block, then FTE, Dur, Hours and Cost
        ' for each stage, then Dur, Hrs and Cost for the totals block, all in light steel blue.
        mHeader = New Label
        mHeader.Font = pFont
        mHeader.TextAlign = ContentAlignment.MiddleCenter
        mHeader.Text = "Skill Set"
        mHeader.Width = 151
        mHeader.BackColor = Color.LightSteelBlue
        mHeader.Height = 25
        mHeader.Location = mLoc
        mHeader.BorderStyle = BorderStyle.FixedSingle
        mLoc.X = mLoc.X + (mHeader.Width - 1)
        mPanel.Controls.Add(mHeader)

        mHeader = New Label
        mHeader.Font = pFont
        mHeader.TextAlign = ContentAlignment.MiddleCenter
        mHeader.Text = "Rate"
        mHeader.Width = 75
        mHeader.BackColor = Color.LightSteelBlue
        mHeader.Height = 25
        mHeader.Location = mLoc
        mHeader.BorderStyle = BorderStyle.FixedSingle
        mLoc.X = mLoc.X + (mHeader.Width - 1)
        mPanel.Controls.Add(mHeader)

        'stages
        For Each mStage In mTPProject.Stages.Stages
            mHeader = New Label
            mHeader.Font = pFont
            mHeader.TextAlign = ContentAlignment.MiddleCenter
            mHeader.Text = "FTE"
            mHeader.Width = 75
            mHeader.Height = 25
            mHeader.BackColor = Color.LightSteelBlue
            mHeader.Location = mLoc
            mHeader.BorderStyle = BorderStyle.FixedSingle
            mLoc.X = mLoc.X + (mHeader.Width - 1)
            mPanel.Controls.Add(mHeader)

            mHeader = New Label
            mHeader.Font = pFont
            mHeader.TextAlign = ContentAlignment.MiddleCenter
            mHeader.Text = "Dur"
            mHeader.Width = 75
            mHeader.Height = 25
            mHeader.BackColor = Color.LightSteelBlue
            mHeader.Location = mLoc
            mHeader.BorderStyle = BorderStyle.FixedSingle
            mLoc.X = mLoc.X + (mHeader.Width - 1)
            mPanel.Controls.Add(mHeader)

            mHeader = New Label
            mHeader.Font = pFont
            mHeader.TextAlign = ContentAlignment.MiddleCenter
            mHeader.Text = "Hours"
            mHeader.Width = 75
            mHeader.Height = 25
            mHeader.BackColor = Color.LightSteelBlue
            mHeader.Location = mLoc
            mHeader.BorderStyle = BorderStyle.FixedSingle
            mLoc.X = mLoc.X + (mHeader.Width - 1)
            mPanel.Controls.Add(mHeader)


            mHeader = New Label
            mHeader.Font = pFont
            mHeader.TextAlign = ContentAlignment.MiddleCenter
            mHeader.Text = "Cost"
            mHeader.Width = 150
            mHeader.Height = 25
            mHeader.BackColor = Color.LightSteelBlue
            mHeader.Location = mLoc
            mHeader.BorderStyle = BorderStyle.FixedSingle
            mLoc.X = mLoc.X + (mHeader.Width - 1)
            mPanel.Controls.Add(mHeader)
        Next

        mHeader = New Label
        mHeader.Font = pFont
        mHeader.TextAlign = ContentAlignment.MiddleCenter
        mHeader.Text = "Dur"
        mHeader.Width = 50
        mHeader.Height = 25
        mHeader.BackColor = Color.LightSteelBlue
        mHeader.Location = mLoc
        mHeader.BorderStyle = BorderStyle.FixedSingle
        mLoc.X = mLoc.X + (mHeader.Width - 1)
        mPanel.Controls.Add(mHeader)


        mHeader = New Label
        mHeader.Font = pFont
        mHeader.TextAlign = ContentAlignment.MiddleCenter
        mHeader.Text = "Hrs"
        mHeader.Width = 60
        mHeader.Height = 25
        mHeader.BackColor = Color.LightSteelBlue
        mHeader.Location = mLoc
        mHeader.BorderStyle = BorderStyle.FixedSingle
        mLoc.X = mLoc.X + (mHeader.Width - 1)
        mPanel.Controls.Add(mHeader)

        mHeader = New Label
        mHeader.Font = pFont
        mHeader.TextAlign = ContentAlignment.MiddleCenter
        mHeader.Text = "Cost"
        mHeader.Width = 151
        mHeader.Height = 25
        mHeader.Location = mLoc
        mHeader.BackColor = Color.LightSteelBlue
        mHeader.BorderStyle = BorderStyle.FixedSingle
        mLoc.X = mLoc.X + (mHeader.Width - 1)
        mPanel.Controls.Add(mHeader)
        ' move down to next row
        mLoc.Y = mLoc.Y + (mHeader.Height - 1)
        ' The Y step just above is the cell height minus one, 24 pixels, so row borders overlap
        ' just as column borders do, and X returns to the left edge for the next row.
        mLoc.X = 0

        ' now write out the entire pTPProject tree
        If Not hasSWs Then
            ' No workstreams: one placeholder row holds a 225-wide italic None cell across Skill
            ' Set and Rate, a gray zero-cost cell per stage, and zero totals. The italic font here
            ' is a separate object, so pFont keeps its regular style.
            mLabel = New Label
            mLabel.Font = New Font(pFont, FontStyle.Italic)
            mLabel.TextAlign = ContentAlignment.MiddleLeft
            mLabel.Text = "None"
            mLabel.Width = 225
            mLabel.Height = 25
            mLabel.Location = mLoc
            mLabel.BorderStyle = BorderStyle.FixedSingle
            mLoc.X = mLoc.X + (mLabel.Width - 1)
            mPanel.Controls.Add(mLabel)

            For Each mStage In mTPProject.Stages.Stages
                mLabel = New Label
                mLabel.Font = pFont
                mLabel.TextAlign = ContentAlignment.MiddleRight
                mLabel.Text = Format(0, "C")
                ' A single 372-wide cell covers all four sub-columns of the stage, as the stage
                ' header above it does.
                mLabel.Width = 372
                mLabel.BackColor = Color.Gray
                mLabel.Height = 25
                mLabel.Location = mLoc
                mLabel.BorderStyle = BorderStyle.FixedSingle
                mLoc.X = mLoc.X + (mLabel.Width - 1)
                mPanel.Controls.Add(mLabel)
            Next

            mLabel = New Label
            mLabel.Font = pFont
            mLabel.TextAlign = ContentAlignment.MiddleCenter
            mLabel.Text = "0"
            mLabel.Width = 50
            mLabel.Height = 25
            mLabel.Location = mLoc
            mLabel.BackColor = Color.White
            mLabel.BorderStyle = BorderStyle.FixedSingle
            mLoc.X = mLoc.X + (mLabel.Width - 1)
            mPanel.Controls.Add(mLabel)

            mLabel = New Label
            mLabel.Font = pFont
            mLabel.TextAlign = ContentAlignment.MiddleCenter
            mLabel.Text = FormatNumber(0, 1)
            mLabel.Width = 60
            mLabel.Height = 25
            mLabel.Location = mLoc
            mLabel.BackColor = Color.White
            mLabel.BorderStyle = BorderStyle.FixedSingle
            mLoc.X = mLoc.X + (mLabel.Width - 1)
            mPanel.Controls.Add(mLabel)

            mLabel = New Label
            mLabel.Font = pFont
            mLabel.TextAlign = ContentAlignment.MiddleRight
            mLabel.Text = FormatNumber(0, 1)
            mLabel.Width = 151
            mLabel.Height = 25
            mLabel.Location = mLoc
            mLabel.BackColor = Color.White
            mLabel.BorderStyle = BorderStyle.FixedSingle
            mLoc.X = mLoc.X + (mLabel.Width - 1)
            mPanel.Controls.Add(mLabel)

            mLoc.Y = mLoc.Y + (mLabel.Height - 1)
            mLoc.X = 0

        Else
            Dim mSW As sWorkstream
            ' Each workstream produces a tomato-coloured title row that spans the full width, then
            ' its type and skill-set rows, then a subtotal row.
            For Each mSW In mTPProject.Workstreams.Workstreams
                mLabel = New Label
                mLabel.Font = pFont
                mLabel.TextAlign = ContentAlignment.MiddleLeft
                mLabel.Text = mSW.Name
                mLabel.UseMnemonic = False
                mLabel.Width = 225
                mLabel.Height = 25
                mLabel.Location = mLoc
                mLabel.BackColor = Color.Tomato
                mLabel.BorderStyle = BorderStyle.FixedSingle
                mLoc.X = mLoc.X + (mLabel.Width - 1)
                mPanel.Controls.Add(mLabel)

                'stages
                For Each mStage In mTPProject.Stages.Stages
                    mLabel = New Label
                    mLabel.Font = pFont
                    mLabel.TextAlign = ContentAlignment.MiddleRight
                    mLabel.Text = ""
                    mLabel.Width = 372
                    mLabel.Height = 25
                    mLabel.BackColor = Color.Tomato
                    mLabel.Location = mLoc
                    mLabel.BorderStyle = BorderStyle.FixedSingle
                    mLoc.X = mLoc.X + (mLabel.Width - 1)
                    mPanel.Controls.Add(mLabel)
                Next

                mLabel = New Label
                mLabel.Font = pFont
                mLabel.TextAlign = ContentAlignment.MiddleCenter
                mLabel.Text = ""
                ' A blank cell, 259 wide, spans the three totals sub-columns so that the title
                ' row's colour reaches the right edge.
                mLabel.Width = 259
                mLabel.Height = 25
                mLabel.Location = mLoc
                mLabel.BorderStyle = BorderStyle.FixedSingle
                mLabel.BackColor = Color.Tomato
                mLoc.X = mLoc.X + (mLabel.Width - 1)
                mPanel.Controls.Add(mLabel)

                ' move down to next row
                mLoc.Y = mLoc.Y + (mLabel.Height - 1)
                mLoc.X = 0


                ' now the skillsets
                Dim mSS As sSkillset
                Dim mType As sSSType
                Dim mColor As Color
                Dim mSSset() As sSkillset

                ' Skill sets of this workstream. When this is Nothing, the type and skill-set rows
                ' are skipped and the workstream shows only its title and subtotal rows.
                mSSset = mSW.Skillsets

                If Not mSSset Is Nothing Then
                    ' Every skill-set type in the project gets a row under each workstream that
                    ' has skill sets, even when none of that type belongs to the workstream. Its
                    ' figures come from the workstream's type-level FTEEquiv, Hours and Cost
                    ' overloads.
                    For Each mType In mTPProject.Skillsets.mSSTypes.mTypes
                        mColor = Color.LightGoldenrodYellow

                        ' Type rows are italic. A new Font is built from the current pFont on each
                        ' pass, and the regular copy made after the type row switches it back.
                        ' When the loop finishes, pFont is regular again, which is the style the
                        ' subtotal and totals rows then use.
                        pFont = New Font(pFont, FontStyle.Italic)

                        'skill set and rate cell
                        mLabel = New Label
                        mLabel.Font = pFont
                        mLabel.TextAlign = ContentAlignment.MiddleLeft
                        mLabel.Text = mType.Name
                        mLabel.UseMnemonic = False
                        mLabel.BackColor = mColor
                        mLabel.Width = 151
                        mLabel.Height = 25
                        mLabel.Location = mLoc
                        mLabel.BorderStyle = BorderStyle.FixedSingle
                        mLoc.X = mLoc.X + (mLabel.Width - 1)
                        mPanel.Controls.Add(mLabel)

                        'no skill set rate on sstype line
                        mLabel = New Label
                        mLabel.Font = pFont
                        mLabel.TextAlign = ContentAlignment.MiddleRight
                        mLabel.Text = ""
                        mLabel.BackColor = mColor
                        mLabel.Width = 75
                        mLabel.Height = 25
                        mLabel.Location = mLoc
                        mLabel.BorderStyle = BorderStyle.FixedSingle
                        mLoc.X = mLoc.X + (mLabel.Width - 1)
                        mPanel.Controls.Add(mLabel)

                        'stages
                        For Each mStage In mTPProject.Stages.Stages
                            ' For a disabled stage, one gray 372-wide cell showing a zero currency
                            ' amount replaces the four figures. An enabled stage gets FTE, stage
                            ' duration, hours and cost for this type.
                            If mSW.StageEnabled(mStage) Then
                                mLabel = New Label
                                mLabel.Font = pFont
                                mLabel.TextAlign = ContentAlignment.MiddleRight
                                mLabel.Text = FormatNumber(mSW.FTEEquiv(mType, mStage), 1)
                                mLabel.Width = 75
                                mLabel.Height = 25
                                mLabel.BackColor = mColor
                                mLabel.Location = mLoc
                                mLabel.BorderStyle = BorderStyle.FixedSingle
                                mLoc.X = mLoc.X + (mLabel.Width - 1)
                                mPanel.Controls.Add(mLabel)

                                mLabel = New Label
                                mLabel.Font = pFont
                                mLabel.TextAlign = ContentAlignment.MiddleRight
                                ' Duration comes from the stage itself, so it is the same in every
                                ' row of a stage column.
                                mLabel.Text = FormatNumber(mStage.Duration, 1)
                                mLabel.Width = 75
                                mLabel.Height = 25
                                mLabel.BackColor = mColor
                                mLabel.Location = mLoc
                                mLabel.BorderStyle = BorderStyle.FixedSingle
                                mLoc.X = mLoc.X + (mLabel.Width - 1)
                                mPanel.Controls.Add(mLabel)

                                mLabel = New Label
                                mLabel.Font = pFont
                                mLabel.TextAlign = ContentAlignment.MiddleRight
                                mLabel.Text = FormatNumber(mSW.Hours(mType, mStage), 1)
                                mLabel.Width = 75
                                mLabel.Height = 25
                                mLabel.BackColor = mColor
                                mLabel.Location = mLoc
                                mLabel.BorderStyle = BorderStyle.FixedSingle
                                mLoc.X = mLoc.X + (mLabel.Width - 1)
                                mPanel.Controls.Add(mLabel)


                                mLabel = New Label
                                mLabel.Font = pFont
                                mLabel.TextAlign = ContentAlignment.MiddleRight
                                mLabel.Text = Format(mSW.Cost(mType, mStage), "C")
                                mLabel.Width = 150
                                mLabel.Height = 25
                                mLabel.BackColor = mColor
                                mLabel.Location = mLoc
                                mLabel.BorderStyle = BorderStyle.FixedSingle
                                mLoc.X = mLoc.X + (mLabel.Width - 1)
                                mPanel.Controls.Add(mLabel)
                            Else
                                mLabel = New Label
                                mLabel.Font = pFont
                                mLabel.TextAlign = ContentAlignment.MiddleRight
                                mLabel.BackColor = Color.Gray
                                mLabel.Text = Format(0, "C")
                                mLabel.Width = 372
                                mLabel.Height = 25
                                mLabel.Location = mLoc
                                mLabel.BorderStyle = BorderStyle.FixedSingle
                                mLoc.X = mLoc.X + (mLabel.Width - 1)
                                mPanel.Controls.Add(mLabel)
                            End If
                        Next
                        mStage = Nothing

                        ' totals column
                        mLabel = New Label
                        mLabel.Font = pFont
                        mLabel.TextAlign = ContentAlignment.MiddleCenter
                        ' DurationInWeeks belongs to the workstream, so every row of a workstream
                        ' shows the same value in the totals Dur column. It reaches Text through
                        ' implicit conversion, without the one-decimal formatting used for the
                        ' stage figures.
                        mLabel.Text = mSW.DurationInWeeks
                        mLabel.Width = 50
                        mLabel.Height = 25
                        mLabel.Location = mLoc
                        mLabel.BorderStyle = BorderStyle.FixedSingle
                        mLabel.BackColor = mColor
                        mLoc.X = mLoc.X + (mLabel.Width - 1)
                        mPanel.Controls.Add(mLabel)

                        mLabel = New Label
                        mLabel.Font = pFont
                        mLabel.TextAlign = ContentAlignment.MiddleCenter
                        ' The totals column calls the same type-level overloads as the stage
                        ' cells, with Nothing in the stage position; the hours value is shown
                        ' without FormatNumber.
                        mLabel.Text = mSW.Hours(mType, Nothing)
                        mLabel.Width = 60
                        mLabel.Height = 25
                        mLabel.Location = mLoc
                        mLabel.BorderStyle = BorderStyle.FixedSingle
                        mLabel.BackColor = mColor
                        mLoc.X = mLoc.X + (mLabel.Width - 1)
                        mPanel.Controls.Add(mLabel)


                        mLabel = New Label
                        mLabel.Font = pFont
                        mLabel.TextAlign = ContentAlignment.MiddleRight
                        mLabel.Text = Format(mSW.Cost(mType, Nothing), "C")
                        mLabel.Width = 151
                        mLabel.Height = 25
                        mLabel.Location = mLoc
                        mLabel.BackColor = mColor
                        mLabel.BorderStyle = BorderStyle.FixedSingle
                        mLoc.X = mLoc.X + (mLabel.Width - 1)
                        mPanel.Controls.Add(mLabel)

                        ' move down to next row
                        mLoc.Y = mLoc.Y + (mLabel.Height - 1)
                        mLoc.X = 0


                        ' Skill-set rows under the type row use the regular style.
                        pFont = New Font(pFont, FontStyle.Regular)

                        For Each mSS In mSSset
                            ' Is compares object identity. A skill set appears under a type only
                            ' when its mType refers to that very sSSType instance from the
                            ' project's type list; a separate instance with equal content would
                            ' not match.
                            If mSS.mType Is mType Then

                                'skillset name and rate
                                mLabel = New Label
                                mLabel.Font = pFont
                                mLabel.TextAlign = ContentAlignment.MiddleLeft
                                ' Two leading spaces indent the skill-set name under its type row.
                                mLabel.Text = "  " & mSS.Name
                                mLabel.UseMnemonic = False
                                mLabel.BackColor = Color.White
                                mLabel.Width = 151
                                mLabel.Height = 25
                                mLabel.Location = mLoc
                                mLabel.BorderStyle = BorderStyle.FixedSingle
                                mLoc.X = mLoc.X + (mLabel.Width - 1)
                                mPanel.Controls.Add(mLabel)
                                mLabel = New Label
                                mLabel.Font = pFont
                                mLabel.TextAlign = ContentAlignment.MiddleRight
                                mLabel.Text = Format(mSS.RatePerHour, "C")
                                mLabel.BackColor = Color.White
                                mLabel.Width = 75
                                mLabel.Height = 25
                                mLabel.Location = mLoc
                                mLabel.BorderStyle = BorderStyle.FixedSingle
                                mLoc.X = mLoc.X + (mLabel.Width - 1)
                                mPanel.Controls.Add(mLabel)

                                'stages
                                For Each mStage In mTPProject.Stages.Stages
                                    If mSW.StageEnabled(mStage) Then
                                        mLabel = New Label
                                        mLabel.Font = pFont
                                        mLabel.TextAlign = ContentAlignment.MiddleRight
                                        mLabel.Text = FormatNumber(mSW.FTEEquiv(mSS, mStage), 1)
                                        mLabel.Width = 75
                                        mLabel.Height = 25
                                        mLabel.BackColor = Color.White
                                        mLabel.Location = mLoc
                                        mLabel.BorderStyle = BorderStyle.FixedSingle
                                        mLoc.X = mLoc.X + (mLabel.Width - 1)
                                        mPanel.Controls.Add(mLabel)

                                        mLabel = New Label
                                        mLabel.Font = pFont
                                        mLabel.TextAlign = ContentAlignment.MiddleRight
                                        mLabel.Text = FormatNumber(mStage.Duration, 1)
                                        mLabel.Width = 75
                                        mLabel.Height = 25
                                        mLabel.BackColor = Color.White
                                        mLabel.Location = mLoc
                                        mLabel.BorderStyle = BorderStyle.FixedSingle
                                        mLoc.X = mLoc.X + (mLabel.Width - 1)
                                        mPanel.Controls.Add(mLabel)

                                        mLabel = New Label
                                        mLabel.Font = pFont
                                        mLabel.TextAlign = ContentAlignment.MiddleRight
                                        ' The skill-set overloads take their arguments in
                                        ' different orders: FTEEquiv(mSS, mStage) but
                                        ' Hours(mStage, mSS) and Cost(mStage, mSS). The type rows
                                        ' pass the type first in all three calls.
                                        mLabel.Text = FormatNumber(mSW.Hours(mStage, mSS), 1)
                                        mLabel.Width = 75
                                        mLabel.Height = 25
                                        mLabel.BackColor = Color.White
                                        mLabel.Location = mLoc
                                        mLabel.BorderStyle = BorderStyle.FixedSingle
                                        mLoc.X = mLoc.X + (mLabel.Width - 1)
                                        mPanel.Controls.Add(mLabel)

                                        mLabel = New Label
                                        mLabel.Font = pFont
                                        mLabel.TextAlign = ContentAlignment.MiddleRight
                                        mLabel.Text = Format(mSW.Cost(mStage, mSS), "C")
                                        mLabel.Width = 150
                                        mLabel.Height = 25
                                        mLabel.BackColor = Color.White
                                        mLabel.Location = mLoc
                                        mLabel.BorderStyle = BorderStyle.FixedSingle
                                        mLoc.X = mLoc.X + (mLabel.Width - 1)
                                        mPanel.Controls.Add(mLabel)
                                    Else
                                        mLabel = New Label
                                        mLabel.Font = pFont
                                        mLabel.TextAlign = ContentAlignment.MiddleRight
                                        mLabel.BackColor = Color.Gray
                                        mLabel.Text = Format(0, "C")
                                        mLabel.Width = 372
                                        mLabel.Height = 25
                                        mLabel.Location = mLoc
                                        mLabel.BorderStyle = BorderStyle.FixedSingle
                                        mLoc.X = mLoc.X + (mLabel.Width - 1)
                                        mPanel.Controls.Add(mLabel)
                                    End If
                                Next
                                mStage = Nothing

                                ' totals column
                                mLabel = New Label
                                mLabel.Font = pFont
                                mLabel.TextAlign = ContentAlignment.MiddleCenter
                                mLabel.Text = mSW.DurationInWeeks
                                mLabel.Width = 50
                                mLabel.Height = 25
                                mLabel.Location = mLoc
                                mLabel.BorderStyle = BorderStyle.FixedSingle
                                mLabel.BackColor = Color.White
                                mLoc.X = mLoc.X + (mLabel.Width - 1)
                                mPanel.Controls.Add(mLabel)

                                mLabel = New Label
                                mLabel.Font = pFont
                                mLabel.TextAlign = ContentAlignment.MiddleCenter
                                ' Skill-set totals use the single-argument Hours(mSS) and
                                ' Cost(mSS) overloads rather than passing Nothing for the stage as
                                ' the type rows do.
                                mLabel.Text = mSW.Hours(mSS)
                                mLabel.Width = 60
                                mLabel.Height = 25
                                mLabel.Location = mLoc
                                mLabel.BorderStyle = BorderStyle.FixedSingle
                                mLabel.BackColor = Color.White
                                mLoc.X = mLoc.X + (mLabel.Width - 1)
                                mPanel.Controls.Add(mLabel)


                                mLabel = New Label
                                mLabel.Font = pFont
                                mLabel.TextAlign = ContentAlignment.MiddleRight
                                mLabel.Text = Format(mSW.Cost(mSS), "C")
                                mLabel.Width = 151
                                mLabel.Height = 25
                                mLabel.Location = mLoc
                                mLabel.BackColor = Color.White
                                mLabel.BorderStyle = BorderStyle.FixedSingle
                                mLoc.X = mLoc.X + (mLabel.Width - 1)
                                mPanel.Controls.Add(mLabel)

                                ' move down to next row
                                mLoc.Y = mLoc.Y + (mLabel.Height - 1)
                                mLoc.X = 0
                            End If
                        Next
                        mSS = Nothing
                    Next
                    mType = Nothing

                End If


                ' sub totals
                mLabel = New Label
                mLabel.Font = pFont
                mLabel.TextAlign = ContentAlignment.MiddleLeft
                mLabel.Text = "Sub Total"
                mLabel.Width = 225
                mLabel.Height = 25
                mLabel.Location = mLoc
                mLabel.BorderStyle = BorderStyle.FixedSingle
                mLoc.X = mLoc.X + (mLabel.Width - 1)
                mPanel.Controls.Add(mLabel)
                ' Subtotal row for the workstream: each stage gets the stage-level FTEEquiv, Hours
                ' and Cost overloads in light steel blue, and the totals block then shows the
                ' workstream's parameterless Hours and Cost.
                For Each mStage In mTPProject.Stages.Stages
                    mLabel = New Label
                    mLabel.Font = pFont
                    mLabel.TextAlign = ContentAlignment.MiddleRight
                    mLabel.Text = FormatNumber(mSW.FTEEquiv(mStage), 1)
                    mLabel.Width = 75
                    mLabel.Height = 25
                    mLabel.BackColor = Color.LightSteelBlue
                    mLabel.Location = mLoc
                    mLabel.BorderStyle = BorderStyle.FixedSingle
                    mLoc.X = mLoc.X + (mLabel.Width - 1)
                    mPanel.Controls.Add(mLabel)

                    mLabel = New Label
                    mLabel.Font = pFont
                    mLabel.TextAlign = ContentAlignment.MiddleRight
                    mLabel.Text = FormatNumber(mStage.Duration, 1)
                    mLabel.Width = 75
                    mLabel.Height = 25
                    mLabel.BackColor = Color.LightSteelBlue
                    mLabel.Location = mLoc
                    mLabel.BorderStyle = BorderStyle.FixedSingle
                    mLoc.X = mLoc.X + (mLabel.Width - 1)
                    mPanel.Controls.Add(mLabel)

                    mLabel = New Label
                    mLabel.Font = pFont
                    mLabel.TextAlign = ContentAlignment.MiddleRight
                    mLabel.Text = FormatNumber(mSW.Hours(mStage), 1)
                    mLabel.Width = 75
                    mLabel.Height = 25
                    mLabel.BackColor = Color.LightSteelBlue
                    mLabel.Location = mLoc
                    mLabel.BorderStyle = BorderStyle.FixedSingle
                    mLoc.X = mLoc.X + (mLabel.Width - 1)
                    mPanel.Controls.Add(mLabel)


                    mLabel = New Label
                    mLabel.Font = pFont
                    mLabel.TextAlign = ContentAlignment.MiddleRight
                    mLabel.Text = Format(mSW.Cost(mStage), "C")
                    mLabel.Width = 150
                    mLabel.Height = 25
                    mLabel.BackColor = Color.LightSteelBlue
                    mLabel.Location = mLoc
                    mLabel.BorderStyle = BorderStyle.FixedSingle
                    mLoc.X = mLoc.X + (mLabel.Width - 1)
                    mPanel.Controls.Add(mLabel)
                Next

                mLabel = New Label
                mLabel.Font = pFont
                mLabel.TextAlign = ContentAlignment.MiddleCenter
                mLabel.Text = mSW.DurationInWeeks
                mLabel.Width = 50
                mLabel.Height = 25
                mLabel.Location = mLoc
                mLabel.BorderStyle = BorderStyle.FixedSingle
                mLabel.BackColor = Color.LightSteelBlue
                mLoc.X = mLoc.X + (mLabel.Width - 1)
                mPanel.Controls.Add(mLabel)

                mLabel = New Label
                mLabel.Font = pFont
                mLabel.TextAlign = ContentAlignment.MiddleCenter
                mLabel.Text = mSW.Hours
                mLabel.Width = 60
                mLabel.Height = 25
                mLabel.Location = mLoc
                mLabel.BorderStyle = BorderStyle.FixedSingle
                mLabel.BackColor = Color.LightSteelBlue
                mLoc.X = mLoc.X + (mLabel.Width - 1)
                mPanel.Controls.Add(mLabel)

                mLabel = New Label
                mLabel.Font = pFont
                mLabel.TextAlign = ContentAlignment.MiddleRight
                mLabel.Text = Format(mSW.Cost, "C")
                mLabel.Width = 151
                mLabel.Height = 25
                mLabel.Location = mLoc
                mLabel.BackColor = Color.LightSteelBlue
                mLabel.BorderStyle = BorderStyle.FixedSingle
                mLoc.X = mLoc.X + (mLabel.Width - 1)
                mPanel.Controls.Add(mLabel)
                ' move down to next row
                mLoc.Y = mLoc.Y + (mLabel.Height - 1)
                mLoc.X = 0
            Next
        End If

        ' Now Totals
        ' Totals Line
        mLabel = New Label
        mLabel.Font = pFont
        mLabel.TextAlign = ContentAlignment.MiddleCenter
        mLabel.Text = "Totals"
        mLabel.Width = 225
        mLabel.Height = 25
        mLabel.Location = mLoc
        mLabel.BorderStyle = BorderStyle.FixedSingle
        mLoc.X = mLoc.X + (mLabel.Width - 1)
        mPanel.Controls.Add(mLabel)

        ' Project totals row: each stage shows only the project-wide cost, in one 372-wide cell.
        ' The cells that follow hold the total stage duration and the hours and cost from the
        ' workstream collection.
        For Each mStage In mTPProject.Stages.Stages
            mLabel = New Label
            mLabel.Font = pFont
            mLabel.TextAlign = ContentAlignment.MiddleRight
            mLabel.Text = Format(mTPProject.Workstreams.Cost(mStage), "C")
            mLabel.Width = 372
            mLabel.Height = 25
            mLabel.BackColor = Color.White
            mLabel.Location = mLoc
            mLabel.BorderStyle = BorderStyle.FixedSingle
            mLoc.X = mLoc.X + (mLabel.Width - 1)
            mPanel.Controls.Add(mLabel)

        Next

        mLabel = New Label
        mLabel.Font = pFont
        mLabel.TextAlign = ContentAlignment.MiddleCenter
        mLabel.Text = mTPProject.Stages.Duration
        mLabel.Width = 50
        mLabel.Height = 25
        mLabel.Location = mLoc
        mLabel.BorderStyle = BorderStyle.FixedSingle
        mLabel.BackColor = Color.White
        mLoc.X = mLoc.X + (mLabel.Width - 1)
        mPanel.Controls.Add(mLabel)

        mLabel = New Label
        mLabel.Font = pFont
        mLabel.TextAlign = ContentAlignment.MiddleCenter
        mLabel.Text = mTPProject.Workstreams.Hours
        mLabel.Width = 60
        mLabel.Height = 25
        mLabel.Location = mLoc
        mLabel.BorderStyle = BorderStyle.FixedSingle
        mLabel.BackColor = Color.White
        mLoc.X = mLoc.X + (mLabel.Width - 1)
        mPanel.Controls.Add(mLabel)

        mLabel = New Label
        mLabel.Font = pFont
        mLabel.TextAlign = ContentAlignment.MiddleRight
        mLabel.Text = Format(mTPProject.Workstreams.Cost, "C")
        mLabel.Width = 151
        mLabel.Height = 25
        mLabel.Location = mLoc
        mLabel.BackColor = Color.White
        mLabel.BorderStyle = BorderStyle.FixedSingle
        mLoc.X = mLoc.X + (mLabel.Width - 1)
        mPanel.Controls.Add(mLabel)
        ' move down to next row
        mLoc.Y = mLoc.Y + (mLabel.Height - 1)
        mLoc.X = 0

        ' Leaves 100 pixels below the last row; AutoScroll adds scroll bars when the panel extends
        ' past the control's visible area.
        mPanel.Height = mLoc.Y + 100
        Me.AutoScroll = True

        Me.Controls.Add(mPanel)

        ' Positioning runs while layout is still suspended, and both ResumeLayout calls pass
        ' False, so no layout pass is forced here.
        PositionControls()
        mPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Moves the panel to the control's origin and sizes the control to the panel plus a 50-pixel
    ''' margin each way; a 1484 by 400 panel gives a 1534 by 450 control. It then calls
    ''' PositionControls on each direct child that is a ccWorkProductSSRow. The report labels sit
    ''' inside mPanel rather than directly on this control, so the loop does not visit them.
    ''' </summary>
    Private Sub PositionControls()
        mPanel.Location = New Point(0, 0)
        Me.Size = New System.Drawing.Size(mPanel.Width + 50, mPanel.Height + 50)

        Dim myControl As Control

        For Each myControl In Me.Controls
            Dim myTPFrameBox As ccWorkProductSSRow
            If TypeOf myControl Is ccWorkProductSSRow Then
                myTPFrameBox = CType(myControl, ccWorkProductSSRow)
                myTPFrameBox.PositionControls()
            End If
        Next
    End Sub
    ''' <summary>
    ''' The grid is built once in MyInit; these ITPFrameBox members have empty bodies and change
    ''' nothing in it.
    ''' </summary>
    Public Sub Add() Implements ITPFrameBox.Add

    End Sub
    Public Sub Delete() Implements ITPFrameBox.Delete

    End Sub
    Public Sub RefreshBox() Implements ITPFrameBox.RefreshBox

    End Sub

    ''' <summary>
    ''' Starts Excel through late-bound COM, adds a workbook and fills its active sheet. It then
    ''' shows Excel and sets UserControl, so the user rather than this code controls the instance
    ''' from then on. Any failure, including Excel not being available, lands in the Catch. The
    ''' Catch passes whatever instance exists to sExport.QuitExcel; that is Nothing if CreateObject
    ''' failed. It then shows the message.
    ''' </summary>
    Private Sub mBtnReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBtnReport.Click

        Dim mExcel As Object = Nothing
        Try
            mExcel = CreateObject("Excel.Application")

            Dim wb As Object
            wb = mExcel.Workbooks.Add
            WriteReport(wb)
            Dim dt As DateTime

            dt = Now()

            mExcel.Visible = True
            mExcel.UserControl = True


        Catch ex As Exception
            sExport.QuitExcel(mExcel)
            MsgBox("There was an exception: " & ex.Message & vbCrLf & _
                   vbCrLf & _
                   "You must have Microsoft Office installed in order to use this functionality.")
        End Try

    End Sub
    ''' <summary>
    ''' Writes the same hierarchy as the on-screen grid to the active sheet of the workbook it is
    ''' given, using 1-based row and column cursors. Columns 1 and 2 hold names and rates, and each
    ''' stage then takes four columns starting at column 3, followed by three totals columns. With
    ''' two stages, stage one uses columns 3 to 6, stage two uses 7 to 10, and the Duration, Hours
    ''' and Cost totals land in 11 to 13.
    ''' </summary>
    Private Sub WriteReport(ByRef pExcel As Object)
        With pExcel.ActiveSheet
            Dim mColIndex As Integer = 1
            Dim mRowIndex As Integer = 1

            ' Row 1 holds the title; rows 3 and 4 label the start and end dates that the stage
            ' loop fills in beside them.
            .Cells(mRowIndex, mColIndex) = "Skill Set Detail By Stage"

            .Cells(mRowIndex + 2, mColIndex) = "Start Date"
            .Cells(mRowIndex + 3, mColIndex) = "End Date"
            mColIndex = 3
            ' Stage headers start on row 2: the name on row 2, the dates on rows 3 and 4 in
            ' MM-dd-yyyy form, and the four sub-headings on row 5.
            mRowIndex = 2
            Dim mStage As sStage
            ' Unlike MyInit, nothing here checks the stage list. If it is Nothing, this For Each
            ' throws, and the Catch in mBtnReport_Click reports the exception.
            For Each mStage In mTPProject.Stages.Stages
                .Cells(mRowIndex, mColIndex) = mStage.Name
                .Cells(mRowIndex + 1, mColIndex) = mStage.StartDate.ToString("MM-dd-yyyy")
                .Cells(mRowIndex + 2, mColIndex) = mStage.EndDate.ToString("MM-dd-yyyy")

                .Cells(mRowIndex + 3, mColIndex) = "FTE"
                .Cells(mRowIndex + 3, mColIndex + 1) = "Duration"
                .Cells(mRowIndex + 3, mColIndex + 2) = "Hours"
                .Cells(mRowIndex + 3, mColIndex + 3) = "Cost"
                mColIndex = mColIndex + 4
            Next

            ' The Totals heading goes on row 3, one below the stage names, and its sub-headings
            ' share row 5 with the stage sub-headings.
            .Cells(mRowIndex + 1, mColIndex) = "Totals"

            .Cells(mRowIndex + 3, mColIndex) = "Duration"
            .Cells(mRowIndex + 3, mColIndex + 1) = "Hours"
            .Cells(mRowIndex + 3, mColIndex + 2) = "Cost"


            mColIndex = 1
            ' Row 5 is the sub-heading row, so Skill Set and Rate sit on the same row as FTE,
            ' Duration, Hours and Cost; data rows start at row 6.
            mRowIndex = mRowIndex + 3

            .Cells(mRowIndex, mColIndex) = "Skill Set"
            .Cells(mRowIndex, mColIndex + 1) = "Rate"

            mColIndex = 1
            mRowIndex = mRowIndex + 1

            Dim mSW As sWorkstream
            Dim mSS As sSkillset
            Dim mType As sSSType


            ' Only Nothing is checked; an empty array simply produces no workstream rows.
            If Not mTPProject.Workstreams.Workstreams Is Nothing Then
            ' Each workstream writes a name-only row, then a row per type, a row per matching
            ' skill set and a Sub Total row. StageEnabled is not consulted here, so every stage
            ' gets its four values. Numbers are written as text with two decimals where the screen
            ' shows one.
            For Each mSW In mTPProject.Workstreams.Workstreams
                mColIndex = 1
                .Cells(mRowIndex, mColIndex) = mSW.Name
                mRowIndex = mRowIndex + 1

                If Not mSW.Skillsets Is Nothing Then
                    ' work products skill set
                    For Each mType In mTPProject.Skillsets.mSSTypes.mTypes
                        mColIndex = 1
                        .Cells(mRowIndex, mColIndex) = mType.Name
                        mColIndex = mColIndex + 2
                        For Each mStage In mTPProject.Stages.Stages
                            .Cells(mRowIndex, mColIndex) = FormatNumber(mSW.FTEEquiv(mType, mStage), 2)
                            .Cells(mRowIndex, mColIndex + 1) = FormatNumber(mStage.Duration, 2)
                            .Cells(mRowIndex, mColIndex + 2) = FormatNumber(mSW.Hours(mType, mStage), 2)
                            .Cells(mRowIndex, mColIndex + 3) = Format(mSW.Cost(mType, mStage), "C")
                            mColIndex = mColIndex + 4
                        Next
                        ' the totals for def Hours, Duration, Cost for work product
                        .Cells(mRowIndex, mColIndex) = FormatNumber(mSW.DurationInWeeks, 1)
                        .Cells(mRowIndex, mColIndex + 1) = FormatNumber(mSW.Hours(mType, Nothing), 2)
                        .Cells(mRowIndex, mColIndex + 2) = Format(mSW.Cost(mType, Nothing), "C")
                        mRowIndex = mRowIndex + 1

                        ' now the skill sets
                        For Each mSS In mSW.Skillsets
                            ' Same identity match as on screen: only skill sets whose mType is
                            ' this exact type instance are listed beneath it.
                            If mSS.mType Is mType Then
                                mColIndex = 1
                                .Cells(mRowIndex, mColIndex) = mSS.Name
                                .Cells(mRowIndex, mColIndex + 1) = Format(mSS.RatePerHour, "C")
                                mColIndex = mColIndex + 2

                                For Each mStage In mTPProject.Stages.Stages
                                    .Cells(mRowIndex, mColIndex) = FormatNumber(mSW.FTEEquiv(mSS, mStage), 2)
                                    .Cells(mRowIndex, mColIndex + 1) = FormatNumber(mStage.Duration, 2)
                                    .Cells(mRowIndex, mColIndex + 2) = FormatNumber(mSW.Hours(mStage, mSS), 2)
                                    .Cells(mRowIndex, mColIndex + 3) = Format(mSW.Cost(mStage, mSS), "C")
                                    mColIndex = mColIndex + 4
                                Next

                                .Cells(mRowIndex, mColIndex) = FormatNumber(mSW.DurationInWeeks, 1)
                                .Cells(mRowIndex, mColIndex + 1) = FormatNumber(mSW.Hours(mSS), 2)
                                .Cells(mRowIndex, mColIndex + 2) = Format(mSW.Cost(mSS), "C")
                                mRowIndex = mRowIndex + 1
                            End If
                        Next
                    Next
                End If

                mColIndex = 1
                .Cells(mRowIndex, mColIndex) = "Sub Total"
                mColIndex = mColIndex + 2
                For Each mStage In mTPProject.Stages.Stages
                    .Cells(mRowIndex, mColIndex) = FormatNumber(mSW.FTEEquiv(mStage), 2)
                    .Cells(mRowIndex, mColIndex + 1) = FormatNumber(mStage.Duration, 2)
                    .Cells(mRowIndex, mColIndex + 2) = FormatNumber(mSW.Hours(mStage), 2)
                    .Cells(mRowIndex, mColIndex + 3) = Format(mSW.Cost(mStage), "C")
                    mColIndex = mColIndex + 4
                Next

                ' the totals for def Hours, Duration, Cost for work product
                .Cells(mRowIndex, mColIndex) = mSW.DurationInWeeks
                ' The Sub Total duration and hours are written as raw values rather than formatted
                ' text; only the cost is formatted as currency.
                .Cells(mRowIndex, mColIndex + 1) = mSW.Hours
                .Cells(mRowIndex, mColIndex + 2) = Format(mSW.Cost, "C")
                mRowIndex = mRowIndex + 1
            Next
            End If

            ' Totals Line
            mColIndex = 1
            ' Project totals: each stage gets only its cost, in the fourth column of its block,
            ' and its FTE, Duration and Hours cells stay blank. The three totals columns receive
            ' the stage duration and the project hours and cost.
            .Cells(mRowIndex, mColIndex) = "Total"
            mColIndex = mColIndex + 2
            For Each mStage In mTPProject.Stages.Stages
                .Cells(mRowIndex, mColIndex + 3) = Format(mTPProject.Workstreams.Cost(mStage), "C")
                mColIndex = mColIndex + 4
            Next

            .Cells(mRowIndex, mColIndex) = FormatNumber(mTPProject.Stages.Duration, 2)
            .Cells(mRowIndex, mColIndex + 1) = FormatNumber(mTPProject.Workstreams.Hours, 2)
            .Cells(mRowIndex, mColIndex + 2) = Format(mTPProject.Workstreams.Cost, "C")
        End With
    End Sub

End Class
