' A dialog that edits a stage's duration and writes it back when the form closes. The stage
' constructor fills the text box. The OK button or the Enter key closes the form, and the Closing
' handler then parses the text, raises it to at least 1, and, only when the value changed, stores
' it and asks the stage's collection to recalculate dates.
Imports System.ComponentModel

Public Class cpStageSliderDuration

#Region "Instance Variables"

    Friend mStage As sStage
    Private m_Dirty As Boolean
#End Region

#Region "Constructors"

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
        Me.InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        MyInit()


    End Sub

    Private Sub Close()
        If Dirty Then
        End If
        MyBase.Close()

    End Sub

    Protected Sub mButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mButtonOK.Click
        Me.Close()
    End Sub

    Protected Sub MyInit()
        'Labels
        mButtonOK.Font = sTPConst.FontLinkLabel

    End Sub

    Public Sub New(ByRef pTPProject As sTPProject)
        Me.New()
    End Sub

    Public Sub New(ByRef pStage As sStage)
        ' Runs InitializeComponent and MyInit first, so the controls exist before they are filled.
        Me.New()

        mStage = pStage

        'Set the form's properties
        mTextDuration2.Font = sTPConst.FontLinkLabel
        mLabelDuration.Font = sTPConst.FontLinkLabel

        mTextDuration2.Text = mStage.Duration
        mTextDuration2.Focus()

    End Sub

    ''' <summary>
    ''' Closing fires for every way the form shuts, so the value is saved on each close.
    ''' </summary>
    Sub mButtonOKClose(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing

        MyClose()

    End Sub

    Public Sub HandleKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles mTextDuration2.KeyPress
        If e.KeyChar = vbCr Then Me.Close()

    End Sub

    Private Sub MyClose()

        'Set in TPProject
        Dim Dur As Double
        Try
            ' Text that is not numeric, such as "abc", falls back to 1.
            Dur = CDbl(mTextDuration2.Text)
        Catch
            Dur = 1
        End Try

        ' An entry of 0.5 or -3 shows the message and becomes 1.
        If Dur < 1 Then
            MsgBox("Please enter stage details if you would like to delete the stage")
            Dur = 1
        End If


        ' An unchanged duration skips both the store and the date recalculation.
        If Dur <> mStage.Duration Then
            mStage.Duration = Dur

            mStage.Stages.RecalcDates()
        End If
    End Sub

    Private Sub mTextDuration2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mTextDuration2.TextChanged

    End Sub

#End Region

End Class
