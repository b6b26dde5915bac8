' Draws the heading strip above the workstream rows: a title panel, one stage slider per project
' stage laid left to right, and a link label showing the current scale. The row width from the
' caller is kept as an unscaled default, and the width in use is that default times the project's
' Scale percent. Slider duration changes and scale changes re-run the layout and are raised as
' events so the containing box can lay out its rows again.
Option Strict On
Option Explicit On 

Imports System.Windows.Forms

Public Class ccWorkstream2Hdr

    ' PASSED 
    Friend mTPProject As sTPProject

    ' RUNTIME
    Friend mTitleWidth As Long
    Friend mRowWidth As Long
    Friend mRowHeight As Long
    Friend mLocation As Point
    ''' <summary>
    ''' Unscaled row width and scale percent; MyInit replaces both with the caller's row width and
    ''' the project's Scale.
    ''' </summary>
    Friend mDefaultRowWidth As Long = 1000
    Friend mDefaultRowPercent As Long = 70

    Public Event WidthChange(ByVal lNewTitleWidth As Long, ByVal lNewRowWidth As Long)
    Public Event DurationChange()

    Public Sub New(ByRef pTPProject As sTPProject, ByVal pTitleWidth As Long, ByVal pRowWidth As Long, ByVal pRowHeight As Long)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.mTPProject = pTPProject

        MyInit(pTitleWidth, pRowWidth, pRowHeight)
    End Sub

    Private Sub MyInit(ByVal pTitleWidth As Long, ByVal pRowWidth As Long, ByVal pRowHeight As Long)
        Me.SuspendLayout()

        ' The bars are sized from the project's scale, as the rows are, so both line up.
        Me.mDefaultRowWidth = pRowWidth
        Me.mDefaultRowPercent = Me.mTPProject.Scale
        Me.TitleWidth = pTitleWidth
        ' A row width of 1000 at a scale of 70 gives 700.
        Me.RowWidth = CLng(Me.mDefaultRowWidth * (Me.mDefaultRowPercent / 100))
        Me.RowHeight = pRowHeight
        Me.mLabelDurationView.Font = sTPConst.FontLinkLabel

        If Me.mTPProject.Stages.Count > 0 Then
            For Each lStage As sStage In Me.mTPProject.Stages.Stages
                Dim lSlider As New ccStageSlider(lStage, Me.RowWidth, Me.RowHeight)
                AddHandler lSlider.DurationChange, AddressOf HandleDurationChange
                Me.Controls.Add(lSlider)
            Next
        End If

        PositionControls()
        Me.ResumeLayout(False)
    End Sub

#Region " Properties "
    Public Property TitleWidth() As Long
        Get
            Return Me.mTitleWidth
        End Get
        Set(ByVal Value As Long)
            Me.mTitleWidth = Value
            Me.mPanelTitle.Width = CInt(Me.mTitleWidth)
        End Set
    End Property

    Public Property RowWidth() As Long
        Get
            Return Me.mRowWidth
        End Get
        Set(ByVal Value As Long)
            Me.mRowWidth = Value
        End Set
    End Property

    Public Property RowHeight() As Long
        Get
            Return Me.mRowHeight
        End Get
        Set(ByVal Value As Long)
            Me.mRowHeight = Value
        End Set
    End Property
#End Region

    Public Sub PositionControls()
        ' A title width of 170, row width 700 and row height 50 give a header 880 wide and 100
        ' tall, twice the row height.
        Me.Width = CInt(Me.mTitleWidth + Me.mRowWidth + 10)
        Me.Height = CInt(2 * Me.mRowHeight)
        Me.mPanelTitle.Height = CInt(2 * Me.mRowHeight)
        Me.mPanelTitle.Width = CInt(Me.mTitleWidth)

        ' GO THROUGH EACH ITEM AND ADJUST
        Dim c As System.Windows.Forms.Control
        Dim s As ccStageSlider
        ' Sliders start right of the title panel and each follows the previous one, all sized from
        ' the same scaled row width.
        Dim startLoc As New Point(CInt(Me.mPanelTitle.Width), CInt(0))
        Me.mLabelDurationView.Text = "Scale: " & FormatNumber(Me.mDefaultRowPercent, 0) & "%"
        For Each c In Me.Controls
            If TypeOf (c) Is ccStageSlider Then
                s = CType(c, ccStageSlider)
                s.Location = startLoc
                s.PositionControls(Me.RowWidth)
                startLoc.X = startLoc.X + s.Width
            End If
        Next
    End Sub

    Public Sub HandleDurationChange()
        PositionControls()
        RaiseEvent DurationChange()
    End Sub

    Public Sub HandleDurationPercentChange(ByVal lPercent As Long)
        ' Writing the percent back to the project makes a header built later start at it. The
        ' width is rescaled from the unscaled default, not the current width, so repeated changes
        ' don't compound: 50% of 1000 gives 500 whatever the previous scale.
        Me.mTPProject.Scale = lPercent
        Me.mDefaultRowPercent = lPercent
        Me.RowWidth = CLng(Me.mDefaultRowWidth * (lPercent / 100))
        PositionControls()
        RaiseEvent WidthChange(Me.TitleWidth, Me.RowWidth)
    End Sub

    Private Sub mLabelDurationView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mLabelDurationView.Click
        Dim previousValue As Long = Me.mDefaultRowPercent
        Dim c As New cpWorkstream2HdrScale(previousValue)
        ' Places the dialog so its right edge meets the cursor.
        c.Location = New Point(System.Windows.Forms.Control.MousePosition.X - c.Width, System.Windows.Forms.Control.MousePosition.Y)
        ' Percent changes arrive through this event while the modal dialog is open, so
        ' mDefaultRowPercent may already differ when it closes.
        AddHandler c.DurationPercentChange, AddressOf HandleDurationPercentChange
        c.ShowDialog()
        c.Dispose()
        If previousValue <> Me.mDefaultRowPercent Then
            PositionControls()
        End If
    End Sub

    Private Sub mLabelDurationMouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles mLabelDurationView.MouseEnter
        ' Bold while hovered and restored on leave, like a link.
        Me.mLabelDurationView.Font = New System.Drawing.Font(sTPConst.FontLinkLabel, FontStyle.Bold)
    End Sub

    Private Sub mLabelDurationMouseExit(ByVal sender As Object, ByVal e As System.EventArgs) Handles mLabelDurationView.MouseLeave
        Me.mLabelDurationView.Font = sTPConst.FontLinkLabel
    End Sub
End Class
