''' <summary>
''' Edits one FTE stage's count in a text box that shows it to two decimals. Validating parses and
''' stores the count, then Validated raises CostChange, and the button opens a task dialog for the
''' stage. Both the text box and the button are disabled when the workstream's stage is disabled.
''' </summary>
Public Class ccFTEWSCell

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Friend mFTEStage As sFTEStage

    Public Sub New(ByRef pFTEStage As sFTEStage)
        Me.New()

        Me.mFTEStage = pFTEStage

        MyInit()

    End Sub

    Private Sub MyInit()
        Me.SuspendLayout()

        mTextBox.BorderStyle = BorderStyle.FixedSingle
        mTextBox.Size = New Size(128, 20)
        Me.Size = New Size(mTextBox.Width, mTextBox.Height)

        mTextBox.Text = FormatNumber(Me.mFTEStage.mCount, 2)

        ' Looks up the stage setting by this FTE stage's workstream ID and stage ID.
        If Not mFTEStage.mFTE.mFTEs.mTPProject.WSStages.GetWSStage(mFTEStage.mFTE.mWorkstream.ID, mFTEStage.mStage.ID).Enabled Then
            mTextBox.Enabled = False
            Button1.Enabled = False
        End If

        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Blank text counts as zero; text that CDec cannot convert cancels validation, which keeps
    ''' focus in the box and leaves the stored count unchanged.
    ''' </summary>
    Private Sub MyFormat(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mTextBox.Validating

        Dim lResult As Decimal

        If mTextBox.Text = "" Then
            lResult = 0
        Else
            Try
                lResult = CDec(mTextBox.Text) 'should error if we dont get a number
            Catch ex As Exception
                'not a number handle here
                MsgBox("Please be sure to enter a number.")
                e.Cancel = True
                Exit Sub
            End Try
        End If

        mFTEStage.mCount = lResult
        ' The stored value keeps full precision while the box shows it rounded, so 3.456 is kept
        ' but displayed as 3.46.
        mTextBox.Text = FormatNumber(Me.mFTEStage.mCount, 2)

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim lForm As New fTask(mFTEStage.mFTE.mFTEs.mTPProject, mFTEStage)
        lForm.ShowDialog()
        lForm.Dispose()
    End Sub

    Public Event CostChange()

    Private Sub HandleFTEChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mTextBox.Validated
        RaiseEvent CostChange()
    End Sub
End Class
