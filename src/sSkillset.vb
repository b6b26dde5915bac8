''' <summary>
''' Holds one skill set's rate, overhead multiplier, FTE capacity, enabled flag and type. It keeps a
''' back-reference to its parent sSkillsets. Cost, hours, FTE and duration are not stored here. They
''' are fetched from the parent's mTPProgram and rounded to two decimals, so a skill set needs a
''' parent whose program is set before any of them is called. Renaming replaces the ID, and
''' instances sort by Name.
''' </summary>
Public Class sSkillset
Implements IComparable
    ''' <summary>
    ''' Set once by the constructor. Every computed figure reaches the program through this
    ''' reference.
    ''' </summary>
    Private m_Skillsets As sSkillsets 'Pointer to parent Skillsets object

    Private m_Name As String
    Private m_RatePerHour As Double
    Private m_OverheadPercent As Double
    Private m_Comments As String
    Private m_ID As Integer
    Private m_GUID As String
    Private m_Enabled As Boolean = True
    Private m_FTECapacity As Double

    Friend mType As sSSType
    ''' <summary>
    ''' Starts at -1, and nothing in this class changes it.
    ''' </summary>
    Public mExportID As Double = -1

    Public Sub New(ByRef pSkillsets As sSkillsets)
        m_Skillsets = pSkillsets
    End Sub

    Public ReadOnly Property Skillsets() As sSkillsets
        Get
            Return m_Skillsets
        End Get
    End Property

    Public Property Enabled() As Boolean
        Get
            Return m_Enabled
        End Get
        Set(ByVal Value As Boolean)
            m_Enabled = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal Value As String)
            ' On the first assignment m_Name is Nothing, which Trim turns into "", so any
            ' non-blank name draws a new ID. Callers that need a given ID, such as sSkillsets.Load
            ' and NewSkillset, set ID after Name for that reason.
            If Trim(m_Name) <> Trim(Value) Then
                ID = sTPConst.GetGUID()
            End If
            m_Name = Value
        End Set
    End Property

    Public Property RatePerHour() As Double
        Get
            Return m_RatePerHour

        End Get
        Set(ByVal Value As Double)
            m_RatePerHour = Value
        End Set
    End Property

    Public Property RatePerHourOH() As Double
        Get
            ' OverheadPercent acts as a multiplier here, e.g. rate 50 and overhead 1.2 give 60.
            Return (m_RatePerHour * Me.OverheadPercent)

        End Get
        Set(ByVal Value As Double)
            ' Inverts the getter, e.g. 60 / 1.2 stores 50. With overhead 0 the getter yields 0,
            ' but the value given is kept as the base rate instead of dividing by zero.
            If Me.OverheadPercent <> 0 Then
                m_RatePerHour = Value / Me.OverheadPercent
            Else
                m_RatePerHour = Value
            End If
        End Set
    End Property

    Public Property OverheadPercent() As Double
        Get
            Return m_OverheadPercent

        End Get
        Set(ByVal Value As Double)
            m_OverheadPercent = Value
        End Set
    End Property

    Public Property Comments() As String
        Get
            Return m_Comments

        End Get
        Set(ByVal Value As String)
            m_Comments = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes m_GUID, the string key that sSkillsets uses for lookup, delete and
    ''' duplicate checks.
    ''' </summary>
    Public Property ID() As String
        Get
            Return m_GUID
        End Get
        Set(ByVal Value As String)
            m_GUID = Value
        End Set
    End Property


    Public Property FTECapacity() As Double
        Get
            Return m_FTECapacity
        End Get
        Set(ByVal Value As Double)
            m_FTECapacity = Value
        End Set
    End Property


    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        If TypeOf obj Is sSkillset Then
            Dim xobj As sSkillset = CType(obj, sSkillset)
            Return Me.Name.CompareTo(xobj.Name)
        Else
            Throw New ArgumentException("Object is not a Skill Set")
        End If
    End Function

    Public Function CanDelete() As Boolean
        ' Left at the default False unless the program reports the skill set can be deleted.
        If Me.Skillsets.mTPProgram.CanDelete(Me) Then
            CanDelete = True
        End If
    End Function

    Public Function Cost(Optional ByRef pStage As sStage = Nothing) As Double
        ' FormatNumber returns a string with two decimals, which converts back to Double on
        ' return, so callers get a value already rounded to cents.
        Return FormatNumber(Me.Skillsets.mTPProgram.Cost(Me, pStage), 2)
    End Function

    Public Function CostOH(Optional ByRef pStage As sStage = Nothing) As Double
        Return FormatNumber(Me.Skillsets.mTPProgram.CostOH(Me, pStage), 2)
    End Function

    ''' <summary>
    ''' With no project, the durations of all the program's projects are added. With a project, only
    ''' the one that is the same object counts. The result is 0 when the parent has no program.
    ''' </summary>
    Public Function DurationInWeeks(Optional ByRef pProject As sTPProject = Nothing) As Double
        Dim iProject As sTPProject
        If Not Me.Skillsets.mTPProgram Is Nothing Then
            For Each iProject In Me.Skillsets.mTPProgram.mProjects
                If pProject Is Nothing Then
                    DurationInWeeks += iProject.DurationInWeeks(Me, pProject)
                ElseIf pProject Is iProject Then
                    DurationInWeeks += iProject.DurationInWeeks(Me, pProject)
                End If
            Next
        End If
    End Function

    Public Function FTEEquiv(Optional ByRef pStage As sStage = Nothing) As Double
        Return FormatNumber(Me.Skillsets.mTPProgram.FTEEquiv(Me, pStage), 2)
    End Function

    Public Function Hours(Optional ByRef pStage As sStage = Nothing) As Double
        Return FormatNumber(Me.Skillsets.mTPProgram.Hours(Me, pStage), 2)
    End Function

    ''' <summary>
    ''' Overload for a date range instead of a stage; it has the same two-decimal rounding.
    ''' </summary>
    Public Function FTEEquiv(ByVal dStart As Date, ByVal dEnd As Date) As Double
        Return FormatNumber(Me.Skillsets.mTPProgram.FTEEquiv(Me, dStart, dEnd), 2)
    End Function

End Class
