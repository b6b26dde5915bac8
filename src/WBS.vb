' Three WinForms user controls for a schedule grid: a stage bar whose width is the stage's share
' of the total duration of all stages, a task row for editing a name and a percent complete, and a
' currency total cell. The stage bar lays out two half-height labels. Mouse-up on its duration
' label opens a duration dialog, and it raises DurationChange only when the stage's duration
' differs afterwards. The task row starts as a blank placeholder and raises NewTask once it first
' gets a name, then PercentChange and RemoveTask on later edits. The host must handle these
' events.
Imports System.diagnostics
Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic

Partial Public Class ccStageSlider
    Inherits System.Windows.Forms.UserControl

    Friend mStage As sStage
    ''' <summary>
    ''' Pixel width that stands for the total duration of all stages; CalcWidth scales each stage
    ''' against it.
    ''' </summary>
    Friend mRowWidth As Long
    Friend mRowHeight As Long
    ''' <summary>
    ''' Holds the dates popup opened on title hover so the leave handler can close that same form.
    ''' </summary>
    Friend mSliderDates As cpStageSliderDates
    Public Event DurationChange()

    Public Sub New(ByRef pStage As sStage, ByVal pRowWidth As Long, ByVal pRowHeight As Long)
        MyBase.New()

        InitializeComponent()

        mStage = pStage
        mRowWidth = pRowWidth
        mRowHeight = pRowHeight

        MyInit()
    End Sub

#Region "Properties"

    Public Property Duration() As Long
        Get
            ' Reads the value back from the label text, not from mStage, so "6 wks" gives 6; CLng
            ' fails on text that is not a number plus " wks".
            Return CLng(VB.Replace(mLabelDuration.Text, " wks", ""))
        End Get
        Set(ByVal Value As Long)
            mLabelDuration.Text = CStr(Value) & " wks"
        End Set
    End Property

#End Region

    Public Sub MyInit()
        Me.SuspendLayout()

        mLabelTitle.Text = mStage.Name
        mLabelTitle.Font = sTPConst.FontLinkLabel
        mLabelTitle.BackColor = mStage.Color
        mLabelDuration.Text = CStr(mStage.Duration) & " wks"
        mLabelDuration.Font = sTPConst.FontLinkLabel
        mLabelDuration.BackColor = mStage.Color
        Me.BackColor = mStage.Color

        Call CalcWidth(mRowWidth)
        Call PositionControls()

        Me.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Passing -1 keeps the stored row width. For example, a 6-week stage of 24 total weeks on a
    ''' 480-pixel row gives 6 / 24 * 480 = 120 pixels; a zero total makes the width calculation fail
    ''' rather than yield zero.
    ''' </summary>
    Public Sub CalcWidth(Optional ByVal pRowWidth As Long = -1)

        If pRowWidth <> -1 Then
            mRowWidth = pRowWidth
        End If

        Me.Width = mStage.Duration / mStage.Stages.Duration() * mRowWidth

    End Sub

    ''' <summary>
    ''' Stores the new row width first, because the parameterless overload calls CalcWidth without
    ''' an argument and so uses mRowWidth.
    ''' </summary>
    Public Sub PositionControls(ByVal lNewRowWidth As Long)

        mRowWidth = lNewRowWidth
        Call PositionControls()

    End Sub

    Public Sub PositionControls()
        Me.SuspendLayout()


        Call CalcWidth()
        ' Two rows tall, title on top and duration below; a row height of 15 gives 30, and each
        ' label gets 15.
        Me.Height = 2 * mRowHeight
        mPanelLeft.Height = Me.Height
        mPanelLeft.Width = Me.Width
        mPanelLeft.Location = New Point(0, 0)

        mLabelTitle.Width = mPanelLeft.Width
        mLabelTitle.Height = mPanelLeft.Height / 2
        mLabelTitle.Location = New Point(0, 0)

        mLabelDuration.Width = mPanelLeft.Width
        mLabelDuration.Height = mPanelLeft.Height / 2
        mLabelDuration.Location = New Point(0, mLabelTitle.Height)

        ' Resets the label from the stage, so the Duration getter matches mStage afterwards.
        Duration = mStage.Duration

        Me.ResumeLayout()
    End Sub

    Public Sub HandleSlideEnd(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles mLabelDuration.MouseUp
        ' Captured before the dialog, which receives mStage and may change its duration; the
        ' comparison below decides whether DurationChange fires.
        Dim lOldDuration As Double = mStage.Duration

        Dim cpTmp As New cpStageSliderDuration(mStage)
        With cpTmp
            ' Puts the dialog's right edge at the cursor.
            .Location = New Point(Control.MousePosition.X - cpTmp.Width, Control.MousePosition.Y)

            .mTextDuration2.Focus()

            ' ShowDialog blocks until the dialog closes, so the comparison below sees the edited
            ' value.
            .ShowDialog(Me)

            .Dispose()
        End With

        If lOldDuration <> mStage.Duration Then
            RaiseEvent DurationChange()
        End If

    End Sub

    Public Sub HandleSlideEndMouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles mLabelDuration.MouseEnter
    End Sub

    Public Sub HandleSlideEndMouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles mLabelDuration.MouseLeave
    End Sub

    Public Sub HandleTitleMouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles mLabelTitle.MouseEnter

        ' A new popup is built on every enter, and the field points at the latest one.
        mSliderDates = New cpStageSliderDates(mStage)

        With mSliderDates
            .Location = New Point(Control.MousePosition.X - mSliderDates.Width, Control.MousePosition.Y - mSliderDates.Height)
            .Show()
        End With

    End Sub

    Public Sub HandleTitleMouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles mLabelTitle.MouseLeave

        CType(mSliderDates, Form).Close()

    End Sub


End Class


Partial Public Class ccTaskPanel
    Inherits System.Windows.Forms.UserControl

    Friend mTask As sTask

    ''' <summary>
    ''' A new row is a placeholder: it is WhiteSmoke with its remove button hidden until it gets a
    ''' name.
    ''' </summary>
    Friend mIsNew As Boolean = True

    Public Event NewTask(ByRef pTask As sTask)
    Public Event PercentChange()
    Public Event RemoveTask(ByRef pTask As sTask)

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Public Sub New(ByRef pTask As sTask, ByVal bIsNew As Boolean)
        Me.New()

        mTask = pTask
        mTxtTask.Text = mTask.mName
        ' The percent is stored as a fraction, so 0.25 shows as "25.00%".
        mTxtPercent.Text = FormatNumber(mTask.mPercent * 100, 2) & "%"
        mIsNew = bIsNew
        If mIsNew Then
            Me.BackColor = Color.WhiteSmoke
            Button1.Visible = False
        Else
            Me.BackColor = Color.Wheat
        End If

    End Sub

    Private Sub mTxtTask_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mTxtTask.Validating
        ' Named tasks cannot be cleared; cancelling keeps focus in the box. A new row may stay
        ' empty.
        If Not mIsNew AndAlso Trim(mTxtTask.Text) = "" Then
            mTxtTask.Focus()
            e.Cancel = True
            MsgBox("Each task must have a name.")
            Exit Sub
        End If
        mTask.mName = mTxtTask.Text
        ' The first non-empty name turns the placeholder into a real row and hands the task to the
        ' host through NewTask.
        If mIsNew And Trim(mTxtTask.Text) <> "" Then
            mIsNew = False
            Me.BackColor = Color.Wheat
            Button1.Visible = True
            ' Only matches the two-decimal text written by the constructor, because the percent
            ' handler reformats to one decimal.
            If mTxtPercent.Text = "100.00%" Then
                mTask.mPercent = 1
            End If
            RaiseEvent NewTask(mTask)
        End If
    End Sub

    Private Sub mTxtPercent_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mTxtPercent.Validating
        Dim dTmp As Decimal

        Try
            ' Strips "%" and divides by 100, so "12.5%" gives 0.125; text that cannot be parsed
            ' cancels validation.
            dTmp = CDbl(VB.Replace(mTxtPercent.Text, "%", "")) / 100
        Catch ex As Exception
            e.Cancel = True
            Exit Sub
        End Try

        If Not mTask Is Nothing Then
            mTask.mPercent = dTmp
        End If
        ' The "0.0%" format multiplies by 100 again, so 0.125 shows as "12.5%".
        mTxtPercent.Text = Format(dTmp, "0.0%")
        ' Raised even when no task is attached.
        RaiseEvent PercentChange()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Only notifies; the host does the removal.
        RaiseEvent RemoveTask(mTask)
    End Sub

End Class

Partial Public Class ccTotalRowCell
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Set only in MyInit. The Text setter changes the display alone, so the getter returns the
    ''' constructor value.
    ''' </summary>
    Private m_Total As Decimal
    Private m_IsBig As Boolean

    Property IsBig() As Boolean
        Get
            Return m_IsBig
        End Get
        Set(ByVal Value As Boolean)
            m_IsBig = Value
        End Set
    End Property


    Property Text() As Decimal
        Get
            Return m_Total
        End Get
        Set(ByVal Value As Decimal)
            ' "C" formats the value as currency in the current culture.
            mTextBox.Text = Format(Value, "C")
        End Set
    End Property

    Public Sub New(ByVal pTotal As Decimal, ByVal pBig As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.MyInit(pTotal, pBig)
    End Sub

    Private Sub MyInit(ByVal pTotal As Decimal, ByVal pBig As Boolean)

        m_Total = pTotal
        Me.SuspendLayout()

        IsBig = pBig
        ' A big cell uses RowLabelWidth as its height. The text box is 2 pixels narrower and 4
        ' pixels shorter than the panel.
        If pBig Then
            mPanel.Size = New Size(sTPConst.RowWidth, sTPConst.RowLabelWidth)
            mTextBox.Size = New Size(sTPConst.RowWidth - 2, sTPConst.RowLabelWidth - 4)
        Else
            mPanel.Size = New Size(sTPConst.RowWidth, sTPConst.RowHeight)
            mTextBox.Size = New Size(sTPConst.RowWidth - 2, sTPConst.RowHeight - 4)
        End If
        Me.Size = mPanel.Size
        Text = pTotal

        ' False resumes layout without forcing a pending layout pass now.
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Layout and Resize both call MyResize, so any outside size change snaps back to the sTPConst
    ''' dimensions.
    ''' </summary>
    Private Sub MyForm_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        MyResize()
    End Sub

    Private Sub MyForm_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        MyResize()
    End Sub

    'Auto-resize the row cell to match whether it should be big or small (defined in sTPConst)
    Private Sub MyResize()

        If IsBig Then
            mPanel.Size = New Size(sTPConst.RowWidth, sTPConst.RowLabelWidth)
            mTextBox.Size = New Size(sTPConst.RowWidth - 2, sTPConst.RowLabelWidth - 4)
        Else
            mPanel.Size = New Size(sTPConst.RowWidth, sTPConst.RowHeight)
            mTextBox.Size = New Size(sTPConst.RowWidth - 2, sTPConst.RowHeight - 4)
        End If
        Me.Size = mPanel.Size

    End Sub
End Class
