''' <summary>
''' Links one workstream to one stage with an on/off flag and a task collection. The constructor
''' stores the given workstream, stage and tasks and sets Enabled. WorkstreamID and StageID read the
''' ID from the stored workstream and stage, so both fail if the constructor received Nothing for
''' them.
''' </summary>
Public Class sWSStage

    Private m_Enabled As Boolean = False

    Public Property Enabled() As Boolean
        Get
            Return m_Enabled
        End Get
        Set(ByVal Value As Boolean)
            m_Enabled = Value
        End Set
    End Property

    Public ReadOnly Property WorkstreamID() As Long
        Get
            Return mWorkstream.ID
        End Get
    End Property

    Public ReadOnly Property StageID() As Long
        Get
            Return mStage.ID
        End Get
    End Property

    Friend mStage As sStage
    Friend mWorkstream As sWorkstream
    Friend mTasks As sTasks

    Public Sub New(ByRef pWorkstream As sWorkstream, ByRef pStage As sStage, ByVal pEnabled As Boolean, ByRef pTasks As sTasks)

        mStage = pStage
        mWorkstream = pWorkstream
        Me.Enabled = pEnabled
        mTasks = pTasks

    End Sub

End Class
