''' <summary>
''' Holds one project stage: its name, integer ID, position in the stage sequence (Order), start and
''' end dates, and a duration measured in weeks. Stages sort by Order through CompareTo, which lets
''' the owning sStages collection put its array in sequence with Array.Sort. The constructor takes
''' the project from the given collection, so that collection must already have its project set. The
''' DurationIn helpers convert weeks using that project's WeekToDay and DayToHour factors, and
''' GetHash uses the ID as the export key.
''' </summary>
Public Class sStage
    Implements IComparable, IExportType

    Friend mHoursPerWeek As Double = 40
    Private m_Order As Int32
    Private m_Name As String
    Private m_ID As Int32
    Private m_StartDate As Date
    Private m_EndDate As Date
    Private m_Duration As Double
    Private m_TPProject As sTPProject
    Private m_Stages As sStages
    Private m_Color As System.Drawing.Color = Drawing.Color.WhiteSmoke
    Public mExportID As Double = -1

    ''' <summary>
    ''' Two stages with the same ID give the same export key.
    ''' </summary>
    Function GetHash() As String Implements IExportType.GetHash
        Return CStr(m_ID)
    End Function

    Public Property Color() As System.Drawing.Color
        Get
            Return m_Color
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_Color = Value
        End Set
    End Property

    Public Sub New(ByVal pName As String, ByRef pStages As sStages)
        m_Name = pName
        m_Stages = pStages
        m_TPProject = pStages.TPProject
        ' These default dates run from now to six months ahead. sStages.Load and RecalcDates
        ' overwrite them.
        StartDate = Now()
        EndDate = DateAdd(DateInterval.Month, 6, Now)
    End Sub

    ReadOnly Property Stages() As sStages
        Get
            Return m_Stages
        End Get
    End Property

    ReadOnly Property TPProject() As sTPProject
        Get
            Return m_TPProject
        End Get
    End Property

    Property FixedCostSum() As Double
        Get
        End Get
        Set(ByVal Value As Double)
        End Set
    End Property

    Property Duration() As Double
        Get
            Return m_Duration
        End Get
        Set(ByVal Value As Double)
            m_Duration = Value
        End Set
    End Property

    Property Order() As Int32
        Get
            Return m_Order
        End Get
        Set(ByVal Value As Int32)
            m_Order = Value
        End Set
    End Property

    Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal Value As String)
            m_Name = Value
        End Set
    End Property

    Property ID() As Int32
        Get
            Return m_ID
        End Get
        Set(ByVal Value As Int32)
            m_ID = Value
        End Set
    End Property

    Property StartDate() As Date
        Get
            Return m_StartDate
        End Get
        Set(ByVal Value As Date)
            m_StartDate = Value
        End Set
    End Property

    Property EndDate() As Date
        Get
            Return m_EndDate
        End Get
        Set(ByVal Value As Date)
            m_EndDate = Value
        End Set
    End Property

    ''' <summary>
    ''' Compares by Order only. Anything that is not an sStage, including Nothing, throws
    ''' ArgumentException.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        If TypeOf obj Is sStage Then
            Dim CompStage As sStage = CType(obj, sStage)
            Return Me.Order.CompareTo(CompStage.Order)
        End If
        Throw New ArgumentException("object is not a Stage")
    End Function

    ''' <summary>
    ''' Each GetWSStage call passes a workstream ID and this stage's ID. Only the calls' effect on
    ''' the project's WSStages matters, because every returned value is discarded.
    ''' </summary>
    Sub MakeWSStages()
        Dim Workstream As sWorkstream
        For Each Workstream In TPProject.Workstreams.Workstreams
            TPProject.WSStages.GetWSStage(Workstream.ID, ID)
        Next
    End Sub

    ''' <summary>
    ''' Duration is in weeks, so hours = weeks × days per week × hours per day. For example, 2 weeks
    ''' with factors of 5 and 8 gives 80 hours.
    ''' </summary>
    Public Function DurationInHours() As Double
        Return Duration * m_TPProject.WeekToDay * m_TPProject.DayToHour
    End Function

    ''' <summary>
    ''' Duration is already stored in weeks, so no conversion is applied.
    ''' </summary>
    Public Function DurationInWeeks() As Double
        Return m_Duration
    End Function

    Public Function DurationInDays() As Double
        Return Duration * m_TPProject.WeekToDay
    End Function

End Class
