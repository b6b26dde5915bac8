''' <summary>
''' Small bordered info window with no control box and no taskbar entry.
''' </summary>
Public Class ciFormPopUpSmallINfo

    Friend mTPProject As sTPProject

    Private m_Dirty As Boolean
    Public Property Dirty() As Boolean
        Get
            Return m_Dirty
        End Get
        Set(ByVal Value As Boolean)
            m_Dirty = Value
        End Set
    End Property

    Public Sub New(ByRef pTPProject As sTPProject)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        mTPProject = pTPProject
        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " New "
    ''' <summary>
    ''' This constructor leaves mTPProject as Nothing, so code using it must check first.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub
#End Region

#Region " Functions "
    Private Sub Close()
        If Dirty Then
        End If
        MyBase.Close()
    End Sub
#End Region

End Class
