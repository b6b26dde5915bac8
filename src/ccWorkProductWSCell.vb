' Shows one stage's hours and skillset name for a work product as a grid cell. The stage
' constructor fills the controls through MyInit, and Refresh later reloads them from the same
' stage without raising events. Typed hours are parsed on validation and written back as the
' stage's custom hours. The skillset button opens a modal editor. Both paths then raise
' SkillsetChange so the owner can recompute.
Option Strict On
Option Explicit On
Public Class ccWorkProductWSCell
    Inherits System.Windows.Forms.UserControl

    Friend mWorkProductStage As sWorkProductStage

    Friend mRowHeight As Integer = 36

    Event SkillsetChange()

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' The stage must not be Nothing, because MyInit and Refresh read through it. Cells built with
    ''' the parameterless constructor have no stage.
    ''' </summary>
    Public Sub New(ByRef pWPStage As sWorkProductStage)
        Me.New()
        mWorkProductStage = pWPStage
        MyInit()
    End Sub

    Private Sub MyInit()
        Me.SuspendLayout()
        mTextBox.BorderStyle = BorderStyle.FixedSingle
        ' Hours are editable only when the work product uses custom hours. Otherwise the computed
        ' Hours are shown read-only.
        If mWorkProductStage.mWorkProduct.mUseCustomHours Then
            mTextBox.Text = FormatNumber(mWorkProductStage.mCustomHours, 2)
            mTextBox.Enabled = True
        Else
            mTextBox.Text = FormatNumber(mWorkProductStage.Hours, 2)
            mTextBox.Enabled = False
        End If
        ' Disable cell if ws not a part of wp
        If Not mWorkProductStage.mWorkProduct.mWorkProducts.mTPProject.WSStages.GetWSStage _
        (mWorkProductStage.mWorkProduct.mWorkstream.ID, mWorkProductStage.mStage.ID).Enabled Then
            ' This check comes after the hours branch, so a disabled workstream stage overrides
            ' the custom-hours enable.
            mTextBox.Enabled = False
            mBtnSkillSet.Enabled = False
        End If
        mSkillSetTxt.Text = mWorkProductStage.mSkillsets.Name
        mSkillSetTxt.Enabled = False
        Me.ResumeLayout()
    End Sub

#Region " Control Event Handlers "

    Private Sub HandleChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles mCmbSkill.SelectedValueChanged
        RaiseEvent SkillsetChange()
    End Sub

#End Region 'Control Event Handlers

    ''' <summary>
    ''' Shadows hides Control.Refresh, so this reload runs only when called through this class's
    ''' type. Unlike MyInit, it tests the stage's own Enabled flag.
    ''' </summary>
    Public Shadows Sub Refresh()
        SuspendLayout()
        MyBase.Refresh()
        ' Destination skillset
        mSkillSetTxt.Text = mWorkProductStage.mSkillsets.Name
        ' Hours
        If mWorkProductStage.mWorkProduct.mUseCustomHours Then
            mTextBox.Text = FormatNumber(mWorkProductStage.mCustomHours, 2)
            mTextBox.Enabled = True
        Else
            mTextBox.Text = FormatNumber(mWorkProductStage.Hours, 2)
            mTextBox.Enabled = False
        End If
        If Not mWorkProductStage.Enabled Then
            mTextBox.Enabled = False
            mBtnSkillSet.Enabled = False
        End If
        ResumeLayout(False)
    End Sub

    Private Sub mTextBox_Validate(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mTextBox.Validating
        Dim aDbl As Double
        ' An empty box counts as zero hours.
        If mTextBox.Text = "" Then
            aDbl = 0
        Else
            Try
                aDbl = CDbl(mTextBox.Text)
            Catch ex As Exception
                aDbl = 0
                ' Cancel keeps focus in the box. The stage and text stay unchanged and no event is
                ' raised.
                e.Cancel = True
                Exit Sub
            End Try
        End If
        If Not mWorkProductStage Is Nothing Then
            ' The value is rounded to two places before it is stored, so 3.456 is saved as 3.46
            ' and shown as "3.46". This keeps the stored and displayed values equal.
            mWorkProductStage.mCustomHours = CDbl(FormatNumber(aDbl, 2))
        End If
        mTextBox.Text = FormatNumber(aDbl, 2)
        RaiseEvent SkillsetChange()
    End Sub

    Private Sub mBtnSkillSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBtnSkillSet.Click
        Dim tF As fWPSkillSet = New fWPSkillSet(mWorkProductStage.mStage.TPProject, mWorkProductStage)
        tF.Owner = Me.ParentForm
        tF.ShowDialog()
        tF.Dispose()
        tF = Nothing
        ' Reloads from the stage so the cell shows whatever the stage holds after the dialog
        ' closes.
        Refresh()
        RaiseEvent SkillsetChange()
    End Sub

End Class
