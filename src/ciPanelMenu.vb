''' <summary>
''' Sets the window caption to the version string and the background to the shared form colour after
''' the designer controls exist. Layout and resize events both feed MyResize, so any sizing logic
''' placed there runs on each such event.
''' </summary>
Public Class ciPanelMenu

    Public Event OpenForm(ByVal pName As Integer, ByVal bRedraw As Boolean)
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
        MyInit()
        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Init "
    Private Sub MyInit()
        Me.SuspendLayout()
        Me.Text = sTPConst.Version
        Me.BackColor = sTPConst.ColorFormBack
        Me.ResumeLayout(False)
    End Sub
#End Region

#Region " Handle Resize "
    ''' <summary>
    ''' Both handlers call MyResize, so whatever it does must be safe to repeat many times in a row.
    ''' </summary>
    Private Sub MyForm_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout
        MyResize()
    End Sub
    Private Sub MyForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        MyResize()
    End Sub
    Private Sub MyResize()
    End Sub
#End Region

End Class
