' A dialog that lists one workstream's stages as checkboxes, each ticked when its stage is
' enabled. The constructor builds the checkboxes from the workstream's stage list. When the form
' closes, the Closing handler looks up each stage record by the IDs stored on its checkbox and
' copies the tick state into that record. It raises DetailsChange once if at least one stage
' changed.
Imports System.ComponentModel
Public Class cpWorkstream2RowDetails

    Friend mWorkstream As sWorkstream
    Friend mTPProject As sTPProject
    Event DetailsChange()
    Private m_Dirty As Boolean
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

    Public Sub New(ByRef pWorkstream As sWorkstream)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.SuspendLayout()
        mWorkstream = pWorkstream
        mLabelWorkstream.Text = mWorkstream.Name
        mLabelWorkstream.Font = New System.Drawing.Font(sTPConst.FontLinkLabel, FontStyle.Bold)
        mLabelStages.Font = sTPConst.FontLinkLabel

        ' Checkboxes stack down from x=2, each placed at the previous top plus its height; heights
        ' of 20 give tops of 0, 20 and 40.
        Dim y As Point = New Point(2, 0)
        Dim w As sWSStage
        For Each w In mWorkstream.WSStages
            ' The workstream and stage IDs on the checkbox let MyClose find the matching project
            ' record again.
            Dim c As New ciCheckbox
            c.StageID = (w.StageID)
            c.WorkstreamID = w.WorkstreamID
            c.Text = w.mStage.Name
            c.Font = sTPConst.FontLinkLabel
            If w.Enabled Then
                c.Checked = True
            End If
            c.Location = y
            Me.mPanelStages.Controls.Add(c)
            y.Y = y.Y + c.Height
        Next

        ' Lets a long stage list scroll inside the panel instead of spilling past it.
        mPanelStages.AutoScroll = True

        Me.ResumeLayout()
    End Sub

    Public Sub mButtonOKClose(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        MyClose()
    End Sub
    Public Sub HandleKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = vbCr Then
            Close()
        End If
    End Sub
    Private Sub MyClose()
        Dim bChange As Boolean = False
        Dim cbStage As ciCheckbox
        ' Only ciCheckbox controls in the panel are read; any other control there is skipped.
        For Each crtl As Control In mPanelStages.Controls
            If TypeOf crtl Is ciCheckbox Then
                cbStage = crtl
                ' The record is found through the project's stage collection by the two IDs, not
                ' through the sWSStage object used to build the checkbox.
                Dim wsst As sWSStage = mWorkstream.mWorkstreams.mTPProject.WSStages.GetWSStage(cbStage.WorkstreamID, cbStage.StageID)
                ' The record is written only when its state differs, so bChange marks a real edit.
                If Not wsst.Enabled = cbStage.Checked Then
                    wsst.Enabled = cbStage.Checked
                    bChange = True
                End If
            End If
        Next

        ' A single event covers any number of changed stages.
        If bChange = True Then
            RaiseEvent DetailsChange()
        End If

    End Sub
End Class
