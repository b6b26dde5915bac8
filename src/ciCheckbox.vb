''' <summary>
''' Carries two integers, a stage ID and a workstream ID. Each is kept in its own field and returned
''' or replaced unchanged by its property, and both are zero until set.
''' </summary>
Public Class ciCheckbox

    Public Sub New()
        MyBase.New()

    End Sub

    Private m_StageID As Integer
    Private m_WorkstreamID As Integer

#Region "  Standard Properties and Methods  "


    Public Property StageID() As Integer
        Get
            Return m_StageID
        End Get
        Set(ByVal Value As Integer)
            m_StageID = Value
        End Set
    End Property

    Public Property WorkstreamID() As Integer
        Get
            Return m_WorkstreamID
        End Get
        Set(ByVal Value As Integer)
            m_WorkstreamID = Value
        End Set
    End Property

#End Region

End Class
