''' <summary>
''' Builds a read-only cost report for one sTPProject as a grid of bordered labels on a scrolling
''' panel, and can also write the same figures into a new Excel workbook. The constructor that takes
''' the project runs InitializeComponent and then MyInit. MyInit lays out a two-row stage header,
''' then a work stream section with an indented sub-row for each skill set type, then a fixed cost
''' section, and ends with a grand total row; each section closes with a subtotal row. Every cell
''' shares three fonts that MyInit creates and Dispose releases. mBtnReport_Click starts the
''' spreadsheet application through late-bound COM and calls WriteReport, which walks the project in
''' the same order as MyInit but writes to worksheet rows and columns instead of pixel positions.
''' </summary>
Public Class ccReport1Box
    Inherits System.Windows.Forms.UserControl
    Implements ITPFrameBox

    Public Event CostChange As ITPFrameBox.CostChangeEventHandler Implements ITPFrameBox.CostChange


    'public properties
    'Private Variables
    Friend mTPProject As sTPProject
    ''' <summary>
    ''' Holds every report label. It is the only control MyInit adds to this user control, and
    ''' PositionControls sizes the control from it.
    ''' </summary>
    Friend mPanel As Panel
    ''' <summary>
    ''' Base font for nearly every cell, copied in regular style from the designer's mLblStageName
    ''' font. PagePrintFunction also draws with it.
    ''' </summary>
    Friend pFont As Font
    ''' <summary>
    ''' Fixed-size font used only for the stage date range row.
    ''' </summary>
    Private mDateFont As Font
    ''' <summary>
    ''' Italic form of pFont, used only for the "None" placeholder of an empty work stream or fixed
    ''' cost section.
    ''' </summary>
    Private mItalicFont As Font

    ''' <summary>
    ''' Hides the control and drops the panel reference, then lets the base class dispose the child
    ''' controls before it disposes the three shared fonts that every label refers to. The Nothing
    ''' checks skip fonts that were never created because MyInit did not run.
    ''' </summary>
    Public Overloads Sub Dispose() Implements ITPFrameBox.Dispose
        Me.Visible = False
        mPanel = Nothing
        MyBase.Dispose()
        If pFont IsNot Nothing Then pFont.Dispose()
        If mDateFont IsNot Nothing Then mDateFont.Dispose()
        If mItalicFont IsNot Nothing Then mItalicFont.Dispose()
    End Sub
    ''' <summary>
    ''' Runs the parameterless constructor first so that InitializeComponent has created
    ''' mLblStageName, whose font MyInit copies. The project is stored before MyInit reads it.
    ''' </summary>
    Public Sub New(ByRef pTPProject As sTPProject)
        MyClass.New()
        mTPProject = pTPProject
        MyInit()
    End Sub

    ''' <summary>
    ''' Creates only the designer controls and leaves mTPProject unset. MyInit reads mTPProject on
    ''' its first check.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Builds the whole grid in one pass while layout is suspended on both the control and the
    ''' panel. Two cursors place the cells: startLoc for the two header rows and lHomeLoc for every
    ''' row below them. After each cell the cursor moves right by the cell width less one, so
    ''' neighbouring borders overlap into a single line.
    ''' </summary>
    Public Sub MyInit()
        Me.SuspendLayout()
        Dim vStage As sStage
        ' Body rows start at Y = 72, one pixel above the bottom of the date row (48 + 25 = 73), so
        ' the first body row shares that border.
        Dim lHomeLoc As New Point(0, 72)
        ' Stage columns begin at X = 224, which is the 225-pixel label column less the one-pixel
        ' overlap, so header cells line up with the body cells below them.
        Dim startLoc As New Point(224, 24)
        pFont = New Font(mLblStageName.Font, FontStyle.Regular)
        mItalicFont = New Font(pFont, FontStyle.Italic)
        ' Fixed 7-point font, independent of the designer font.
        mDateFont = New Font("Verdana", 7.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        mPanel = New Panel
        mPanel.SuspendLayout()
        ' Placed at Y = 24 here, but PositionControls later moves the panel to the origin.
        mPanel.Location = New Point(0, 24)
        ' The designer labels are hidden; only their font is reused.
        mLblStageDate.Visible = False
        mLblStageName.Visible = False
        Dim hasWorkstreams As Boolean
        Dim hasFixedCosts As Boolean
        hasWorkstreams = True : hasFixedCosts = True
        ' With no stages there are no columns to draw, so the user is told and the method leaves
        ' after resuming layout. The panel is never added, so the control stays empty; the fonts
        ' created above already exist for Dispose.
        If mTPProject.Stages.Stages Is Nothing OrElse mTPProject.Stages.Stages.Length = 0 Then
            MsgBox("There are no Stages.  This report cannot be created.")
            mPanel.ResumeLayout(False)
            Me.ResumeLayout(False)
            Exit Sub
        End If
        ' A missing or empty work stream list or fixed cost list does not stop the report. That
        ' section then shows a single "None" row of zero values.
        If mTPProject.Workstreams.Workstreams Is Nothing OrElse mTPProject.Workstreams.Workstreams.Length = 0 Then
            hasWorkstreams = False
        End If
        If mTPProject.FixedCosts.mFixedCosts Is Nothing OrElse mTPProject.FixedCosts.mFixedCosts.Length = 0 Then
            hasFixedCosts = False
        End If
        Dim lbl As New Label
        ' First header row: one 128-pixel name cell per stage, in array order. Turning UseMnemonic
        ' off keeps an ampersand in a name as literal text.
        For Each vStage In mTPProject.Stages.Stages
            lbl = New Label
            lbl.Font = pFont
            lbl.TextAlign = ContentAlignment.MiddleCenter
            lbl.Text = vStage.Name
            lbl.UseMnemonic = False

            lbl.Width = 128
            lbl.Height = 26
            lbl.Location = startLoc
            lbl.BorderStyle = BorderStyle.FixedSingle
            ' Advances by 127, not 128, so neighbouring borders overlap. With three stages the
            ' cells start at X = 224, 351 and 478.
            startLoc.X += lbl.Width - 1
            mPanel.Controls.Add(lbl)
        Next
        'Adding Totals Label
        lbl = New Label
        ' The Totals header is 49 pixels tall so that it spans both header rows (24 to 73). It is
        ' 200 wide, which equals the Dur (50) and Cost (151) columns less their one-pixel overlap.
        ' With three stages it starts at X = 605.
        lbl.Font = pFont
        lbl.TextAlign = ContentAlignment.BottomCenter
        lbl.Text = "Totals"
        lbl.Width = 200
        lbl.Height = 49
        lbl.Location = startLoc
        lbl.BorderStyle = BorderStyle.FixedSingle
        startLoc.X += lbl.Width
        mPanel.Controls.Add(lbl)

        ' startLoc.X already includes the Totals width here, so the panel is 200 pixels wider than
        ' the grid. With three stages the width is 805 + 200 = 1005.
        mPanel.Width = startLoc.X + lbl.Width 'find your width!

        ' The second header row sits at Y = 48 and restarts at the first stage column.
        startLoc.Y = startLoc.Y + 24
        startLoc.X = 224
        Dim lb As Label
        For Each vStage In mTPProject.Stages.Stages
            lb = New Label
            lb.Font = mDateFont
            lb.TextAlign = ContentAlignment.MiddleCenter
            ' Each date cell shows the stage's start and end date joined by a hyphen, both in
            ' month/day/two-digit-year form.
            lb.Text = vStage.StartDate.ToString("M/d/yy") + " - " + vStage.EndDate.ToString("M/d/yy")
            lb.Width = 128
            lb.Height = 25
            lb.UseMnemonic = False
            lb.Location = startLoc
            lb.BorderStyle = BorderStyle.FixedSingle
            startLoc.X += lb.Width - 1
            mPanel.Controls.Add(lb)
        Next
        startLoc.Y += lb.Height

        lbl = New Label
        ' Work stream section header: a steel-blue row whose stage cells are blank and whose last
        ' two cells name the Dur and Cost columns.
        lbl.Font = pFont
        lbl.TextAlign = ContentAlignment.MiddleCenter
        lbl.Text = "Work Stream"
        lbl.Width = 225
        lbl.BackColor = Color.LightSteelBlue
        lbl.Height = 25
        lbl.Location = lHomeLoc
        lbl.BorderStyle = BorderStyle.FixedSingle
        ' X advances to 224, exactly where the first stage column begins in the header rows.
        lHomeLoc.X += lbl.Width - 1
        mPanel.Controls.Add(lbl)

        For Each vStage In mTPProject.Stages.Stages
            lbl = New Label
            lbl.Font = pFont
            lbl.TextAlign = ContentAlignment.MiddleCenter
            lbl.Text = ""
            lbl.Width = 128
            lbl.Height = 25
            lbl.BackColor = Color.LightSteelBlue
            lbl.Location = lHomeLoc
            lbl.BorderStyle = BorderStyle.FixedSingle
            lHomeLoc.X += lbl.Width - 1
            mPanel.Controls.Add(lbl)
        Next
        lbl = New Label
        lbl.Font = pFont
        lbl.TextAlign = ContentAlignment.MiddleCenter
        lbl.Text = "Dur"
        lbl.Width = 50
        lbl.Height = 25
        lbl.BackColor = Color.LightSteelBlue
        lbl.Location = lHomeLoc
        lbl.BorderStyle = BorderStyle.FixedSingle
        lHomeLoc.X += lbl.Width - 1
        mPanel.Controls.Add(lbl)

        lbl = New Label
        lbl.Font = pFont
        lbl.TextAlign = ContentAlignment.MiddleCenter
        lbl.Text = "Cost"
        ' The Cost cell ends at 224 + n*127 + 49 + 151, the same right edge as the Totals header.
        ' For three stages that is 654 + 151 = 805.
        lbl.Width = 151
        lbl.Height = 25
        lbl.Location = lHomeLoc
        lbl.BackColor = Color.LightSteelBlue
        lbl.BorderStyle = BorderStyle.FixedSingle
        lHomeLoc.X += lbl.Width - 1
        mPanel.Controls.Add(lbl)

        ' Each row moves down 24 so that its top border overlaps the previous row's bottom border.
        lHomeLoc.Y += lbl.Height - 1
        lHomeLoc.X = 0

        ' Placeholder row with an italic "None", gray zero stage cells, and zero duration and
        ' cost. This keeps the section's column count equal to the rest of the grid.
        If hasWorkstreams = False Then
            lbl = New Label
            lbl.Font = mItalicFont
            lbl.TextAlign = ContentAlignment.MiddleLeft
            lbl.Text = "None"

            lbl.Width = 225
            lbl.Height = 25
            lbl.Location = lHomeLoc
            lbl.BorderStyle = BorderStyle.FixedSingle
            lHomeLoc.X += lbl.Width - 1
            mPanel.Controls.Add(lbl)

            For Each vStage In mTPProject.Stages.Stages
                lbl = New Label
                lbl.Font = pFont
                lbl.TextAlign = ContentAlignment.MiddleRight
                ' Zero is formatted as currency in the current culture, the same way real costs
                ' are shown.
                lbl.Text = Format(0, "C")
                lbl.Width = 128
                lbl.BackColor = Color.Gray
                lbl.Height = 25
                lbl.Location = lHomeLoc
                lbl.BorderStyle = BorderStyle.FixedSingle
                lHomeLoc.X += lbl.Width - 1
                mPanel.Controls.Add(lbl)
            Next
            lbl = New Label
            lbl.Font = pFont
            lbl.TextAlign = ContentAlignment.MiddleCenter
            ' The Dur column shows a plain 0 rather than a currency value.
            lbl.Text = "0"
            lbl.Width = 50
            lbl.Height = 25
            lbl.Location = lHomeLoc
            lbl.BackColor = Color.White
            lbl.BorderStyle = BorderStyle.FixedSingle
            lHomeLoc.X += lbl.Width - 1
            mPanel.Controls.Add(lbl)

            lbl = New Label
            lbl.Font = pFont
            lbl.TextAlign = ContentAlignment.MiddleRight
            lbl.Text = Format(0, "C")
            lbl.Width = 151
            lbl.Height = 25
            lbl.Location = lHomeLoc
            lbl.BackColor = Color.White
            lbl.BorderStyle = BorderStyle.FixedSingle
            lHomeLoc.X += lbl.Width - 1
            mPanel.Controls.Add(lbl)

            lHomeLoc.Y += lbl.Height - 1
            lHomeLoc.X = 0
        Else
            Dim vWorkstream As sWorkstream
            Dim vSSType As sSSType
            ' One main row per work stream, followed by one indented row for every skill set type
            ' in the project, whether or not that type has a cost in this stream.
            For Each vWorkstream In mTPProject.Workstreams.Workstreams
                lbl = New Label
                lbl.Font = pFont
                lbl.TextAlign = ContentAlignment.MiddleLeft
                lbl.Text = vWorkstream.Name
                lbl.Width = 225
                lbl.UseMnemonic = False
                lbl.Height = 25
                lbl.Location = lHomeLoc
                lbl.BorderStyle = BorderStyle.FixedSingle
                lHomeLoc.X += lbl.Width - 1
                mPanel.Controls.Add(lbl)
                For Each vStage In mTPProject.Stages.Stages
                    ' Stages the work stream does not cover are drawn gray with a zero, and Cost
                    ' is not called for that stage.
                    If vWorkstream.StageEnabled(vStage) Then
                        lbl = New Label
                        lbl.Font = pFont
                        lbl.TextAlign = ContentAlignment.MiddleRight
                        ' Enabled stages show the stream's cost for that stage in the current
                        ' culture's currency format.
                        lbl.Text = Format(vWorkstream.Cost(vStage), "C")
                        lbl.Width = 128
                        lbl.Height = 25
                        lbl.BackColor = Color.White
                        lbl.Location = lHomeLoc
                        lbl.BorderStyle = BorderStyle.FixedSingle
                        lHomeLoc.X += lbl.Width - 1
                        mPanel.Controls.Add(lbl)
                    Else
                        lbl = New Label
                        lbl.Font = pFont
                        lbl.TextAlign = ContentAlignment.MiddleRight
                        lbl.BackColor = Color.Gray
                        lbl.Text = Format(0, "C")
                        lbl.Width = 128
                        lbl.Height = 25
                        lbl.Location = lHomeLoc
                        lbl.BorderStyle = BorderStyle.FixedSingle
                        lHomeLoc.X += lbl.Width - 1
                        mPanel.Controls.Add(lbl)
                    End If
                Next
                lbl = New Label
                lbl.Font = pFont
                lbl.TextAlign = ContentAlignment.MiddleCenter
                ' DurationInWeeks is converted to text implicitly. The same value is repeated on
                ' every skill set sub-row below.
                lbl.Text = vWorkstream.DurationInWeeks
                lbl.Width = 50
                lbl.Height = 25
                lbl.Location = lHomeLoc
                lbl.BorderStyle = BorderStyle.FixedSingle
                lbl.BackColor = Color.White
                lHomeLoc.X += lbl.Width - 1
                mPanel.Controls.Add(lbl)

                lbl = New Label
                lbl.Font = pFont
                lbl.TextAlign = ContentAlignment.MiddleRight
                ' Cost with no argument supplies the stream's total for the last column.
                lbl.Text = Format(vWorkstream.Cost, "C")
                lbl.Width = 151
                lbl.Height = 25
                lbl.Location = lHomeLoc
                lbl.BackColor = Color.White
                lbl.BorderStyle = BorderStyle.FixedSingle
                lHomeLoc.X += lbl.Width - 1
                mPanel.Controls.Add(lbl)

                lHomeLoc.Y += lbl.Height - 1
                lHomeLoc.X = 0
                ' All skill set sub-rows share this background, which sets them apart from the
                ' white main row.
                Dim WSColor As Color = Color.BlanchedAlmond
                For Each vSSType In mTPProject.Skillsets.mSSTypes.mTypes

                    lbl = New Label
                    lbl.Font = pFont
                    lbl.TextAlign = ContentAlignment.MiddleLeft
                    ' Two leading spaces indent the skill set name under its work stream.
                    lbl.Text = "  " + vSSType.Name
                    lbl.Width = 225
                    lbl.UseMnemonic = False
                    lbl.Height = 25
                    lbl.BackColor = WSColor
                    lbl.Location = lHomeLoc
                    lbl.BorderStyle = BorderStyle.FixedSingle
                    lHomeLoc.X += lbl.Width - 1
                    mPanel.Controls.Add(lbl)
                    For Each vStage In mTPProject.Stages.Stages
                        ' Uses the same stage test as the main row, so a stage the stream does not
                        ' cover is gray on every sub-row too.
                        If vWorkstream.StageEnabled(vStage) Then
                            lbl = New Label
                            lbl.Font = pFont
                            lbl.TextAlign = ContentAlignment.MiddleRight
                            lbl.Text = Format(vWorkstream.Cost(vSSType, vStage), "C")
                            lbl.Width = 128
                            lbl.Height = 25
                            lbl.BackColor = WSColor
                            lbl.Location = lHomeLoc
                            lbl.BorderStyle = BorderStyle.FixedSingle
                            lHomeLoc.X += lbl.Width - 1
                            mPanel.Controls.Add(lbl)
                        Else
                            lbl = New Label
                            lbl.Font = pFont
                            lbl.TextAlign = ContentAlignment.MiddleRight
                            lbl.BackColor = Color.Gray
                            lbl.Text = Format(0, "C")
                            lbl.Width = 128
                            lbl.Height = 25
                            lbl.Location = lHomeLoc
                            lbl.BorderStyle = BorderStyle.FixedSingle
                            lHomeLoc.X += lbl.Width - 1
                            mPanel.Controls.Add(lbl)
                        End If

                    Next

                    lbl = New Label
                    lbl.Font = pFont
                    lbl.TextAlign = ContentAlignment.MiddleCenter
                    lbl.Text = vWorkstream.DurationInWeeks
                    lbl.Width = 50
                    lbl.BackColor = WSColor
                    lbl.Height = 25
                    lbl.Location = lHomeLoc
                    lbl.BorderStyle = BorderStyle.FixedSingle
                    lHomeLoc.X += lbl.Width - 1
                    mPanel.Controls.Add(lbl)

                    lbl = New Label
                    lbl.Font = pFont
                    lbl.TextAlign = ContentAlignment.MiddleRight
                    ' The total column calls the two-argument Cost with Nothing in place of a
                    ' stage.
                    lbl.Text = Format(vWorkstream.Cost(vSSType, Nothing), "C")
                    lbl.Width = 151
                    lbl.Height = 25
                    lbl.Location = lHomeLoc
                    lbl.BackColor = WSColor
                    lbl.BorderStyle = BorderStyle.FixedSingle
                    lHomeLoc.X += lbl.Width - 1
                    mPanel.Controls.Add(lbl)

                    lHomeLoc.Y += lbl.Height - 1
                    lHomeLoc.X = 0
                Next
                vSSType = Nothing
            Next
        End If
        'SubTotal header line
        lbl = New Label
        ' Work stream subtotal row. Its per-stage and overall figures come from the Workstreams
        ' collection's own Cost methods, not from adding up the cells drawn above.
        lbl.Font = pFont
        lbl.TextAlign = ContentAlignment.MiddleCenter
        lbl.Text = "Sub Totals"
        lbl.Width = 225
        lbl.Height = 25
        lbl.Location = lHomeLoc
        lbl.BorderStyle = BorderStyle.FixedSingle
        lHomeLoc.X += lbl.Width - 1
        mPanel.Controls.Add(lbl)
        'The sub total for each stage line item
        For Each vStage In mTPProject.Stages.Stages
            lbl = New Label
            lbl.Font = pFont
            lbl.TextAlign = ContentAlignment.MiddleRight
            lbl.Text = Format(mTPProject.Workstreams.Cost(vStage), "C")
            lbl.Width = 128
            lbl.Height = 25
            lbl.BackColor = Color.White
            lbl.Location = lHomeLoc
            lbl.BorderStyle = BorderStyle.FixedSingle
            lHomeLoc.X += lbl.Width - 1
            mPanel.Controls.Add(lbl)
        Next
        lbl = New Label
        lbl.Font = pFont
        lbl.TextAlign = ContentAlignment.MiddleCenter
        ' The Dur cell in the subtotal and total rows shows the project's stage duration, not any
        ' single stream's duration.
        lbl.Text = mTPProject.Stages.Duration
        lbl.Width = 50
        lbl.Height = 25
        lbl.Location = lHomeLoc
        lbl.BorderStyle = BorderStyle.FixedSingle
        lbl.BackColor = Color.White
        lHomeLoc.X += lbl.Width - 1
        mPanel.Controls.Add(lbl)

        'The first costs column
        lbl = New Label
        lbl.Font = pFont
        lbl.TextAlign = ContentAlignment.MiddleRight
        lbl.Text = Format(mTPProject.Workstreams.Cost, "C")
        lbl.Width = 151
        lbl.Height = 25
        lbl.Location = lHomeLoc
        lbl.BackColor = Color.White
        lbl.BorderStyle = BorderStyle.FixedSingle
        lHomeLoc.X += lbl.Width - 1
        mPanel.Controls.Add(lbl)

        lHomeLoc.Y += lbl.Height - 1
        lHomeLoc.X = 0

        lbl = New Label
        ' The fixed cost section repeats the work stream layout: a steel-blue header, one row per
        ' item, then a subtotal row.
        lbl.Font = pFont
        lbl.TextAlign = ContentAlignment.MiddleCenter
        lbl.Text = "Fixed Cost"
        lbl.Width = 225
        lbl.Height = 25
        lbl.Location = lHomeLoc
        lbl.BackColor = Color.LightSteelBlue
        lbl.BorderStyle = BorderStyle.FixedSingle
        lHomeLoc.X += lbl.Width - 1
        mPanel.Controls.Add(lbl)

        For Each vStage In mTPProject.Stages.Stages
            lbl = New Label
            lbl.Font = pFont
            lbl.TextAlign = ContentAlignment.MiddleCenter
            lbl.Text = ""
            lbl.BackColor = Color.LightSteelBlue
            lbl.Width = 128
            lbl.Height = 25
            lbl.Location = lHomeLoc
            lbl.BorderStyle = BorderStyle.FixedSingle
            lHomeLoc.X += lbl.Width - 1
            mPanel.Controls.Add(lbl)
        Next

        lbl = New Label
        lbl.Font = pFont
        lbl.TextAlign = ContentAlignment.MiddleCenter
        lbl.Text = "Dur"
        lbl.Width = 50
        lbl.Height = 25
        lbl.BackColor = Color.LightSteelBlue
        lbl.Location = lHomeLoc
        lbl.BorderStyle = BorderStyle.FixedSingle
        lHomeLoc.X += lbl.Width - 1
        mPanel.Controls.Add(lbl)

        lbl = New Label
        lbl.Font = pFont
        lbl.TextAlign = ContentAlignment.MiddleCenter
        lbl.Text = "Cost"
        lbl.Width = 151
        lbl.Height = 25
        lbl.BackColor = Color.LightSteelBlue
        lbl.Location = lHomeLoc
        lbl.BorderStyle = BorderStyle.FixedSingle
        lHomeLoc.X += lbl.Width - 1
        mPanel.Controls.Add(lbl)

        lHomeLoc.Y += lbl.Height - 1
        lHomeLoc.X = 0

        If hasFixedCosts = False Then
            lbl = New Label
            lbl.Font = mItalicFont
            lbl.TextAlign = ContentAlignment.MiddleLeft
            lbl.Text = "None"

            lbl.Width = 225
            lbl.Height = 25
            lbl.Location = lHomeLoc
            lbl.BorderStyle = BorderStyle.FixedSingle
            lHomeLoc.X += lbl.Width - 1
            mPanel.Controls.Add(lbl)

            For Each vStage In mTPProject.Stages.Stages
                lbl = New Label
                lbl.Font = pFont
                lbl.TextAlign = ContentAlignment.MiddleRight
                lbl.Text = Format(0, "C")
                lbl.Width = 128
                lbl.BackColor = Color.Gray
                lbl.Height = 25
                lbl.Location = lHomeLoc
                lbl.BorderStyle = BorderStyle.FixedSingle
                lHomeLoc.X += lbl.Width - 1
                mPanel.Controls.Add(lbl)
            Next
            lbl = New Label
            lbl.Font = pFont
            lbl.TextAlign = ContentAlignment.MiddleCenter
            lbl.Text = "0"
            lbl.Width = 50
            lbl.Height = 25
            lbl.Location = lHomeLoc
            lbl.BackColor = Color.White
            lbl.BorderStyle = BorderStyle.FixedSingle
            lHomeLoc.X += lbl.Width - 1
            mPanel.Controls.Add(lbl)

            lbl = New Label
            lbl.Font = pFont
            lbl.TextAlign = ContentAlignment.MiddleRight
            lbl.Text = Format(0, "C")
            lbl.Width = 151
            lbl.Height = 25
            lbl.Location = lHomeLoc
            lbl.BackColor = Color.White
            lbl.BorderStyle = BorderStyle.FixedSingle
            lHomeLoc.X += lbl.Width - 1
            mPanel.Controls.Add(lbl)

            lHomeLoc.Y += lbl.Height - 1
            lHomeLoc.X = 0
        Else
            Dim vFixedCost As sFixedCost
            ' Fixed costs have no skill set breakdown, so each one gets a single row.
            For Each vFixedCost In mTPProject.FixedCosts.mFixedCosts
                lbl = New Label
                lbl.Font = pFont
                lbl.TextAlign = ContentAlignment.MiddleLeft
                lbl.Text = vFixedCost.Name
                lbl.UseMnemonic = False
                lbl.Width = 225
                lbl.Height = 25
                lbl.Location = lHomeLoc
                lbl.BorderStyle = BorderStyle.FixedSingle
                lHomeLoc.X += lbl.Width - 1
                mPanel.Controls.Add(lbl)

                For Each vStage In mTPProject.Stages.Stages
                    ' A stage cell shows a white value only when the fixed cost for that stage is
                    ' above zero. A zero or negative amount is drawn as a gray zero.
                    If vFixedCost.Cost(vStage) > 0 Then
                        lbl = New Label
                        lbl.Font = pFont
                        lbl.TextAlign = ContentAlignment.MiddleRight
                        lbl.Text = Format(vFixedCost.Cost(vStage), "C")
                        lbl.Width = 128
                        lbl.Height = 25
                        lbl.BackColor = Color.White
                        lbl.Location = lHomeLoc
                        lbl.BorderStyle = BorderStyle.FixedSingle
                        lHomeLoc.X += lbl.Width - 1
                        mPanel.Controls.Add(lbl)
                    Else
                        lbl = New Label
                        lbl.Font = pFont
                        lbl.TextAlign = ContentAlignment.MiddleRight
                        lbl.BackColor = Color.Gray
                        lbl.Text = Format(0, "C")
                        lbl.Width = 128
                        lbl.Height = 25
                        lbl.Location = lHomeLoc
                        lbl.BorderStyle = BorderStyle.FixedSingle
                        lHomeLoc.X += lbl.Width - 1
                        mPanel.Controls.Add(lbl)
                    End If
                Next
                lbl = New Label
                lbl.Font = pFont
                lbl.TextAlign = ContentAlignment.MiddleCenter
                lbl.Text = vFixedCost.DurationInWeeks
                lbl.Width = 50
                lbl.Height = 25
                lbl.Location = lHomeLoc
                lbl.BorderStyle = BorderStyle.FixedSingle
                lbl.BackColor = Color.White
                lHomeLoc.X += lbl.Width - 1
                mPanel.Controls.Add(lbl)

                lbl = New Label
                lbl.Font = pFont
                lbl.TextAlign = ContentAlignment.MiddleRight
                lbl.Text = Format(vFixedCost.Cost, "C")
                lbl.Width = 151
                lbl.Height = 25
                lbl.Location = lHomeLoc
                lbl.BackColor = Color.White
                lbl.BorderStyle = BorderStyle.FixedSingle
                lHomeLoc.X += lbl.Width - 1
                mPanel.Controls.Add(lbl)

                lHomeLoc.Y += lbl.Height - 1
                lHomeLoc.X = 0
            Next
        End If
        'SubTotal header line
        lbl = New Label
        ' Fixed cost subtotal row. Per-stage values come from FixedCosts.Cost(vStage), and the
        ' overall value comes from FixedCosts.Cost.
        lbl.Font = pFont
        lbl.TextAlign = ContentAlignment.MiddleCenter
        lbl.Text = "Sub Totals"
        lbl.Width = 225
        lbl.Height = 25
        lbl.Location = lHomeLoc
        lbl.BorderStyle = BorderStyle.FixedSingle
        lHomeLoc.X += lbl.Width - 1
        mPanel.Controls.Add(lbl)
        'The sub total for each stage line item
        For Each vStage In mTPProject.Stages.Stages
            lbl = New Label
            lbl.Font = pFont
            lbl.TextAlign = ContentAlignment.MiddleRight
            lbl.Text = Format(mTPProject.FixedCosts.Cost(vStage), "C")
            lbl.Width = 128
            lbl.Height = 25
            lbl.BackColor = Color.White
            lbl.Location = lHomeLoc
            lbl.BorderStyle = BorderStyle.FixedSingle
            lHomeLoc.X += lbl.Width - 1
            mPanel.Controls.Add(lbl)
        Next
        lbl = New Label
        lbl.Font = pFont
        lbl.TextAlign = ContentAlignment.MiddleCenter
        lbl.Text = mTPProject.Stages.Duration
        lbl.Width = 50
        lbl.Height = 25
        lbl.Location = lHomeLoc
        lbl.BorderStyle = BorderStyle.FixedSingle
        lbl.BackColor = Color.White
        lHomeLoc.X += lbl.Width - 1
        mPanel.Controls.Add(lbl)

        'The first costs column
        lbl = New Label
        lbl.Font = pFont
        lbl.TextAlign = ContentAlignment.MiddleRight
        lbl.Text = Format(mTPProject.FixedCosts.Cost, "C")
        lbl.Width = 151
        lbl.Height = 25
        lbl.Location = lHomeLoc
        lbl.BackColor = Color.White
        lbl.BorderStyle = BorderStyle.FixedSingle
        lHomeLoc.X += lbl.Width - 1
        mPanel.Controls.Add(lbl)

        lHomeLoc.Y += lbl.Height - 1
        lHomeLoc.X = 0

        'Total Costs Summary
        lbl = New Label
        ' The grand total row uses the project's own Cost methods, whereas WriteReport adds the
        ' fixed cost and work stream figures itself.
        lbl.Font = pFont
        lbl.TextAlign = ContentAlignment.MiddleCenter
        lbl.Text = "Totals"
        lbl.Width = 225
        lbl.Height = 25
        lbl.Location = lHomeLoc
        lbl.BorderStyle = BorderStyle.FixedSingle
        lHomeLoc.X += lbl.Width - 1
        mPanel.Controls.Add(lbl)

        For Each vStage In mTPProject.Stages.Stages
            lbl = New Label
            lbl.Font = pFont
            lbl.TextAlign = ContentAlignment.MiddleRight
            lbl.Text = Format(mTPProject.Cost(vStage), "C")
            lbl.Width = 128
            lbl.Height = 25
            lbl.BackColor = Color.White
            lbl.Location = lHomeLoc
            lbl.BorderStyle = BorderStyle.FixedSingle
            lHomeLoc.X += lbl.Width - 1
            mPanel.Controls.Add(lbl)
        Next
        lbl = New Label
        lbl.Font = pFont
        lbl.TextAlign = ContentAlignment.MiddleCenter
        lbl.Text = mTPProject.Stages.Duration
        lbl.Width = 50
        lbl.Height = 25
        lbl.Location = lHomeLoc
        lbl.BorderStyle = BorderStyle.FixedSingle
        lbl.BackColor = Color.White
        lHomeLoc.X += lbl.Width - 1
        mPanel.Controls.Add(lbl)

        lbl = New Label
        lbl.Font = pFont
        lbl.TextAlign = ContentAlignment.MiddleRight
        lbl.Text = Format(mTPProject.Cost, "C")
        lbl.Width = 151
        lbl.Height = 25
        lbl.Location = lHomeLoc
        lbl.BackColor = Color.White
        lbl.BorderStyle = BorderStyle.FixedSingle
        lHomeLoc.X += lbl.Width - 1
        mPanel.Controls.Add(lbl)

        lHomeLoc.Y += lbl.Height - 1
        lHomeLoc.X = 0

        ' Leaves 100 pixels of spare height below the last row; PositionControls adds another 50.
        mPanel.Height = lHomeLoc.Y + 100

        ' AutoScroll lets the user scroll when the grid is larger than the space the host gives
        ' the control.
        Me.AutoScroll = True
        'add panel
        Me.Controls.Add(mPanel)

        ' Runs after the panel has been added, so the control's size is taken from the finished
        ' panel.
        PositionControls()
        mPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
    ''' <summary>
    ''' Moves the panel to the origin and sizes the control to the panel plus a 50-pixel margin each
    ''' way; in the three-stage example the width becomes 1055. It then asks each direct child that
    ''' is a ccWorkProductSSRow to position its own controls.
    ''' </summary>
    Private Sub PositionControls()
        mPanel.Location = New Point(0, 0)

        Me.Size = New Size(mPanel.Width + 50, mPanel.Height + 50)
        Dim lcon As ccWorkProductSSRow
        Dim lMyControl As Control
        For Each lMyControl In Me.Controls
            If TypeOf lMyControl Is ccWorkProductSSRow Then
                lcon = CType(lMyControl, ccWorkProductSSRow)
                lcon.PositionControls()
            End If
        Next
    End Sub

    ''' <summary>
    ''' The ITPFrameBox editing members do nothing. The grid is built from the project in MyInit,
    ''' and nothing here rebuilds it afterwards.
    ''' </summary>
    Public Sub Add() Implements ITPFrameBox.Add

    End Sub

    Public Sub Delete() Implements ITPFrameBox.Delete

    End Sub

    Public Sub RefreshBox() Implements ITPFrameBox.RefreshBox

    End Sub

    ''' <summary>
    ''' Shows a print dialog and, if the user confirms, prints a document whose pages are drawn by
    ''' PagePrintFunction. Any exception from printing is caught and ignored. The document and the
    ''' dialog are disposed whether or not anything was printed.
    ''' </summary>
    Private Sub printer_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmPrint As New PrintDialog
        Dim pd As New System.Drawing.Printing.PrintDocument
        pd.DocumentName = "my document"
        frmPrint.Document = pd
        AddHandler pd.PrintPage, AddressOf Me.PagePrintFunction
        If frmPrint.ShowDialog() = DialogResult.OK Then
            Try
                pd.Print()
            Catch ex As Exception
            End Try
        End If

        pd.Dispose()
        frmPrint.Dispose()
    End Sub
    ''' <summary>
    ''' PrintPage handler attached in printer_Click. It draws with pFont, which only exists after
    ''' MyInit has run.
    ''' </summary>
    Public Sub PagePrintFunction(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim NumberOfLines, intIndex As Single
        e.Graphics.DrawString("MY TEXT", pFont, Brushes.Black, 0, NumberOfLines * intIndex)
        intIndex += 1
        Dim strLines As String = "MY TEXT 2"
        Do While strLines.IndexOf(vbCrLf) > 0
            strLines.Substring(strLines.IndexOf(vbCrLf) + 2)
            intIndex += 1
        Loop
    End Sub

    ''' <summary>
    ''' Creates the spreadsheet application by ProgID through late-bound COM, so no interop
    ''' reference is needed at compile time. WriteReport fills the active sheet of a new workbook,
    ''' and the application is then made visible and handed to the user.
    ''' </summary>
    Private Sub mBtnReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mBtnReport.Click
        Dim temp As Date
        Dim excelApp As Object = Nothing
        Try
            Dim x As Object

            'Create a new instance of Microsoft Excel.
            excelApp = CreateObject("Excel.Application")

            x = excelApp.Workbooks.Add


            WriteReport(x)
            temp = Now
            ' Setting Visible and UserControl to True leaves the instance open for the user after
            ' this method drops its references.
            excelApp.Visible = True
            excelApp.UserControl = True
            x = Nothing

            excelApp = Nothing
            'Now that you're done with the update, release the OLE Automation interface.

        Catch objException As Exception

            'Show the message.
            MsgBox("There was an exception: " + objException.Message + vbCrLf + vbCrLf + _
            "You must have Microsoft Office installed in order to use this functionality.")
            ' Any failure, including the application not being installed, shows the message and
            ' passes the instance to sExport.QuitExcel. excelApp is still Nothing here if
            ' CreateObject itself failed.
            sExport.QuitExcel(excelApp)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the report into the active sheet, using col2 as the row and col as the column, both
    ''' 1-based. Row 1 holds the title, row 2 the stage names from column B followed by "Totals",
    ''' rows 3 and 4 the start and end dates, and row 5 the work stream header with Dur and Cost
    ''' after the stage columns. With three stages the names fill B2 to D2, Totals is in E2, and Dur
    ''' and Cost go to E5 and F5.
    ''' </summary>
    Private Sub WriteReport(ByRef pExcel As Object)
        Dim x As Object
        Dim vStage As sStage
        Dim vWorkstream As sWorkstream
        Dim col, col2 As Integer
        x = pExcel.ActiveSheet
        x.Cells(1, 1) = "Cost Summary By Stage"
        col = 2 : col2 = 2

        For Each vStage In mTPProject.Stages.Stages
            x.Cells(col2, col) = vStage.Name
            col += 1
        Next
        x.Cells(col2, col) = "Totals"
        col2 += 1 : col = 1
        x.Cells(col2, col) = "Start Date"
        x.Cells(col2 + 1, col) = "End Date"
        x.Cells(col2 + 2, col) = "Work Stream"

        col = 2
        For Each vStage In mTPProject.Stages.Stages
            ' Dates are written as MM-dd-yyyy text, unlike the M/d/yy form on screen.
            x.Cells(col2, col) = vStage.StartDate.ToString("MM-dd-yyyy")
            x.Cells(col2 + 1, col) = vStage.EndDate.ToString("MM-dd-yyyy")
            col += 1
        Next

        x.Cells(col2 + 2, col) = "Dur"
        x.Cells(col2 + 2, col + 1) = "Cost"
        ' Data rows begin at row 6.
        col2 += 3 : col = 1

        Dim vsstype As sSSType
        ' Only a Nothing array skips this block. An empty array writes no stream rows but still
        ' writes the subtotal row.
        If mTPProject.Workstreams.Workstreams Is Nothing = False Then
            For Each vWorkstream In mTPProject.Workstreams.Workstreams
                x.Cells(col2, col) = vWorkstream.Name
                col += 1
                For Each vStage In mTPProject.Stages.Stages
                    ' Unlike the on-screen grid, every stage is written here, including stages the
                    ' stream does not cover, using whatever Cost returns.
                    x.Cells(col2, col) = Format(vWorkstream.Cost(vStage), "C")
                    col += 1
                Next
                x.Cells(col2, col) = vWorkstream.DurationInWeeks
                x.Cells(col2, col + 1) = Format(vWorkstream.Cost, "C")
                col2 += 1 : col = 1
                ' Skill set rows follow each stream row, without the indent used on screen.
                For Each vsstype In mTPProject.Skillsets.mSSTypes.mTypes
                    x.Cells(col2, col) = vsstype.Name
                    col += 1
                    For Each vStage In mTPProject.Stages.Stages
                        x.Cells(col2, col) = Format(vWorkstream.Cost(vsstype, vStage), "C")
                        col += 1
                    Next
                    x.Cells(col2, col) = vWorkstream.DurationInWeeks
                    x.Cells(col2, col + 1) = _
                       Format(vWorkstream.Cost(vsstype, Nothing), "C")
                    col2 += 1 : col = 1
                Next
            Next
            'subtotals for workstreams
            x.Cells(col2, col) = "Sub Totals"
            col += 1
            For Each vStage In mTPProject.Stages.Stages
                Dim temp As Double = mTPProject.Workstreams.Cost(vStage)
                x.Cells(col2, col) = Format(temp, "C")
                col += 1
            Next
            ' CDbl writes the duration as a number rather than as text.
            x.Cells(col2, col) = CDbl(mTPProject.Stages.Duration)
            x.Cells(col2, col + 1) = Format(mTPProject.Workstreams.Cost, "C")
        End If

        ' Steps past the subtotal row. When the work stream block was skipped, col2 goes from 6 to
        ' 7, so row 6 stays blank.
        col2 += 1 : col = 1

        x.Cells(col2, col) = "Fixed Cost"
        col2 += 1
        ' Fixed cost rows are written only when the array exists and is not empty. Otherwise the
        ' "Fixed Cost" header is followed directly by the subtotal row.
        If mTPProject.FixedCosts.mFixedCosts IsNot Nothing AndAlso mTPProject.FixedCosts.mFixedCosts.Length <> 0 Then
            Dim vFixedCost As sFixedCost
            For Each vFixedCost In mTPProject.FixedCosts.mFixedCosts
                x.Cells(col2, col) = vFixedCost.Name
                col += 1
                For Each vStage In mTPProject.Stages.Stages
                    ' Every stage value is written, zero included, unlike the gray cells on
                    ' screen.
                    x.Cells(col2, col) = Format(vFixedCost.Cost(vStage), "C")
                    col += 1
                Next
                x.Cells(col2, col) = vFixedCost.DurationInWeeks
                x.Cells(col2, col + 1) = Format(vFixedCost.Cost, "C")
                col2 += 1 : col = 1
            Next
        End If
        x.Cells(col2, col) = "Sub Totals"
        col += 1
        For Each vStage In mTPProject.Stages.Stages
            ' Fixed cost subtotals are written as raw numbers rather than currency strings, unlike
            ' the other cost cells.
            x.Cells(col2, col) = mTPProject.FixedCosts.Cost(vStage)
            col += 1
        Next
        x.Cells(col2, col) = CDbl(mTPProject.Stages.Duration)
        x.Cells(col2, col + 1) = mTPProject.FixedCosts.Cost
        col2 += 1 : col = 1

        x.Cells(col2, col) = "Totals"
        col += 1
        For Each vStage In mTPProject.Stages.Stages
            ' Each total is the sum of the fixed cost and work stream figures for that stage,
            ' computed here rather than through the project's own Cost as on screen.
            x.Cells(col2, col) = Format(mTPProject.FixedCosts.Cost(vStage) + mTPProject.Workstreams.Cost(vStage), "C")
            col += 1
        Next
        x.Cells(col2, col) = CDbl(mTPProject.Stages.Duration)
        x.Cells(col2, col + 1) = Format(mTPProject.FixedCosts.Cost + mTPProject.Workstreams.Cost, "C")
        col2 += 1 : col = 1
        x = Nothing

    End Sub


End Class
