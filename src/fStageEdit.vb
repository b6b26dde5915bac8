Option Explicit On 

''' <summary>
''' Adds a stage (pStage Nothing) or edits the name and duration of the one given. Durations are
''' in weeks and at least 1.
''' </summary>
Public Class fStageEdit
    Inherits ciFormPopUp
    Private m_Stages As sStages
    Private m_Stage As sStage

    Public Sub New(ByRef pStages As sStages, ByRef pStage As sStage)
        MyBase.New()
        InitializeComponent()
        m_Stages = pStages
        m_Stage = pStage
        MyInit()
    End Sub

    Private Sub MyInit()
        Me.SuspendLayout()
        Me.BackColor = sTPConst.ColorFormBack

        If m_Stage Is Nothing Then
            Me.Title = "Add Stage"
            txtDuration.Text = "1"
        Else
            Me.Title = "Edit Stage"
            txtName.Text = m_Stage.Name
            txtDuration.Text = m_Stage.Duration
        End If

        Me.ResumeLayout(False)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim vDuration As Double

        If Trim(txtName.Text) = "" Then
            MsgBox("Please enter a Name")
            Exit Sub
        End If

        Try
            vDuration = CDbl(txtDuration.Text)
        Catch se As Exception
            MsgBox("Duration must be numeric")
            Exit Sub
        End Try

        ' The same rule as the header's duration pop-up: a stage lasts at least one week.
        If vDuration < 1 Then
            MsgBox("Duration must be at least 1 week.")
            Exit Sub
        End If

        If m_Stage Is Nothing Then
            ' Add gives the stage its ID, so the stage can become the driver only afterwards.
            m_Stage = New sStage(Trim(txtName.Text), m_Stages)
            m_Stage.Duration = vDuration
            m_Stages.Add(m_Stage)
            If m_Stages.StartDateDriver = -1 And m_Stages.EndDateDriver = -1 Then
                m_Stages.StartDateDriver = m_Stage.ID
            End If
        Else
            m_Stage.Name = Trim(txtName.Text)
            ' Dates are recalculated only when the duration actually changed.
            If vDuration <> m_Stage.Duration Then
                m_Stage.Duration = vDuration
                m_Stages.RecalcDates()
            End If
        End If

        Me.Close()
    End Sub

End Class
