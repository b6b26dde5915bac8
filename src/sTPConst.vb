' Holds application-wide shared settings: the BoxType and CalcBasis enums, layout sizes, fonts,
' colors, file extensions and dialog filters. Each setting is exposed through a shared property
' over a private shared field. Among the properties, only the three Gantt sizes have setters;
' EnableApplication and License are public fields that callers reach directly. The class also
' creates GUID strings, reports the version through sLicense, and builds the desktop path from
' environment variables.
Option Explicit On
Option Strict On
Option Infer Off

Public Class sTPConst
    ''' <summary>
    ''' Explicit values fix each member's integer. NONE is -1, so it lies outside the 0 to 13 range
    ''' used by the other members.
    ''' </summary>
    Public Enum BoxType
        NONE = -1
        WORKSTREAM = 0
        FTE = 1
        WORKPRODUCT = 2
        FIXEDCOST = 3
        STAGE = 4
        SKILLSET = 5
        BUDGET = 6
        MODELVARS = 7
        REPORT1 = 8
        REPORT2 = 9
        REPORT3 = 10
        REPORT4 = 11
        REPORT5 = 12
        PROJECTPARTNER = 13
    End Enum
    Public Enum CalcBasis
        FTE = 0
        WorkProduct = 1
    End Enum

    ''' <summary>
    ''' Created once, when the class is first used, and shared by the whole application domain.
    ''' </summary>
    Public Shared License As New sLicense

    ''' <summary>
    ''' The Gantt sizes start at these values and can be changed through the matching shared
    ''' properties, and every reader then sees the new value.
    ''' </summary>
    Private Shared m_GanttWidth As Long = 100
    Private Shared m_LabelWidth As Long = 100
    Private Shared m_GanttHeight As Long = 50
    Private Shared m_GanttWorkstreamHeight As Long = 50
    Private Shared m_LabelHeight As Long = 50

    ''' <summary>
    ''' Row sizes are fixed: height 20, label width 180, width 100. They are Long like the Gantt
    ''' sizes, while the box sizes below are Integer.
    ''' </summary>
    Private Shared m_RowHeight As Long = 20
    Private Shared m_RowLabelWidth As Long = 180
    Private Shared m_RowWidth As Long = 100
    ''' <summary>
    ''' Each font is built once and handed out as the same instance by its property, so a caller
    ''' that disposes it breaks it for every other user.
    ''' </summary>
    Private Shared m_FontBig As New Font("Papyrus", 18, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

    Private Shared m_FontSmall As New Font("Verdana", 7, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
    Private Shared m_FontLinkLabel As New Font("Verdana", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
    Private Shared m_FontTitle As New Font("Verdana", 10, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

    ''' <summary>
    ''' Color is a value type, so callers get copies and cannot alter these defaults through the
    ''' properties.
    ''' </summary>
    Private Shared m_ColorLinkBackColor As Color = Color.WhiteSmoke

    Private Shared m_ColorLinkLinkColor As Color = Color.Sienna
    Private Shared m_ColorFormBack As Color = Color.Wheat
    Private Shared m_ColorEnabled As Color = Color.Sienna
    Private Shared m_ColorDisabled As Color = Color.WhiteSmoke
    Private Shared m_ColorTitleBack As Color = Color.BurlyWood
    Private Shared m_ColorPopUpBack As Color = Color.CornflowerBlue
    ''' <summary>
    ''' Box size is fixed at 500 by 500; BoxWidth and BoxHeight return these fields unchanged.
    ''' </summary>
    Private Shared m_BoxWidth As Integer = 500
    Private Shared m_BoxHeight As Integer = 500

    Private Shared m_TopBufferX As Integer = 0
    Private Shared m_TopBufferY As Integer = 30

    ''' <summary>
    ''' Extensions include the leading dot, so they can be appended straight to a base name: "plan"
    ''' &amp; FileExtension gives "plan.tpd".
    ''' </summary>
    Private Shared m_FileExtension As String = ".tpd"
    Private Shared m_TemplateExtension As String = ".tpt"
    Private Shared m_AppName As String = "Cydetec Planner"
    ''' <summary>
    ''' Pipe-separated description and pattern pairs, in the form the Windows Forms file dialogs'
    ''' Filter property takes. The order is project files, template files, then all files, so filter
    ''' index 1 is the project type.
    ''' </summary>
    Private Shared m_FileFilter As String = "Cydetec Planner Project Files (*.tpd)|*.tpd|Cydetec Planner Template Files (.tpt)|*.tpt|All Files (*.*)|*.*"
    ''' <summary>
    ''' Template-only variant with two entries: template files, then all files.
    ''' </summary>
    Private Shared m_TemplateFilter As String = "Cydetec Planner Template Files (.tpt)|*.tpt|All Files (*.*)|*.*"

    ''' <summary>
    ''' Public mutable flag, False until some caller sets it.
    ''' </summary>
    Public Shared EnableApplication As Boolean = False

    ''' <summary>
    ''' Returns a new random GUID in the default 36-character hyphenated form.
    ''' sTPProgram.ConvertSkillSetIDs uses it to replace numeric IDs.
    ''' </summary>
    Public Shared Function GetGUID() As String
        Return Guid.NewGuid.ToString()
    End Function

    Public Shared ReadOnly Property FontSmall() As Font
        Get
            Return m_FontSmall
        End Get
    End Property

    Public Shared ReadOnly Property FileFilter() As String
        Get
            Return sTPConst.m_FileFilter
        End Get
    End Property
    Public Shared ReadOnly Property LabelHeight() As Long
        Get
            Return m_LabelHeight
        End Get
    End Property
    Public Shared ReadOnly Property TemplateExtension() As String
        Get
            Return sTPConst.m_TemplateExtension
        End Get
    End Property

    Public Shared ReadOnly Property TemplateFilter() As String
        Get
            Return sTPConst.m_TemplateFilter
        End Get
    End Property

    Public Shared ReadOnly Property TopBufferX() As Integer
        Get
            Return m_TopBufferX
        End Get
    End Property

    Public Shared ReadOnly Property TopBufferY() As Integer
        Get
            Return m_TopBufferY
        End Get
    End Property

    Public Shared ReadOnly Property BoxWidth() As Integer
        Get
            Dim vScreen As Screen = Screen.PrimaryScreen
            Dim vArea As Rectangle = vScreen.WorkingArea
            Return sTPConst.m_BoxWidth
        End Get
    End Property
    Public Shared ReadOnly Property BoxHeight() As Integer
        Get
            Dim vScreen As Screen = Screen.PrimaryScreen
            Dim vArea As Rectangle = vScreen.WorkingArea
            Return sTPConst.m_BoxHeight
        End Get
    End Property
    Public Shared ReadOnly Property ColorLinkLinkColor() As Color
        Get
            Return sTPConst.m_ColorLinkLinkColor
        End Get
    End Property

    Public Shared ReadOnly Property ColorPopUpBack() As Color
        Get
            Return sTPConst.m_ColorPopUpBack
        End Get
    End Property
    Public Shared ReadOnly Property ColorTitleBack() As Color
        Get
            Return sTPConst.m_ColorTitleBack
        End Get
    End Property
    Public Shared ReadOnly Property FontTitle() As Font
        Get
            Return sTPConst.m_FontTitle
        End Get
    End Property
    Public Shared ReadOnly Property RowLabelWidth() As Long
        Get
            Return sTPConst.m_RowLabelWidth
        End Get
    End Property
    Public Shared ReadOnly Property RowWidth() As Long
        Get
            Return sTPConst.m_RowWidth
        End Get
    End Property
    Public Shared ReadOnly Property RowHeight() As Long
        Get
            Return sTPConst.m_RowHeight
        End Get
    End Property
    Public Shared ReadOnly Property AppName() As String
        Get
            Return sTPConst.m_AppName
        End Get
    End Property
    Public Shared ReadOnly Property FileExtension() As String
        Get
            Return sTPConst.m_FileExtension
        End Get
    End Property
    ''' <summary>
    ''' Read through the sLicense type, not through the License instance held above.
    ''' </summary>
    Public Shared ReadOnly Property Version() As String
        Get
            Return sLicense.Version
        End Get
    End Property

    Public Shared ReadOnly Property LabelWidth() As Long
        Get
            Return sTPConst.m_LabelWidth
        End Get
    End Property

    Public Shared ReadOnly Property ColorDisabled() As Color
        Get
            Return sTPConst.m_ColorDisabled
        End Get
    End Property
    Public Shared ReadOnly Property ColorEnabled() As Color
        Get
            Return sTPConst.m_ColorEnabled
        End Get
    End Property

    Public Shared ReadOnly Property FontLinkLabel() As Font
        Get
            Return sTPConst.m_FontLinkLabel
        End Get
    End Property

    Public Shared ReadOnly Property FontBig() As Font
        Get
            Return sTPConst.m_FontBig
        End Get
    End Property

    Public Shared ReadOnly Property ColorLinkBackColor() As Color
        Get
            Return sTPConst.m_ColorLinkBackColor

        End Get
    End Property
    Public Shared ReadOnly Property ColorFormBack() As Color
        Get
            Return sTPConst.m_ColorFormBack
        End Get
    End Property


    ''' <summary>
    ''' The setter has no range check, so zero or negative values are stored as given; the same
    ''' holds for the other two Gantt setters.
    ''' </summary>
    Public Shared Property GanttWidth() As Long
        Get
            Return m_GanttWidth
        End Get
        Set(ByVal Value As Long)
            m_GanttWidth = Value
        End Set
    End Property

    Public Shared Property GanttHeight() As Long
        Get
            Return m_GanttHeight
        End Get
        Set(ByVal Value As Long)
            m_GanttHeight = Value
        End Set
    End Property

    Public Shared Property GanttWorkstreamHeight() As Long
        Get
            Return m_GanttWorkstreamHeight
        End Get
        Set(ByVal Value As Long)
            m_GanttWorkstreamHeight = Value
        End Set
    End Property

    ''' <summary>
    ''' HOMEPATH carries no drive letter, so HOMEDRIVE is put in front of it. "C:" and "\Users\x"
    ''' give "C:\Users\x\Desktop".
    ''' </summary>
    Public Shared Function UserDesktop() As String
        UserDesktop = Environ("HomeDrive") & Environ("HomePath") & "\Desktop"
    End Function
End Class
