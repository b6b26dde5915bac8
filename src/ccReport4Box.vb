' Builds an on-screen grid of bordered Label controls inside one Panel that summarises a project's
' skill sets stage by stage. The grid has two header rows of stage names and date ranges and a row
' of column titles. Below these, each skill-set type gets a banner row, one row per matching skill
' set and a sub-total row, and a project totals row closes the grid. The project must come in
' through the parameterised constructor, which runs the designer setup and then MyInit; MyInit
' lays out cells with two moving cursor Points. Clicking the report button writes the same figures
' to a new Excel workbook over late-bound COM in WriteReport.
Option Strict Off
Option Explicit On

Imports w = System.Windows.Forms
''' <summary>
''' Implements ITPFrameBox through the CostChange event and the Dispose, Add, Delete and RefreshBox
''' members declared below.
''' </summary>
Public Class ccReport4Box
	Implements ITPFrameBox

    Public Event CostChange() Implements ITPFrameBox.CostChange


	'UPGRADE_NOTE: IDispose interface functionality can be added to this class. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2C223DFE-128E-4DB1-8DB1-E2C286891701"'
    Public Overloads Sub Dispose() Implements ITPFrameBox.Dispose
        ' The box is hidden before release so it does not repaint half torn down. The base Dispose
        ' then disposes the child controls, including the generated panel, which stays in
        ' Me.Controls after the field is cleared.
        Me.Visible = False
        Me.mPanel = Nothing
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Every figure MyInit and WriteReport show is read from this project. Only the parameterised
    ''' constructor assigns it, so it must be set before MyInit runs.
    ''' </summary>
    Friend mTPProject As sTPProject
    ''' <summary>
    ''' Owns every generated label. MyInit sets its Width and Height from the layout cursors, and
    ''' PositionControls sizes the box from them.
    ''' </summary>
    Friend mPanel As w.Panel

    Public Sub New(ByRef pTPProject As sTPProject)
        ' The designer setup must run first, because MyInit reads mLblStageName.Font and hides the
        ' designer labels.
        Me.New()

        mTPProject = pTPProject

        Call MyInit()

    End Sub

    ''' <summary>
    ''' Runs only the designer setup. A box built this way has no project and no generated grid
    ''' until mTPProject is assigned and MyInit is called.
    ''' </summary>
    Public Sub New()

        MyBase.New()


        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Regular-style copy of the stage-name label's font, shared by nearly every generated label;
    ''' the date-range and placeholder cells build their own fonts.
    ''' </summary>
    Friend pFont As System.Drawing.Font

    ''' <summary>
    ''' Each cell is made the same way: create a Label, place it at a cursor, advance the cursor's X
    ''' by Width-1, then add it to mPanel. Advancing by one pixel less than the width makes
    ''' neighbouring single borders overlap into one line. A row ends by adding Height-1 to Y and
    ''' resetting X to 0. Each call builds a fresh panel and adds it to the box.
    ''' </summary>
    Public Overloads Sub MyInit()

        ' Paired with ResumeLayout(False) at the end and on the early exit, so adding hundreds of
        ' labels does not trigger a layout pass for each one.
        Me.SuspendLayout()


        Dim SSets() As sSkillset
        Dim cSS As sSkillset
        Dim cStage As sStage
        Dim cLbl As w.Label
        ' Body cursor. Y starts at 72 because the second header row starts at 48 and is 25 high,
        ' ending at 73; starting one pixel earlier lets the borders overlap like the cells within
        ' a row.
        Dim pLocation As New Point(0, 72)
        ' Header cursor. X is 322 because the three left title columns (175, 75 and 75 wide, each
        ' advancing one pixel less) end at 174, then 248, then 322, so each stage header starts
        ' above its own FTE column.
        Dim StartPt As New Point(322, 24)
        Dim bkColor As System.Drawing.Color
        Dim [cType] As sSSType
        Dim ShowWorkstream As Boolean

        pFont = New System.Drawing.Font(Me.mLblStageName.Font, FontStyle.Regular)

        ' The panel's location here is provisional; PositionControls later moves it to the origin.
        mPanel = New w.Panel
        mPanel.SuspendLayout()
        mPanel.Location = New Point(0, 24)
        ' The designer labels are hidden because the generated grid replaces them; only their font
        ' is still used.
        Me.mLblStageDate.Visible = False
        Me.mLblStageName.Visible = False

        ShowWorkstream = True

        ' A report needs at least one stage. Without one, the user is told and the method returns
        ' before the panel is added, so the box stays empty.
        If (mTPProject.Stages.Stages Is Nothing) OrElse (mTPProject.Stages.Stages.Length = 0) Then
            MsgBox("There are no Stages.  This report cannot be created.")
            Me.ResumeLayout(False)
            Exit Sub
        End If

        ' With no workstreams the body shows a single placeholder row instead of skill-set rows;
        ' the header and totals rows are still drawn.
        If (mTPProject.Workstreams.Workstreams Is Nothing) OrElse (mTPProject.Workstreams.Workstreams.Length = 0) Then
            ShowWorkstream = False
        End If

        'titles - first column two rows
        cLbl = New System.Windows.Forms.Label
        ' First header row: one 298-wide cell per stage. That width covers three 100-wide body
        ' cells that overlap by one pixel each (100+99+99 = 298), and the cursor advances 297 so
        ' the next stage lines up. UseMnemonic False keeps an ampersand in a stage name visible.
        For Each cStage In mTPProject.Stages.Stages
            cLbl = New System.Windows.Forms.Label
            With cLbl
                .Font = pFont
                .TextAlign = ContentAlignment.MiddleCenter
                .Text = cStage.Name
                .UseMnemonic = False
                .Width = 298
                .AutoSize = False
                .Height = 26
                .Location = StartPt
                .BorderStyle = BorderStyle.FixedSingle
                StartPt.X = StartPt.X + (.Width - 1)
                mPanel.Controls.Add(cLbl)
            End With
        Next
        'Total
        cLbl = New System.Windows.Forms.Label
        ' The Totals header is 49 high, so it spans both header rows (24 to 73). Its width of 373
        ' covers the Dur, Hours and Cost body cells: 100+99+99+175 minus the final overlap.
        With cLbl
            .Font = pFont
            .TextAlign = ContentAlignment.BottomCenter
            .Text = "Totals"
            .Width = 373
            .Height = 49
            .Location = StartPt
            .BorderStyle = BorderStyle.FixedSingle
            StartPt.X = StartPt.X + (.Width - 1)
            mPanel.Controls.Add(cLbl)
        End With
        'totals OH
        cLbl = New System.Windows.Forms.Label
        ' "With OH" is 175 wide and sits above the Cost+ column. The cursor then advances by the
        ' full width, not Width-1, because no cell follows it.
        With cLbl
            .Font = pFont
            .TextAlign = ContentAlignment.BottomCenter
            .Text = "With OH"
            .Width = 175
            .Height = 49
            .Location = StartPt
            .BorderStyle = BorderStyle.FixedSingle
            StartPt.X = StartPt.X + .Width
            mPanel.Controls.Add(cLbl)
        End With

        ' StartPt.X is already past the last header cell, so adding that cell's width again leaves
        ' a 175-pixel margin. For example, with two stages: 322 + 2×297 = 916, +372 = 1288, +175 =
        ' 1463, so the panel width is 1638 while the grid ends at 1463.
        mPanel.Width = StartPt.X + cLbl.Width

        '2nd Row of First two columns
        StartPt.Y = StartPt.Y + 24
        ' The second header row starts 24 below the first. The first-row cells are 26 high, so the
        ' two rows share two pixels of border.
        StartPt.X = 322
        'titles - date range
        For Each cStage In mTPProject.Stages.Stages
            cLbl = New System.Windows.Forms.Label
            With cLbl
                ' Date ranges use their own smaller 7-point Verdana font so both dates fit in the
                ' 298-pixel cell. The "/" in the format string is the culture's date separator.
                .Font = New System.Drawing.Font("Verdana", 7, FontStyle.Regular, GraphicsUnit.Point, 0)
                .TextAlign = ContentAlignment.MiddleCenter
                .Text = cStage.StartDate.ToString("M/d/yy") & " - " & cStage.EndDate.ToString("M/d/yy")
                .Width = 298
                .Height = 25
                .Location = StartPt
                .BorderStyle = BorderStyle.FixedSingle
                StartPt.X = StartPt.X + (.Width - 1)
                mPanel.Controls.Add(cLbl)
            End With
        Next
        'total
        cLbl = New System.Windows.Forms.Label
        ' This cell lands at the same column and inside the vertical span of the 49-high Totals
        ' header placed earlier.
        With cLbl
            .Font = pFont
            .TextAlign = ContentAlignment.BottomCenter
            .Text = "Dur"
            .Width = 100
            .Height = 25
            .Location = StartPt
            .BorderStyle = BorderStyle.FixedSingle
            StartPt.X = StartPt.X + .Width
            mPanel.Controls.Add(cLbl)
            StartPt.Y = StartPt.Y + .Height
        End With


        'create labels for column 1 programatically

        'title
        cLbl = New System.Windows.Forms.Label
        ' Body title row at the left edge: Skill Set, Rate and OH. The X values these leave (174,
        ' 248, 322) are the ones StartPt assumed for the stage headers.
        With cLbl
            .Font = pFont
            .TextAlign = ContentAlignment.MiddleCenter
            .Text = "Skill Set"
            .Width = 175
            .BackColor = Color.LightSteelBlue
            .Height = 25
            .Location = pLocation
            .BorderStyle = BorderStyle.FixedSingle
            pLocation.X = pLocation.X + (.Width - 1)
            mPanel.Controls.Add(cLbl)
        End With

        cLbl = New System.Windows.Forms.Label
        With cLbl
            .Font = pFont
            .TextAlign = ContentAlignment.MiddleCenter
            .Text = "Rate"
            .Width = 75
            .BackColor = Color.LightSteelBlue
            .Height = 25
            .Location = pLocation
            .BorderStyle = BorderStyle.FixedSingle
            pLocation.X = pLocation.X + (.Width - 1)
            mPanel.Controls.Add(cLbl)
        End With

        cLbl = New System.Windows.Forms.Label
        With cLbl
            .Font = pFont
            .TextAlign = ContentAlignment.MiddleCenter
            .Text = "OH"
            .Width = 75
            .BackColor = Color.LightSteelBlue
            .Height = 25
            .Location = pLocation
            .BorderStyle = BorderStyle.FixedSingle
            pLocation.X = pLocation.X + (.Width - 1)
            mPanel.Controls.Add(cLbl)
        End With

        'title row 2, stage 1 - FTE,Dur,Hr
        For Each cStage In mTPProject.Stages.Stages
            'title
            cLbl = New System.Windows.Forms.Label
            ' Three 100-wide titles per stage, in the same order (FTE, Dur, Hours) that every body
            ' row later fills for that stage.
            With cLbl
                .Font = pFont
                .TextAlign = ContentAlignment.MiddleCenter
                .Text = "FTE"
                .Width = 100
                .Height = 25
                .BackColor = Color.LightSteelBlue
                .Location = pLocation
                .BorderStyle = BorderStyle.FixedSingle
                pLocation.X = pLocation.X + (.Width - 1)
                mPanel.Controls.Add(cLbl)
            End With

            cLbl = New System.Windows.Forms.Label
            With cLbl
                .Font = pFont
                .TextAlign = ContentAlignment.MiddleCenter
                .Text = "Dur"
                .Width = 100
                .Height = 25
                .BackColor = Color.LightSteelBlue
                .Location = pLocation
                .BorderStyle = BorderStyle.FixedSingle
                pLocation.X = pLocation.X + (.Width - 1)
                mPanel.Controls.Add(cLbl)
            End With

            cLbl = New System.Windows.Forms.Label
            With cLbl
                .Font = pFont
                .TextAlign = ContentAlignment.MiddleCenter
                .Text = "Hours"
                .Width = 100
                .Height = 25
                .BackColor = Color.LightSteelBlue
                .Location = pLocation
                .BorderStyle = BorderStyle.FixedSingle
                pLocation.X = pLocation.X + (.Width - 1)
                mPanel.Controls.Add(cLbl)
            End With
        Next
        'Totals title,
        cLbl = New System.Windows.Forms.Label
        ' The total titles Dur and Hours, then Cost and Cost+ below, use the widths that the
        ' Totals and With OH headers were sized to cover.
        With cLbl
            .Font = pFont
            .TextAlign = ContentAlignment.MiddleCenter
            .Text = "Dur"
            .Width = 100
            .Height = 25
            .BackColor = Color.LightSteelBlue
            .Location = pLocation
            .BorderStyle = BorderStyle.FixedSingle
            pLocation.X = pLocation.X + (.Width - 1)
            mPanel.Controls.Add(cLbl)
        End With
        cLbl = New System.Windows.Forms.Label
        With cLbl
            .Font = pFont
            .TextAlign = ContentAlignment.MiddleCenter
            .Text = "Hours"
            .Width = 100
            .Height = 25
            .BackColor = Color.LightSteelBlue
            .Location = pLocation
            .BorderStyle = BorderStyle.FixedSingle
            pLocation.X = pLocation.X + (.Width - 1)
            mPanel.Controls.Add(cLbl)
        End With

        'cost and cost + titles
        cLbl = New System.Windows.Forms.Label
        With cLbl
            .Font = pFont
            .TextAlign = ContentAlignment.MiddleCenter
            .Text = "Cost"
            .Width = 175
            .Height = 25
            .Location = pLocation
            .BackColor = Color.LightSteelBlue
            .BorderStyle = BorderStyle.FixedSingle
            pLocation.X = pLocation.X + (.Width - 1)
            mPanel.Controls.Add(cLbl)
        End With
        cLbl = New System.Windows.Forms.Label
        With cLbl
            .Font = pFont
            .TextAlign = ContentAlignment.MiddleCenter
            .Text = "Cost+"
            .Width = 175
            .Height = 25
            .Location = pLocation
            .BackColor = Color.LightSteelBlue
            .BorderStyle = BorderStyle.FixedSingle
            pLocation.X = pLocation.X + (.Width - 1)
            mPanel.Controls.Add(cLbl)
        End With

        'go to next row
        pLocation.Y = pLocation.Y + (cLbl.Height - 1)
        ' The cursor moves down one row (Y from 72 to 96) and back to the left edge; every body
        ' row starts here.
        pLocation.X = 0


        ' Skill sets are fetched only when workstreams exist. A Nothing result sends the layout to
        ' the placeholder branch just like having no workstreams.
        SSets = Nothing
        If ShowWorkstream Then SSets = mTPProject.Workstreams.Skillsets()

        If (ShowWorkstream = False) Or (SSets Is Nothing) Then
            'don't draw skillset type or skillset info, just draw wp information and totals
            'Total row 1 for WP First Cell
            cLbl = New System.Windows.Forms.Label
            ' The placeholder label is 323 wide, covering all three left columns (175+75+75 minus
            ' two overlaps). It advances 322, so the stage cells still start at the usual column.
            With cLbl
                .Font = New System.Drawing.Font(pFont, FontStyle.Italic)
                .TextAlign = ContentAlignment.MiddleLeft
                .Text = "None"
                .Width = 323
                .Height = 25
                .Location = pLocation
                .BorderStyle = BorderStyle.FixedSingle
                pLocation.X = pLocation.X + (.Width - 1)
                mPanel.Controls.Add(cLbl)
            End With

            'titles - date range
            For Each cStage In mTPProject.Stages.Stages

                'fte
                cLbl = New System.Windows.Forms.Label
                ' In the placeholder row, each stage gets one gray 298-wide cell showing zero in
                ' the current culture's currency format in place of its three value cells.
                With cLbl
                    .Font = pFont
                    .TextAlign = ContentAlignment.MiddleRight
                    .Text = Format(0, "C")
                    .Width = 298
                    .BackColor = System.Drawing.Color.Gray
                    .Height = 25
                    .Location = pLocation
                    .BorderStyle = BorderStyle.FixedSingle
                    pLocation.X = pLocation.X + (.Width - 1)
                    mPanel.Controls.Add(cLbl)
                End With
            Next

            'skillset type total row

            'dur
            cLbl = New System.Windows.Forms.Label
            ' The four total cells of the placeholder row are left blank but keep the normal
            ' widths so the grid edge matches the header.
            With cLbl
                .Font = pFont
                .TextAlign = ContentAlignment.MiddleCenter
                .Text = ""
                .Width = 100
                .Height = 25
                .Location = pLocation
                .BorderStyle = BorderStyle.FixedSingle
                .BackColor = Color.White
                pLocation.X = pLocation.X + (.Width - 1)
                mPanel.Controls.Add(cLbl)
            End With
            'hour
            cLbl = New System.Windows.Forms.Label
            With cLbl
                .Font = pFont
                .TextAlign = ContentAlignment.MiddleCenter
                .Text = ""
                .Width = 100
                .Height = 25
                .Location = pLocation
                .BorderStyle = BorderStyle.FixedSingle
                .BackColor = Color.White
                pLocation.X = pLocation.X + (.Width - 1)
                mPanel.Controls.Add(cLbl)
            End With
            'cost
            cLbl = New System.Windows.Forms.Label
            With cLbl
                .Font = pFont
                .TextAlign = ContentAlignment.MiddleCenter
                .Text = ""
                .Width = 175
                .Height = 25
                .Location = pLocation
                .BorderStyle = BorderStyle.FixedSingle
                .BackColor = Color.White
                pLocation.X = pLocation.X + (.Width - 1)
                mPanel.Controls.Add(cLbl)
            End With
            'cost+
            cLbl = New System.Windows.Forms.Label
            With cLbl
                .Font = pFont
                .TextAlign = ContentAlignment.MiddleCenter
                .Text = ""
                .Width = 175
                .Height = 25
                .Location = pLocation
                .BorderStyle = BorderStyle.FixedSingle
                .BackColor = Color.White
                pLocation.X = pLocation.X + (.Width - 1)
                mPanel.Controls.Add(cLbl)
            End With

            'go to next row
            pLocation.Y = pLocation.Y + (cLbl.Height - 1)
            pLocation.X = 0

        Else
            ' Banner rows are Tomato. The colour switches to LightGoldenrodYellow for each
            ' sub-total row and is set back before the next type, so each type's rows share one
            ' pair of colours.
            bkColor = Color.Tomato
            'loop through skillset types
            For Each [cType] In mTPProject.Skillsets.mSSTypes.mTypes

                'total row 1 for ss type first cell
                cLbl = New System.Windows.Forms.Label
                ' Banner row for the type: its name, then blank cells across every column so the
                ' coloured band spans the full grid width. A type with no matching skill sets
                ' still gets a banner and a sub-total row.
                With cLbl
                    .Font = pFont
                    .TextAlign = ContentAlignment.MiddleLeft
                    .Text = [cType].Name
                    .UseMnemonic = False
                    .Width = 175
                    .Height = 25
                    .Location = pLocation
                    .BorderStyle = BorderStyle.FixedSingle
                    .BackColor = bkColor
                    pLocation.X = pLocation.X + (.Width - 1)
                    mPanel.Controls.Add(cLbl)
                End With
                'rate
                cLbl = New System.Windows.Forms.Label
                With cLbl
                    .Font = pFont
                    .TextAlign = ContentAlignment.MiddleRight
                    .Text = ""
                    .Width = 75
                    .Height = 25
                    .Location = pLocation
                    .BorderStyle = BorderStyle.FixedSingle
                    .BackColor = bkColor
                    pLocation.X = pLocation.X + (.Width - 1)
                    mPanel.Controls.Add(cLbl)
                End With
                'rate
                cLbl = New System.Windows.Forms.Label
                With cLbl
                    .Font = pFont
                    .TextAlign = ContentAlignment.MiddleRight
                    .Text = ""
                    .Width = 75
                    .Height = 25
                    .Location = pLocation
                    .BorderStyle = BorderStyle.FixedSingle
                    .BackColor = bkColor
                    pLocation.X = pLocation.X + (.Width - 1)
                    mPanel.Controls.Add(cLbl)
                End With
                ' The banner repeats the three per-stage blank cells so its band lines up with the
                ' FTE, Dur and Hours columns.
                For Each cStage In mTPProject.Stages.Stages
                    'fte
                    cLbl = New System.Windows.Forms.Label
                    With cLbl
                        .Font = pFont
                        .TextAlign = ContentAlignment.MiddleRight
                        .Text = ""
                        .Width = 100
                        .Height = 25
                        .BackColor = bkColor
                        .Location = pLocation
                        .BorderStyle = BorderStyle.FixedSingle
                        pLocation.X = pLocation.X + (.Width - 1)
                        mPanel.Controls.Add(cLbl)
                    End With
                    'dur
                    cLbl = New System.Windows.Forms.Label
                    With cLbl
                        .Font = pFont
                        .TextAlign = ContentAlignment.MiddleRight
                        .Text = ""
                        .Width = 100
                        .Height = 25
                        .BackColor = bkColor
                        .Location = pLocation
                        .BorderStyle = BorderStyle.FixedSingle
                        pLocation.X = pLocation.X + (.Width - 1)
                        mPanel.Controls.Add(cLbl)
                    End With
                    'Hours
                    cLbl = New System.Windows.Forms.Label
                    With cLbl
                        .Font = pFont
                        .TextAlign = ContentAlignment.MiddleRight
                        .Text = ""
                        .Width = 100
                        .Height = 25
                        .BackColor = bkColor
                        .Location = pLocation
                        .BorderStyle = BorderStyle.FixedSingle
                        pLocation.X = pLocation.X + (.Width - 1)
                        mPanel.Controls.Add(cLbl)
                    End With
                Next
                'total row 1 for last total cell
                cLbl = New System.Windows.Forms.Label
                With cLbl
                    .Font = pFont
                    .TextAlign = ContentAlignment.MiddleCenter
                    .Text = ""
                    .Width = 100
                    .Height = 25
                    .Location = pLocation
                    .BorderStyle = BorderStyle.FixedSingle
                    .BackColor = bkColor
                    pLocation.X = pLocation.X + (.Width - 1)
                    mPanel.Controls.Add(cLbl)
                End With
                'Hours
                cLbl = New System.Windows.Forms.Label
                With cLbl
                    .Font = pFont
                    .TextAlign = ContentAlignment.MiddleCenter
                    .Text = ""
                    .Width = 100
                    .Height = 25
                    .Location = pLocation
                    .BorderStyle = BorderStyle.FixedSingle
                    .BackColor = bkColor
                    pLocation.X = pLocation.X + (.Width - 1)
                    mPanel.Controls.Add(cLbl)
                End With
                'cost
                cLbl = New System.Windows.Forms.Label
                With cLbl
                    .Font = pFont
                    .TextAlign = ContentAlignment.MiddleRight
                    .Text = ""
                    .Width = 175
                    .Height = 25
                    .Location = pLocation
                    .BackColor = bkColor
                    .BorderStyle = BorderStyle.FixedSingle
                    pLocation.X = pLocation.X + (.Width - 1)
                    mPanel.Controls.Add(cLbl)
                End With
                'cost+
                cLbl = New System.Windows.Forms.Label
                With cLbl
                    .Font = pFont
                    .TextAlign = ContentAlignment.MiddleRight
                    .Text = ""
                    .Width = 175
                    .Height = 25
                    .Location = pLocation
                    .BackColor = bkColor
                    .BorderStyle = BorderStyle.FixedSingle
                    pLocation.X = pLocation.X + (.Width - 1)
                    mPanel.Controls.Add(cLbl)
                End With

                'go to next row
                pLocation.Y = pLocation.Y + (cLbl.Height - 1)
                ' Skill sets are listed in the order Workstreams.Skillsets() returns them. The
                ' outer loop filters them per type, so the list is scanned once for each type.
                pLocation.X = 0

                'for each resource in skillset type write the skillset information
                For Each cSS In SSets

                    'If ss.stype = skillset type then
                    If cSS.mType Is [cType] Then

                        'output skill set data
                        'title
                        cLbl = New System.Windows.Forms.Label
                        ' Reached only when the skill set's mType is the very same object as the
                        ' current type (the Is test compares references). A skill set whose type
                        ' object is not in the type list never appears on screen.
                        With cLbl
                            .Font = pFont
                            .TextAlign = ContentAlignment.MiddleLeft
                            .Text = cSS.Name
                            .UseMnemonic = False
                            .Width = 175
                            .Height = 25
                            .Location = pLocation
                            .BorderStyle = BorderStyle.FixedSingle
                            pLocation.X = pLocation.X + (.Width - 1)
                            mPanel.Controls.Add(cLbl)
                        End With

                        'rate
                        cLbl = New System.Windows.Forms.Label
                        With cLbl
                            .Font = pFont
                            .TextAlign = ContentAlignment.MiddleRight
                            ' Hourly rate shown in the current culture's currency format.
                            .Text = Format(cSS.RatePerHour, "C")
                            .Width = 75
                            .Height = 25
                            .Location = pLocation
                            .BorderStyle = BorderStyle.FixedSingle
                            pLocation.X = pLocation.X + (.Width - 1)
                            mPanel.Controls.Add(cLbl)
                        End With

                        'rate
                        cLbl = New System.Windows.Forms.Label
                        With cLbl
                            .Font = pFont
                            .TextAlign = ContentAlignment.MiddleRight
                            ' OverheadPercent is treated as a fraction: 0.15 becomes "15.00%". The
                            ' Excel export writes the raw fraction instead.
                            .Text = FormatNumber(cSS.OverheadPercent * 100, 2) & "%"
                            .Width = 75
                            .Height = 25
                            .Location = pLocation
                            .BorderStyle = BorderStyle.FixedSingle
                            pLocation.X = pLocation.X + (.Width - 1)
                            mPanel.Controls.Add(cLbl)
                        End With

                        ' For each stage, the row shows this skill set's FTE equivalent and hours,
                        ' rounded to one decimal. The Dur cell repeats the stage's own duration,
                        ' so it is the same on every row.
                        For Each cStage In mTPProject.Stages.Stages
                            'fte
                            cLbl = New System.Windows.Forms.Label
                            With cLbl
                                .Font = pFont
                                .TextAlign = ContentAlignment.MiddleRight
                                .Text = FormatNumber(cSS.FTEEquiv(cStage), 1)
                                .Width = 100
                                .Height = 25
                                .BackColor = Color.White
                                .Location = pLocation
                                .BorderStyle = BorderStyle.FixedSingle
                                pLocation.X = pLocation.X + (.Width - 1)
                                mPanel.Controls.Add(cLbl)
                            End With

                            'dur
                            cLbl = New System.Windows.Forms.Label
                            With cLbl
                                .Font = pFont
                                .TextAlign = ContentAlignment.MiddleRight
                                .Text = FormatNumber(cStage.Duration, 1)
                                .Width = 100
                                .Height = 25
                                .BackColor = Color.White
                                .Location = pLocation
                                .BorderStyle = BorderStyle.FixedSingle
                                pLocation.X = pLocation.X + (.Width - 1)
                                mPanel.Controls.Add(cLbl)
                            End With

                            'Hours
                            cLbl = New System.Windows.Forms.Label
                            With cLbl
                                .Font = pFont
                                .TextAlign = ContentAlignment.MiddleRight
                                .Text = FormatNumber(cSS.Hours(cStage), 1)
                                .Width = 100
                                .Height = 25
                                .BackColor = Color.White
                                .Location = pLocation
                                .BorderStyle = BorderStyle.FixedSingle
                                pLocation.X = pLocation.X + (.Width - 1)
                                mPanel.Controls.Add(cLbl)
                            End With
                        Next

                        'total for ss
                        'dur
                        cLbl = New System.Windows.Forms.Label
                        With cLbl
                            .Font = pFont
                            .TextAlign = ContentAlignment.MiddleCenter
                            ' With Option Strict Off, the value returned here is converted
                            ' implicitly to the label text using default formatting, without the
                            ' one-decimal rounding the per-stage cells apply. The same applies to
                            ' the Hours total below.
                            .Text = cSS.DurationInWeeks()
                            .Width = 100
                            .Height = 25
                            .Location = pLocation
                            .BorderStyle = BorderStyle.FixedSingle
                            .BackColor = Color.White
                            pLocation.X = pLocation.X + (.Width - 1)
                            mPanel.Controls.Add(cLbl)
                        End With
                        'Hours
                        cLbl = New System.Windows.Forms.Label
                        With cLbl
                            .Font = pFont
                            .TextAlign = ContentAlignment.MiddleCenter
                            .Text = cSS.Hours()
                            .Width = 100
                            .Height = 25
                            .Location = pLocation
                            .BorderStyle = BorderStyle.FixedSingle
                            .BackColor = Color.White
                            pLocation.X = pLocation.X + (.Width - 1)
                            mPanel.Controls.Add(cLbl)
                        End With
                        'cost
                        cLbl = New System.Windows.Forms.Label
                        With cLbl
                            .Font = pFont
                            .TextAlign = ContentAlignment.MiddleRight
                            .Text = Format(cSS.Cost(), "C")
                            .Width = 175
                            .Height = 25
                            .Location = pLocation
                            .BackColor = Color.White
                            .BorderStyle = BorderStyle.FixedSingle
                            pLocation.X = pLocation.X + (.Width - 1)
                            mPanel.Controls.Add(cLbl)
                        End With

                        'cost+
                        cLbl = New System.Windows.Forms.Label
                        With cLbl
                            .Font = pFont
                            .TextAlign = ContentAlignment.MiddleRight
                            ' Cost+ is the sum of CostOH() and Cost(). For example, 1000 and 150
                            ' give 1,150.00 in the culture's currency format.
                            .Text = Format(cSS.CostOH() + cSS.Cost(), "C")
                            .Width = 175
                            .Height = 25
                            .Location = pLocation
                            .BackColor = Color.White
                            .BorderStyle = BorderStyle.FixedSingle
                            pLocation.X = pLocation.X + (.Width - 1)
                            mPanel.Controls.Add(cLbl)
                        End With

                        'go to next row
                        pLocation.Y = pLocation.Y + (cLbl.Height - 1)
                        ' Each skill-set row advances the cursor one row, so the sub-total row
                        ' lands directly under the type's last skill set.
                        pLocation.X = 0

                    End If
                Next

                'skill set type sub total row
                bkColor = Color.LightGoldenrodYellow

                'total row 1 for first cell for sub total
                cLbl = New System.Windows.Forms.Label
                ' Sub-total row for the type. Its per-stage and total figures come from the
                ' aggregate methods on mTPProject.Skillsets, called with the type, not from
                ' summing the cells drawn above.
                With cLbl
                    .Font = pFont
                    .TextAlign = ContentAlignment.MiddleLeft
                    .Text = "Sub Total"
                    .UseMnemonic = False
                    .Width = 175
                    .Height = 25
                    .Location = pLocation
                    .BackColor = bkColor
                    .BorderStyle = BorderStyle.FixedSingle
                    pLocation.X = pLocation.X + (.Width - 1)
                    mPanel.Controls.Add(cLbl)
                End With
                'rate
                cLbl = New System.Windows.Forms.Label
                With cLbl
                    .Font = pFont
                    .TextAlign = ContentAlignment.MiddleRight
                    .Text = ""
                    .Width = 75
                    .Height = 25
                    .Location = pLocation
                    .BorderStyle = BorderStyle.FixedSingle
                    .BackColor = bkColor
                    pLocation.X = pLocation.X + (.Width - 1)
                    mPanel.Controls.Add(cLbl)
                End With
                'rate
                cLbl = New System.Windows.Forms.Label
                With cLbl
                    .Font = pFont
                    .TextAlign = ContentAlignment.MiddleRight
                    .Text = ""
                    .Width = 75
                    .Height = 25
                    .Location = pLocation
                    .BorderStyle = BorderStyle.FixedSingle
                    .BackColor = bkColor
                    pLocation.X = pLocation.X + (.Width - 1)
                    mPanel.Controls.Add(cLbl)
                End With


                'want total for each stage
                For Each cStage In mTPProject.Stages.Stages
                    'fte
                    cLbl = New System.Windows.Forms.Label
                    ' One FTE, Dur and Hours cell per stage, from FTEEquiv and Hours called with
                    ' both the type and the stage, rounded to one decimal.
                    With cLbl
                        .Font = pFont
                        .TextAlign = ContentAlignment.MiddleRight
                        .Text = FormatNumber(mTPProject.Skillsets.FTEEquiv([cType], cStage), 1)
                        .Width = 100
                        .Height = 25
                        .BackColor = bkColor
                        .Location = pLocation
                        .BorderStyle = BorderStyle.FixedSingle
                        pLocation.X = pLocation.X + (.Width - 1)
                        mPanel.Controls.Add(cLbl)
                    End With

                    'dur
                    cLbl = New System.Windows.Forms.Label
                    With cLbl
                        .Font = pFont
                        .TextAlign = ContentAlignment.MiddleRight
                        .Text = FormatNumber(cStage.Duration, 1)
                        .Width = 100
                        .Height = 25
                        .BackColor = bkColor
                        .Location = pLocation
                        .BorderStyle = BorderStyle.FixedSingle
                        pLocation.X = pLocation.X + (.Width - 1)
                        mPanel.Controls.Add(cLbl)
                    End With

                    'hours
                    cLbl = New System.Windows.Forms.Label
                    With cLbl
                        .Font = pFont
                        .TextAlign = ContentAlignment.MiddleRight
                        .Text = FormatNumber(mTPProject.Skillsets.Hours([cType], cStage), 1)
                        .Width = 100
                        .Height = 25
                        .BackColor = bkColor
                        .Location = pLocation
                        .BorderStyle = BorderStyle.FixedSingle
                        pLocation.X = pLocation.X + (.Width - 1)
                        mPanel.Controls.Add(cLbl)
                    End With
                Next

                'total for whole project
                'dur
                cLbl = New System.Windows.Forms.Label
                ' The duration total is left blank at type level; hours, cost and Cost+ come from
                ' the per-type overloads and are shown unrounded or as currency.
                With cLbl
                    .Font = pFont
                    .TextAlign = ContentAlignment.MiddleCenter
                    .Text = ""
                    .Width = 100
                    .Height = 25
                    .Location = pLocation
                    .BorderStyle = BorderStyle.FixedSingle
                    .BackColor = bkColor
                    pLocation.X = pLocation.X + (.Width - 1)
                    mPanel.Controls.Add(cLbl)
                End With
                'hours
                cLbl = New System.Windows.Forms.Label
                With cLbl
                    .Font = pFont
                    .TextAlign = ContentAlignment.MiddleCenter
                    .Text = mTPProject.Skillsets.Hours([cType])
                    .Width = 100
                    .Height = 25
                    .Location = pLocation
                    .BorderStyle = BorderStyle.FixedSingle
                    .BackColor = bkColor
                    pLocation.X = pLocation.X + (.Width - 1)
                    mPanel.Controls.Add(cLbl)
                End With
                'cost
                cLbl = New System.Windows.Forms.Label
                With cLbl
                    .Font = pFont
                    .TextAlign = ContentAlignment.MiddleRight
                    .Text = Format(mTPProject.Skillsets.Cost([cType]), "C")
                    .Width = 175
                    .Height = 25
                    .Location = pLocation
                    .BackColor = bkColor
                    .BorderStyle = BorderStyle.FixedSingle
                    pLocation.X = pLocation.X + (.Width - 1)
                    mPanel.Controls.Add(cLbl)
                End With
                'cost+
                cLbl = New System.Windows.Forms.Label
                With cLbl
                    .Font = pFont
                    .TextAlign = ContentAlignment.MiddleRight
                    .Text = Format(mTPProject.Skillsets.CostOH([cType]) + mTPProject.Skillsets.Cost([cType]), "C")
                    .Width = 175
                    .Height = 25
                    .Location = pLocation
                    .BackColor = bkColor
                    .BorderStyle = BorderStyle.FixedSingle
                    pLocation.X = pLocation.X + (.Width - 1)
                    mPanel.Controls.Add(cLbl)
                End With

                'go to next row
                pLocation.Y = pLocation.Y + (cLbl.Height - 1)
                pLocation.X = 0

                ' Back to the banner colour for the next type.
                bkColor = Color.Tomato
            Next
        End If

        'Total row 1 for first column
        cLbl = New System.Windows.Forms.Label
        ' The totals row is drawn in both branches. Its "Totals" cell is 323 wide like the
        ' placeholder, so it spans the three left columns.
        With cLbl
            .Font = pFont
            .TextAlign = ContentAlignment.MiddleCenter
            .Text = "Totals"
            .Width = 323
            .Height = 25
            .Location = pLocation
            .BorderStyle = BorderStyle.FixedSingle
            pLocation.X = pLocation.X + (.Width - 1)
            mPanel.Controls.Add(cLbl)
        End With
        'titles - date range
        For Each cStage In mTPProject.Stages.Stages

            'fte
            cLbl = New System.Windows.Forms.Label
            ' Project-level FTE and hours per stage come from Workstreams, not from the skill-set
            ' type sub-totals above.
            With cLbl
                .Font = pFont
                .TextAlign = ContentAlignment.MiddleRight
                .Text = FormatNumber(mTPProject.Workstreams.FTEEqiv(cStage), 1)
                .Width = 100
                .Height = 25
                .BackColor = Color.White
                .Location = pLocation
                .BorderStyle = BorderStyle.FixedSingle
                pLocation.X = pLocation.X + (.Width - 1)
                mPanel.Controls.Add(cLbl)
            End With

            'dur
            cLbl = New System.Windows.Forms.Label
            With cLbl
                .Font = pFont
                .TextAlign = ContentAlignment.MiddleRight
                .Text = FormatNumber(cStage.Duration, 1)
                .Width = 100
                .Height = 25
                .BackColor = Color.White
                .Location = pLocation
                .BorderStyle = BorderStyle.FixedSingle
                pLocation.X = pLocation.X + (.Width - 1)
                mPanel.Controls.Add(cLbl)
            End With

            'hour
            cLbl = New System.Windows.Forms.Label
            With cLbl
                .Font = pFont
                .TextAlign = ContentAlignment.MiddleRight
                .Text = FormatNumber(mTPProject.Workstreams.Hours(cStage), 1)
                .Width = 100
                .Height = 25
                .BackColor = Color.White
                .Location = pLocation
                .BorderStyle = BorderStyle.FixedSingle
                pLocation.X = pLocation.X + (.Width - 1)
                mPanel.Controls.Add(cLbl)
            End With
        Next
        'total last
        'dur
        cLbl = New System.Windows.Forms.Label
        ' The overall duration is implicitly converted to text from mTPProject.Stages.Duration,
        ' across all stages.
        With cLbl
            .Font = pFont
            .TextAlign = ContentAlignment.MiddleCenter
            .Text = mTPProject.Stages.Duration
            .Width = 100
            .Height = 25
            .Location = pLocation
            .BorderStyle = BorderStyle.FixedSingle
            .BackColor = Color.White
            pLocation.X = pLocation.X + (.Width - 1)
            mPanel.Controls.Add(cLbl)
        End With
        'hours
        cLbl = New System.Windows.Forms.Label
        With cLbl
            .Font = pFont
            .TextAlign = ContentAlignment.MiddleCenter
            .Text = mTPProject.Workstreams.Hours()
            .Width = 100
            .Height = 25
            .Location = pLocation
            .BorderStyle = BorderStyle.FixedSingle
            .BackColor = Color.White
            pLocation.X = pLocation.X + (.Width - 1)
            mPanel.Controls.Add(cLbl)
        End With
        'cost
        cLbl = New System.Windows.Forms.Label
        With cLbl
            .Font = pFont
            .TextAlign = ContentAlignment.MiddleRight
            .AutoSize = False
            .Text = Format(mTPProject.Workstreams.Cost(), "C")
            .Width = 175
            .Height = 25
            .Location = pLocation
            .BackColor = Color.White
            .BorderStyle = BorderStyle.FixedSingle
            pLocation.X = pLocation.X + (.Width - 1)
            mPanel.Controls.Add(cLbl)
        End With
        'cost+
        cLbl = New System.Windows.Forms.Label
        With cLbl
            .Font = pFont
            .TextAlign = ContentAlignment.MiddleRight
            ' The grand Cost+ is Workstreams.Cost() plus Workstreams.CostOH(), the same
            ' composition used on each skill-set row.
            .Text = Format(mTPProject.Workstreams.Cost() + mTPProject.Workstreams.CostOH(), "C")
            .Width = 175
            .Height = 25
            .Location = pLocation
            .BackColor = Color.White
            .BorderStyle = BorderStyle.FixedSingle
            pLocation.X = pLocation.X + (.Width - 1)
            mPanel.Controls.Add(cLbl)
        End With

        'go to next row
        pLocation.Y = pLocation.Y + (cLbl.Height - 1)
        ' After this final row, pLocation.Y is the bottom of the grid, which sets the panel
        ' height.
        pLocation.X = 0

        ' A 100-pixel margin is left below the last row.
        mPanel.Height = pLocation.Y + 100
        ' AutoScroll lets the box scroll when its host shows it smaller than the panel.
        ' PositionControls then resizes the box around the panel.
        Me.AutoScroll = True
        Me.Controls.Add(mPanel)
        Call PositionControls()
        ' Layout is resumed without forcing an immediate pass; the outer ResumeLayout below
        ' finishes the batch.
        mPanel.ResumeLayout(False)


        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' Moves the panel to the box origin and sizes the box to the panel plus 50 pixels each way. It
    ''' then asks each ccWorkProductSSRow that is a direct child of the box to position its own
    ''' controls. None of the labels MyInit creates qualify, because they live inside mPanel.
    ''' </summary>
    Private Sub PositionControls()
        Dim pCtrl As w.Control
        Dim pxbox As ccWorkProductSSRow

        mPanel.Location = New Point(0, 0)
        Me.Size = New Size(mPanel.Width + 50, mPanel.Height + 50)

        For Each pCtrl In Me.Controls
            If TypeOf pCtrl Is ccWorkProductSSRow Then
                pxbox = pCtrl
                pxbox.PositionControls()

            End If
        Next

    End Sub

    Public Sub Add() Implements ITPFrameBox.Add

    End Sub

    Public Sub Delete() Implements ITPFrameBox.Delete

    End Sub

    Public Sub RefreshBox() Implements ITPFrameBox.RefreshBox

    End Sub

    ''' <summary>
    ''' Opens Excel, adds a workbook, fills it through WriteReport, and only then shows Excel.
    ''' UserControl = True leaves Excel open for the user once this method's references go out of
    ''' scope.
    ''' </summary>
    Private Sub mBtnReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBtnReport.Click

        ' Excel objects are typed as Object and late-bound. Calls such as Workbooks.Add and
        ' Cells(...) compile only because Option Strict is Off.
        Dim pExcel As Object = Nothing
        Dim pBook As Object

        Try


            pExcel = CreateObject("Excel.Application")
            pBook = pExcel.Workbooks.Add
            Call WriteReport(pBook)

            Dim [cDate] As Date
            [cDate] = Now

            pExcel.Visible = True
            pExcel.UserControl = True

        Catch ex As System.Exception
            ' Any failure, including Excel not being installed, lands here. pExcel starts as
            ' Nothing, so QuitExcel receives Nothing when CreateObject itself failed.
            MsgBox("There was an exception: " & ex.Message & vbNewLine & vbNewLine & "You must have Microsoft Office installed in order to use this functionality.")
            sExport.QuitExcel(pExcel)

        End Try


    End Sub
    ''' <summary>
    ''' Despite its name, the parameter receives the workbook, and the report goes on its active
    ''' sheet. Row 1 holds the title and stage names, rows 2 and 3 the start and end dates, and row
    ''' 4 the column titles; data starts at row 5. Stage k (from 0) takes columns 4+3k to 6+3k, so
    ''' with two stages the totals occupy columns 10 to 13.
    ''' </summary>
    Private Sub WriteReport(ByRef pExcel As Object)
        Dim [cType] As sSSType
        Dim cStage As sStage
        Dim SCol As Integer
        Dim SRow As Integer
        Dim cSS As sSkillset

        Dim pSheet As Object = pExcel.ActiveSheet
        ' The title in A1 shares row 1 with the stage names, which start in column 4.
        pSheet.Cells(1, 1) = "Skill Set Summary By Stage"

        SCol = 1
        SRow = 1
        pSheet.Cells(SRow + 3, SCol) = "Skill Set"
        pSheet.Cells(SRow + 3, SCol + 1) = "Rate"
        pSheet.Cells(SRow + 3, SCol + 2) = "Overhead Percent"

        ' Start and end dates go in rows 2 and 3 of the first column and of each stage column.
        pSheet.Cells(SRow + 1, SCol) = "Start Date"
        pSheet.Cells(SRow + 2, SCol) = "End Date"

        SCol = 4
        For Each cStage In mTPProject.Stages.Stages
            pSheet.Cells(SRow, SCol) = cStage.Name
            ' Dates are written as month-day-year strings, not the shorter form used on screen.
            pSheet.Cells(SRow + 1, SCol) = cStage.StartDate.ToString("MM-dd-yyyy")
            pSheet.Cells(SRow + 2, SCol) = cStage.EndDate.ToString("MM-dd-yyyy")

            pSheet.Cells(SRow + 3, SCol) = "FTE"
            pSheet.Cells(SRow + 3, SCol + 1) = "Duration"
            pSheet.Cells(SRow + 3, SCol + 2) = "Hours"
            SCol = SCol + 3
        Next
        'Total
        pSheet.Cells(SRow + 1, SCol) = "Totals"
        ' "Totals" labels the first total column and "With Overhead" labels the Cost+ column,
        ' three to its right, both in row 2.
        pSheet.Cells(SRow + 1, SCol + 3) = "With Overhead"

        pSheet.Cells(SRow + 3, SCol) = "Duration"
        pSheet.Cells(SRow + 3, SCol + 1) = "Hours"
        pSheet.Cells(SRow + 3, SCol + 2) = "Cost"
        pSheet.Cells(SRow + 3, SCol + 3) = "Cost+"

        'Data Collection
        SRow = SRow + 4
        ' Each type writes its name row, one row per matching skill set and a sub-total row. For
        ' example, if the first type has two skill sets, its name goes in row 5, the skill sets in
        ' rows 6 and 7, the sub-total in row 8, and the next type starts at row 9.
        SCol = 1
        For Each [cType] In mTPProject.Skillsets.mSSTypes.mTypes
            SCol = 1
            pSheet.Cells(SRow, SCol) = [cType].Name
            SRow = SRow + 1
            cSS = Nothing
            ' The export scans mTPProject.Skillsets.Skillsets, while the screen lists
            ' Workstreams.Skillsets(), so the two can list different rows. Matching is by
            ' reference identity, as on screen.
            For Each cSS In mTPProject.Skillsets.Skillsets
                If cSS.mType Is [cType] Then
                    SCol = 1
                    pSheet.Cells(SRow, SCol) = cSS.Name
                    ' Rate, cost and Cost+ are written as currency-formatted strings. FTE, hours
                    ' and the overhead fraction are written as raw values, so Excel receives them
                    ' as numbers.
                    pSheet.Cells(SRow, SCol + 1) = Format(cSS.RatePerHour, "C")
                    pSheet.Cells(SRow, SCol + 2) = cSS.OverheadPercent
                    SCol = SCol + 3
                    For Each cStage In mTPProject.Stages.Stages
                        ' The per-stage FTE and hours are written unrounded; only the duration
                        ' goes through FormatNumber with one decimal.
                        pSheet.Cells(SRow, SCol) = cSS.FTEEquiv(cStage)
                        pSheet.Cells(SRow, SCol + 1) = FormatNumber(cStage.Duration, 1)
                        pSheet.Cells(SRow, SCol + 2) = cSS.Hours(cStage)
                        SCol = SCol + 3
                    Next
                    'total
                    pSheet.Cells(SRow, SCol) = cSS.DurationInWeeks()
                    pSheet.Cells(SRow, SCol + 1) = cSS.Hours()
                    pSheet.Cells(SRow, SCol + 2) = Format(cSS.Cost(), "C")
                    pSheet.Cells(SRow, SCol + 3) = Format(cSS.CostOH() + cSS.Cost(), "C")
                    SRow = SRow + 1
                End If
            Next
            'Total
            SCol = 1
            ' The sub-total row leaves the rate and overhead columns empty and starts its figures
            ' at column 4, like the skill-set rows.
            pSheet.Cells(SRow, SCol) = "Sub Total"
            SCol = SCol + 3
            For Each cStage In mTPProject.Stages.Stages
                pSheet.Cells(SRow, SCol) = mTPProject.Skillsets.FTEEquiv([cType], cStage)
                pSheet.Cells(SRow, SCol + 1) = FormatNumber(cStage.Duration, 1)
                pSheet.Cells(SRow, SCol + 2) = mTPProject.Skillsets.Hours([cType], cStage)
                SCol = SCol + 3
            Next
            'total
            pSheet.Cells(SRow, SCol) = ""
            ' The duration total is written as an empty string, matching the blank cell on screen.
            pSheet.Cells(SRow, SCol + 1) = mTPProject.Skillsets.Hours([cType])
            pSheet.Cells(SRow, SCol + 2) = Format(mTPProject.Skillsets.Cost([cType]), "C")
            pSheet.Cells(SRow, SCol + 3) = Format(mTPProject.Skillsets.CostOH([cType]) + mTPProject.Skillsets.Cost([cType]), "C")
            SRow = SRow + 1
        Next
        'Totals
        SCol = 1
        ' The grand totals row uses the Workstreams aggregates. Here the per-stage duration is
        ' written unformatted, unlike in the rows above.
        pSheet.Cells(SRow, SCol) = "Totals"
        SCol = SCol + 3
        For Each cStage In mTPProject.Stages.Stages
            pSheet.Cells(SRow, SCol) = mTPProject.Workstreams.FTEEqiv(cStage)
            pSheet.Cells(SRow, SCol + 1) = cStage.Duration
            pSheet.Cells(SRow, SCol + 2) = mTPProject.Workstreams.Hours(cStage)
            SCol = SCol + 3
        Next
        'total
        pSheet.Cells(SRow, SCol) = mTPProject.Stages.Duration()
        ' The overall duration comes from mTPProject.Stages.Duration(), with hours and costs from
        ' Workstreams. Cost+ adds CostOH() to Cost(), as on screen.
        pSheet.Cells(SRow, SCol + 1) = mTPProject.Workstreams.Hours()
        pSheet.Cells(SRow, SCol + 2) = Format(mTPProject.Workstreams.Cost(), "C")
        pSheet.Cells(SRow, SCol + 3) = Format(mTPProject.Workstreams.Cost() + mTPProject.Workstreams.CostOH(), "C")
        ' Only drops this method's reference to the sheet; the workbook and Excel stay open for
        ' the button handler to show.
        pSheet = Nothing

    End Sub
End Class
