' A small dialog for editing a duration percentage: the constructor shows the starting value in a
' text box, and closing the form compares the edited value with it. The OK button, the Enter key
' and closing the window all lead to the Closing handler. That handler parses the text and raises
' DurationPercentChange with the new value only when it differs from the starting one.
Imports System.ComponentModel

Public Class cpWorkstream2HdrScale

    Friend Event DurationPercentChange(ByVal lPercent As Long)
    Private m_Dirty As Boolean

    Friend mDurationPercent As Long

    Public Property Dirty() As Boolean
        Get
            Return m_Dirty
        End Get
        Set(ByVal Value As Boolean)
            m_Dirty = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        MyInit()

    End Sub

    Private Sub Close()
        If Me.Dirty Then
        End If
        MyBase.close()
    End Sub
    Protected Sub mButtonOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mButtonOK.Click
        Close()
    End Sub
    Protected Sub MyInit()
        Me.mButtonOK.Font = sTPConst.FontLinkLabel
    End Sub

    ''' <summary>
    ''' Me.New runs designer setup first; then the box shows the start value with no decimals, e.g.
    ''' 150 shows "150".
    ''' </summary>
    Public Sub New(ByVal pDurationPercent As Long)
        Me.New()
        mLabelDurationScale2.Text = "Scale width"
        mDurationPercent = pDurationPercent
        Me.SuspendLayout()
        Me.mLabelDurationScale2.Font = sTPConst.FontLinkLabel
        Me.mLabelPercent.Font = sTPConst.FontLinkLabel
        Me.mTextScale.Text = FormatNumber(mDurationPercent, 0)
        Me.ResumeLayout()
    End Sub
    ''' <summary>
    ''' The OK button and Enter call Close, which raises Closing, so the value check happens only
    ''' here.
    ''' </summary>
    Private Sub HandleClose(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        MyClose()
    End Sub
    Private Sub HandleKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles mTextScale.KeyPress
        If e.KeyChar = vbCr Then
            Close()
        End If
    End Sub
    Private Sub MyClose()
        Dim l As Long = 100

        Try
            ' Text that cannot convert, such as "abc", throws and falls back to 100; a dialog
            ' opened at 100 then raises no event.
            l = CLng(mTextScale.Text)
        Catch ex As Exception
            l = 100
        End Try

        ' Listeners hear nothing when the value is unchanged.
        If Not mDurationPercent = l Then
            RaiseEvent DurationPercentChange(l)
        End If
    End Sub
End Class
