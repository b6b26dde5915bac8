' Read-only cell that shows one stage's hours and skillset name, with the text box disabled in
' both branches. The stage constructor sizes and colors it once in MyInit. Refresh later reloads
' the hours and name from the same stage.
Option Strict On
Option Explicit On
Public Class ccWorkProductWSCellRO
    Inherits System.Windows.Forms.UserControl

    Friend mWorkProductStage As sWorkProductStage

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub
    Public Sub New(ByRef pWPStage As sWorkProductStage)
        Me.New()
        mWorkProductStage = pWPStage
        MyInit()
    End Sub

    Private Sub MyInit()
        SuspendLayout()
        mTextBox.BorderStyle = BorderStyle.FixedSingle
        mTextBox.Size = New Size(128, 20)
        ' Fits the whole control to the 128 by 20 text box.
        Size = New Size(mTextBox.Width, mTextBox.Height)
        ' The stage's Enabled flag changes only the colors: white when enabled, inactive system
        ' colors when not.
        If mWorkProductStage.Enabled Then
            mTextBox.Enabled = False
            mLblSkill.BackColor = Color.White
            mTextBox.BackColor = Color.White
        Else
            mTextBox.Enabled = False
            mLblSkill.BackColor = SystemColors.InactiveCaptionText
            mLblSkill.ForeColor = SystemColors.InactiveCaption
        End If

        ' Custom hours are shown when the work product uses them, otherwise the computed Hours.
        If mWorkProductStage.mWorkProduct.mUseCustomHours Then
            mTextBox.Text = FormatNumber(mWorkProductStage.mCustomHours, 2)
        Else
            mTextBox.Text = FormatNumber(mWorkProductStage.Hours, 2)
        End If
        mLblSkill.Text = mWorkProductStage.mSkillsets.Name
        ResumeLayout()
    End Sub

#End Region

    ''' <summary>
    ''' Shadows hides Control.Refresh, so only calls through this class's type reload the text.
    ''' Colors set in MyInit are not updated here.
    ''' </summary>
    Public Shadows Sub Refresh()
        SuspendLayout()
        MyBase.Refresh()
        If mWorkProductStage.mWorkProduct.mUseCustomHours Then
            mTextBox.Text = FormatNumber(mWorkProductStage.mCustomHours, 2)
        Else
            mTextBox.Text = FormatNumber(mWorkProductStage.Hours, 2)
        End If
        mLblSkill.Text = mWorkProductStage.mSkillsets.Name
        ResumeLayout(False)
    End Sub

End Class
