''' <summary>
''' Builds a pop-up form styled from sTPConst, with the application name as its default title and a
''' back link that closes it. InitializeComponent creates the controls, then MyInit restyles them,
''' and Title reads or replaces the header text afterwards. This back link is wired by Handles and
''' closes the form without disposing it.
''' </summary>
Public Class ciFormPopUp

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

        ' The back link shows no text; only its font and colours are set.
        lnkBack.Text = ""
        lnkBack.Font = sTPConst.FontLinkLabel
        lnkBack.BackColor = sTPConst.ColorLinkBackColor
        lnkBack.LinkColor = sTPConst.ColorLinkLinkColor

        lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        lblTitle.Text = sTPConst.AppName
        lblTitle.Font = sTPConst.FontTitle
        lblTitle.BackColor = sTPConst.ColorTitleBack
        ' The form takes the link background colour so it blends with its back link.
        Me.BackColor = sTPConst.ColorLinkBackColor


        Me.ResumeLayout(False)
    End Sub
#End Region

#Region " Properties "
    Public Property Title() As String
        Get
            Return lblTitle.Text
        End Get
        Set(ByVal Value As String)
            lblTitle.Text = Value
        End Set
    End Property

#End Region

#Region " Event Handlers "
    ''' <summary>
    ''' A click closes the form through the private Close below.
    ''' </summary>
    Private Sub lnkBack_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkBack.LinkClicked
        Me.Close()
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
