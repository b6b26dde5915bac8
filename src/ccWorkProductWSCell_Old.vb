' Grid cell for one stage's hours, with a combo box listing the project's skillsets. MyInit fills
' the combo and sets enable states. Refresh reloads the hours and enable states from the stage.
' Validating the text box stores custom hours. Both a combo selection change and an accepted hours
' edit raise SkillsetChange for the owner.
Option Strict On
Option Explicit On
Public Class ccWorkProductWSCell_Old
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

    Public Sub New(ByRef pWPStage As sWorkProductStage)
        Me.New()
        mWorkProductStage = pWPStage
        MyInit()
    End Sub

    Private Sub MyInit()
        Me.SuspendLayout()
        mTextBox.BorderStyle = BorderStyle.FixedSingle
        ' Hours are editable only under custom hours. Computed Hours are shown disabled.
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
            ' it.
            mTextBox.Enabled = False
            mCmbSkill.Enabled = False
        End If
        ' DisplayMember "Name" makes the combo show each skillset's Name property. No item is
        ' selected here, so the combo starts empty.
        mCmbSkill.Items.AddRange(mWorkProductStage.mWorkProduct.mWorkProducts.mTPProject.Skillsets.Skillsets)
        mCmbSkill.DisplayMember = "Name"
        ' In this single-line If, both statements after Then run only when the stage is disabled.
        If Not mWorkProductStage.Enabled Then mTextBox.Enabled = False : mCmbSkill.Enabled = False
        Me.ResumeLayout()
    End Sub

#Region " Control Event Handlers "

    Private Sub HandleChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles mCmbSkill.SelectedValueChanged
        RaiseEvent SkillsetChange()
    End Sub

#End Region 'Control Event Handlers

    ''' <summary>
    ''' Shadows hides Control.Refresh. The combo's items and selection are left as they are.
    ''' </summary>
    Public Shadows Sub Refresh()
        SuspendLayout()
        MyBase.Refresh()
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
            mCmbSkill.Enabled = False
        End If
        ResumeLayout(False)
    End Sub

    Private Sub mTextBox_Validate(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mTextBox.Validating
        Dim aDbl As Double
        ' Empty text counts as zero. Unparsable text cancels validation, which keeps focus in the
        ' box and leaves the stage and text unchanged.
        If mTextBox.Text = "" Then
            aDbl = 0
        Else
            Try
                aDbl = CDbl(mTextBox.Text)
            Catch ex As Exception
                aDbl = 0
                e.Cancel = True
                Exit Sub
            End Try
        End If
        If Not mWorkProductStage Is Nothing Then
            ' The value is rounded to two places before it is stored, so 7.129 is saved and shown
            ' as 7.13.
            mWorkProductStage.mCustomHours = CDbl(FormatNumber(aDbl, 2))
        End If
        mTextBox.Text = FormatNumber(aDbl, 2)
        RaiseEvent SkillsetChange()
    End Sub

End Class
