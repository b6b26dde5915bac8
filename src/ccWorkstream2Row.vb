''' <summary>
''' Shows one workstream as a chart row. The left title area holds the name, the calculation basis,
''' a check box and move up or down buttons. The right bar panel holds one ccWorkstream2Slider per
''' workstream stage, laid out left to right in project stage order and scaled by the project's
''' Scale percentage. Clicking a bar or the name opens a modal detail box, and the row lays itself
''' out again afterwards. The move buttons swap GanttOrder with a neighbour and raise ChangeOrder,
''' and clicks on the panel backgrounds raise OpenWorkstream.
''' </summary>
Public Class ccWorkstream2Row
    Inherits System.Windows.Forms.UserControl


    Friend mWorkstream As sWorkstream
#Region " Private Members"
    Friend mTitleWidth As Long
    Friend mRowWidth As Long
    Friend mRowHeight As Long
    Friend mLocation As Point
    ''' <summary>
    ''' Unscaled bar width; the constructor replaces the 1000 with pRowWidth, and mRowWidth is
    ''' derived from it.
    ''' </summary>
    Friend mDefaultRowWidth As Long = 1000
    Friend mDefaultRowPercent As Long
#End Region

#Region " Events"
    Public Event ChangeOrder()
    ''' <summary>
    ''' Raised at the end of every layout pass, including the one in the constructor, which runs
    ''' before the creator can attach a handler.
    ''' </summary>
    Public Event CostChange()
    Public Event OpenWorkstream(ByRef pWorkstream As sWorkstream)
#End Region


#Region " Windows Form Designer generated code "

    Public Sub New(ByRef pWorkstream As sWorkstream, ByVal pTitleWidth As Long, ByVal pRowWidth As Long, ByVal pRowHeight As Long)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mWorkstream = pWorkstream
        MyInit(pTitleWidth, pRowWidth, pRowHeight)

    End Sub

#End Region

    ''' <summary>
    ''' The sliders are created in the workstream's own stage order; only the final PositionControls
    ''' call places them in project stage order.
    ''' </summary>
    Private Sub MyInit(ByVal pTitleWidth As Long, ByVal pRowWidth As Long, ByVal pRowHeight As Long)
        Me.SuspendLayout()

        TitleWidth = pTitleWidth
        mDefaultRowWidth = pRowWidth
        ' Scale is a percentage, e.g. Scale 150 with a default width of 1000 gives 1.5 * 1000 =
        ' 1500 pixels of bars.
        mRowWidth = mWorkstream.mWorkstreams.mTPProject.Scale / 100 * mDefaultRowWidth
        RowHeight = pRowHeight
        mLabelWorkstream.Font = sTPConst.FontLinkLabel
        ' The bars start where the title ends, as the header's stage bars do.
        mPanelRow.Left = mTitleWidth

        For Each lWSStage As sWSStage In mWorkstream.WSStages
            Dim lSlider As New ccWorkstream2Slider(lWSStage, mRowWidth, mRowHeight)
            AddHandler lSlider.SelectionChange, AddressOf HandleSelectionChange
            AddHandler lSlider.RowEnter, AddressOf HandleRowEnter
            AddHandler lSlider.RowExit, AddressOf HandleRowExit
            mPanelRow.Controls.Add(lSlider)
        Next

        ' A click on the row outside the name, buttons and bars opens the workstream's FTE or
        ' work product box.
        AddHandler mPanelTitle.Click, AddressOf GoToWorkstreamInfo
        AddHandler mPanelRow.Click, AddressOf GoToWorkstreamInfo

        PositionControls()
        Me.ResumeLayout(False)
    End Sub

    Public ReadOnly Property Checked() As Boolean
        Get
            Return mChkWorkstream.Checked
        End Get
    End Property

    Public Property TitleWidth() As Long
        Get
            Return mTitleWidth
        End Get
        Set(ByVal Value As Long)
            mTitleWidth = Value
            mPanelTitle.Width = mTitleWidth
        End Set
    End Property

    ''' <summary>
    ''' Only stores the height; panels and sliders pick it up on the next PositionControls call.
    ''' </summary>
    Public Property RowHeight() As Long
        Get
            Return mRowHeight
        End Get
        Set(ByVal Value As Long)
            mRowHeight = Value
        End Set
    End Property

    ''' <summary>
    ''' The row width is recomputed from the project's Scale and mDefaultRowWidth rather than taken
    ''' from lRowWidth.
    ''' </summary>
    Public Sub PositionControls(ByVal lTitleWidth As Long, ByVal lRowWidth As Long)
        mTitleWidth = lTitleWidth
        mRowWidth = mWorkstream.mWorkstreams.mTPProject.Scale / 100 * mDefaultRowWidth
        PositionControls()
    End Sub

    Public Sub PositionControls()

        ' The row is 10 pixels wider than title plus bars, e.g. 200 + 1500 + 10 = 1710.
        Me.Width = mTitleWidth + mRowWidth + 10
        Me.Height = mRowHeight
        mPanelTitle.Height = mRowHeight
        mPanelTitle.Width = mTitleWidth

        If mWorkstream.CalcBasis = sTPConst.CalcBasis.FTE Then
            mLabelWorkstream.Text = mWorkstream.Name & ControlChars.NewLine & "(FTE)"
        Else
            mLabelWorkstream.Text = mWorkstream.Name & ControlChars.NewLine & "(WP)"
        End If

        ' The first row in Gantt order has no up button, and the last (CountOrder - 1) has no down
        ' button.
        If mWorkstream.GanttOrder = 0 Then
            mBtnUp.Visible = False
        Else
            mBtnUp.Visible = True
        End If
        If (mWorkstream.GanttOrder = mWorkstream.mWorkstreams.CountOrder - 1) Then
            mBtnDown.Visible = False
        Else
            mBtnDown.Visible = True
        End If


        Dim lCtrlLoc As Point = New Point(0, 0)

        ' The outer loop over project stages fixes the left-to-right order. Each matching slider
        ' is placed at the running X, e.g. durations 10 and 30 out of 40 at width 1000 give bars
        ' 250 wide at X 0 and 750 wide at X 250.
        If mWorkstream.mWorkstreams.mTPProject.Stages.Count > 0 Then
            For Each lWSStage As sStage In mWorkstream.mWorkstreams.mTPProject.Stages.Stages
                For Each lCtrl As Control In mPanelRow.Controls
                    If TypeOf lCtrl Is ccWorkstream2Slider Then
                        Dim lSlider As ccWorkstream2Slider = lCtrl
                        If lSlider.mWorkstreamStage.StageID = lWSStage.ID Then
                            lSlider.Location = lCtrlLoc
                            ' This call must come before the X advance so that the advance uses
                            ' the slider's new width.
                            lSlider.PositionControls(mRowWidth)
                            lCtrlLoc.X += lSlider.Width
                        End If
                    End If
                Next
            Next
        End If

        mPanelRow.Width = mRowWidth
        mPanelRow.Height = mRowHeight
        RaiseEvent CostChange()

    End Sub

    ''' <summary>
    ''' The details box is modal, so this relayout runs after it closes, on top of any that
    ''' DetailsChange triggered while it was open.
    ''' </summary>
    Public Sub HandleSelectionChange()
        ShowWorkstreamDetails()
        PositionControls()
    End Sub


    Private Sub mLabelWorkstream_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mLabelWorkstream.Click
        Dim w As cpWorkstreamDetail = New cpWorkstreamDetail(mWorkstream)
        Dim Left As Long
        Dim Top As Long

        ' The box is centred vertically on the pointer, with its right edge at the pointer. If its
        ' lower half would pass the form height it is pulled up, e.g. Y 700, height 200 and form
        ' height 650 give 600, then 650 - 200 = 450.
        Top = MousePosition.Y - (w.Height / 2)
        If Top + (w.Height / 2) > ParentForm.Height Then
            Top = ParentForm.Height - w.Height
        End If
        Left = MousePosition.X - (w.Width)
        If Left < 0 Then Left = 0
        With w
            .Location = New Point(Left, Top)
            .ShowDialog(Me)
            .Dispose()
        End With
        PositionControls()
    End Sub


    Private Sub ShowWorkstreamDetails()
        Dim w As cpWorkstream2RowDetails = New cpWorkstream2RowDetails(mWorkstream)

        Dim Left As Long = MousePosition.X - w.Width
        If Left < 0 Then Left = 0
        With w
            .Location = New Point(Left, MousePosition.Y - (w.Height / 2))
            ' The handler is subscribed before ShowDialog, so edits made while the box is open
            ' relayout the row at once.
            AddHandler w.DetailsChange, AddressOf HandleDetailsChange
            .ShowDialog(Me)
            .Dispose()
        End With
    End Sub


    Private Sub GoToWorkstreamInfo()
        RaiseEvent OpenWorkstream(mWorkstream)
    End Sub

    Private Sub HandleDetailsChange()
        PositionControls()
    End Sub

    Private Sub HandleLabelEnter(ByVal sender As Object, ByVal e As EventArgs) Handles mLabelWorkstream.MouseEnter
        ' A new bold Font is created on each enter, and HandleLabelExit disposes it.
        mLabelWorkstream.Font = New Font(sTPConst.FontLinkLabel, FontStyle.Bold)
    End Sub

    Private Sub HandleLabelExit(ByVal sender As Object, ByVal e As EventArgs) Handles mLabelWorkstream.MouseLeave
        Dim lOldFont As Font = mLabelWorkstream.Font
        mLabelWorkstream.Font = sTPConst.FontLinkLabel
        ' Only the bold font made on enter is disposed; the shared sTPConst.FontLinkLabel is
        ' reassigned and must stay usable.
        If lOldFont IsNot Nothing AndAlso lOldFont IsNot sTPConst.FontLinkLabel Then
            lOldFont.Dispose()
        End If
    End Sub

    Private Sub HandleRowEnter()
        mPanelRow.BorderStyle = BorderStyle.Fixed3D
    End Sub

    Private Sub HandleRowExit()
        ' Changing the border moves the bars' windows, which sends a leave while the pointer is
        ' still over the row; that one is ignored, or leave and enter would follow each other.
        If mPanelRow.Bounds.Contains(PointToClient(MousePosition)) Then Exit Sub
        mPanelRow.BorderStyle = BorderStyle.FixedSingle
    End Sub

    Private Sub BtnUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mBtnUp.Click
        Dim lWorKstream As sWorkstream
        ' Swaps GanttOrder with the neighbour one place above, e.g. 2 and 3 become 3 and 2. The
        ' array is then re-sorted, and ChangeOrder lets the container redraw the rows.
        lWorKstream = mWorkstream.mWorkstreams.GetWorkstreamByOrder(mWorkstream.GanttOrder - 1)
        If Not lWorKstream Is Nothing And lWorKstream.GanttOrder < mWorkstream.mWorkstreams.CountOrder - 1 Then
            lWorKstream.GanttOrder += 1
            mWorkstream.GanttOrder -= 1
        End If
        Array.Sort(mWorkstream.mWorkstreams.Workstreams)
        RaiseEvent ChangeOrder()
    End Sub

    Private Sub btnDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mBtnDown.Click
        Dim lWorKstream As sWorkstream
        ' Mirrors BtnUp_Click: the neighbour one place below moves up and this workstream moves
        ' down.
        lWorKstream = mWorkstream.mWorkstreams.GetWorkstreamByOrder(mWorkstream.GanttOrder + 1)
        If Not lWorKstream Is Nothing And lWorKstream.GanttOrder < mWorkstream.mWorkstreams.CountOrder Then
            lWorKstream.GanttOrder -= 1
            mWorkstream.GanttOrder += 1
        End If
        Array.Sort(mWorkstream.mWorkstreams.Workstreams)
        RaiseEvent ChangeOrder()
    End Sub

    Private Sub mPanelTitle_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles mPanelTitle.Paint

    End Sub
End Class
