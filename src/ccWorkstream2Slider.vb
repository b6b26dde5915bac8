''' <summary>
''' Draws one workstream stage as a solid bar. Its width is the stage's share of the total stage
''' duration times the row width. It is filled with the workstream's colour when the stage is
''' enabled and with the form background otherwise. Clicks, pointer enters and pointer leaves are
''' re-raised as SelectionChange, RowEnter and RowExit for the owning row, which sets the bar's
''' location.
''' </summary>
Public Class ccWorkstream2Slider
    Inherits System.Windows.Forms.UserControl

    Friend mWorkstreamStage As sWSStage
    Friend mRowWidth As Long
    Friend mRowHeight As Long
    Friend mDefaultColor As System.Drawing.Color = sTPConst.ColorFormBack

#Region " Events"
    Public Event SelectionChange()
    Public Event RowEnter()
    Public Event RowExit()
#End Region


#Region " Windows Form Designer generated code "

    Public Sub New(ByRef pWSStage As sWSStage, ByVal pRowWidth As Long, ByVal pRowHeight As Long)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mWorkstreamStage = pWSStage

        mRowWidth = pRowWidth
        mRowHeight = pRowHeight

        MyInit()
    End Sub

    Public Sub HandleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Click
        RaiseEvent SelectionChange()
    End Sub

    Private Sub HandleWSStageEnter(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseEnter
        RaiseEvent RowEnter()
    End Sub

    Private Sub HandleWSStageExit(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseLeave
        RaiseEvent RowExit()
    End Sub
#End Region


    Public Sub MyInit()
        Me.SuspendLayout()

        If mWorkstreamStage.Enabled = True Then
            Me.BackColor = mWorkstreamStage.mWorkstream.Color
        Else
            Me.BackColor = mDefaultColor
        End If

        CalcWidth(mRowWidth)
        PositionControls()

        Me.ResumeLayout()

    End Sub


    ''' <summary>
    ''' -1 keeps the stored row width. E.g. a stage of duration 5 among stages totalling 20, at
    ''' width 800, gets 5 / 20 * 800 = 200 pixels.
    ''' </summary>
    Public Sub CalcWidth(Optional ByVal pRowWidth As Long = -1)
        If Not pRowWidth = -1 Then mRowWidth = pRowWidth
        Me.Width = mWorkstreamStage.mStage.Duration / mWorkstreamStage.mStage.Stages.Duration * mRowWidth
    End Sub


    Public Sub PositionControls(ByVal lNewRowWidth As Long)
        mRowWidth = lNewRowWidth
        PositionControls()
    End Sub

    ''' <summary>
    ''' The colour is re-read on every layout, so enabling or disabling a stage shows on the next
    ''' call.
    ''' </summary>
    Public Sub PositionControls()
        Me.SuspendLayout()

        CalcWidth()
        Me.Height = mRowHeight

        If mWorkstreamStage.Enabled = True Then
            Me.BackColor = mWorkstreamStage.mWorkstream.Color
        Else : Me.BackColor = mDefaultColor
        End If

        Me.BringToFront()

        Me.ResumeLayout()
    End Sub

End Class
