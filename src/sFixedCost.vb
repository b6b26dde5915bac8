' Represents one named fixed cost with a list of per-stage amounts, reaching the project's stages
' through its parent sFixedCosts. The constructor seeds one zero amount per stage order, Load
' replaces the list from XML, and Clean prunes entries whose stage is Nothing or marked -1.
' Lookups by stage ID or order append a zero entry when a stage is missing. As a result, Cost and
' DurationInWeeks can grow the list. Instances sort by Name through CompareTo, which the parent's
' Reorder relies on.
Option Explicit On 
Imports System.Xml
Public Class sFixedCost
    Implements IComparable
    Private m_Name As String
    ''' <summary>
    ''' The ID is kept as text and converted on each read of the ID property.
    ''' </summary>
    Private m_ID As String
    Private m_Order As Integer
    Private m_FixedCosts As sFixedCosts
    Private m_FixedCostStage() As sFixedCostStage
    ''' <summary>
    ''' Walks every project stage and adds its amount from GetFixedCostStageByID. A stage with no
    ''' entry contributes 0 and gains a zero entry.
    ''' </summary>
    Public Function Cost() As Decimal
        Dim mStage As sStage
        Cost = 0
        For Each mStage In m_FixedCosts.mTPProject.Stages.Stages
            Cost += GetFixedCostStageByID(mStage.ID).Cost
        Next
    End Function
    ''' <summary>
    ''' Matches pStage by reference rather than by ID, and counts it only when it is among the
    ''' project's stages.
    ''' </summary>
    Public Function Cost(ByRef pStage As sStage) As Double
        Dim mStage As sStage
        Dim mCost As Decimal = 0
        For Each mStage In m_FixedCosts.mTPProject.Stages.Stages
            If mStage Is pStage Then
                mCost = mCost + GetFixedCostStageByID(mStage.ID).Cost
            End If
        Next
        Cost = CDbl(mCost)
    End Function
    ''' <summary>
    ''' Reads existing entries without adding any. Entries with no stage are skipped, and several
    ''' entries for the same stage order are all added.
    ''' </summary>
    Public Function StageCost(ByVal pStageOrder As Integer) As Decimal
        Dim mStageCost As sFixedCostStage
        StageCost = 0
        If Not FixedCostStage Is Nothing Then
            For Each mStageCost In FixedCostStage
                If Not mStageCost.Stage Is Nothing Then
                    If mStageCost.Stage.Order = pStageOrder Then StageCost = StageCost + mStageCost.Cost
                End If
            Next
        End If
    End Function
    Public Sub Clean()
        Dim lIndex As Integer
        ' The buffer is one slot longer than the list. After the kept entries are copied it is
        ' trimmed to their count, which can leave it empty.
        Dim mClean(FixedCostStage.Length) As sFixedCostStage
        Dim mStageCost As sFixedCostStage
        lIndex = 0
        If Not FixedCostStage Is Nothing Then
            For Each mStageCost In FixedCostStage
                If Not mStageCost.Stage Is Nothing AndAlso Not mStageCost.Stage.Order = -1 Then
                    mClean(lIndex) = mStageCost
                    lIndex = lIndex + 1
                End If
            Next
            ReDim Preserve mClean(lIndex - 1)
            m_FixedCostStage = mClean
        End If
    End Sub
    ''' <summary>
    ''' Totals every entry, including ones whose stage is Nothing.
    ''' </summary>
    Public ReadOnly Property Sum() As Decimal
        Get
            Dim mStageCost As sFixedCostStage
            Sum = 0
            For Each mStageCost In FixedCostStage
                Sum = Sum + mStageCost.Cost
            Next
        End Get
    End Property

    Public ReadOnly Property FixedCostStage() As sFixedCostStage()
        Get
            Return m_FixedCostStage
        End Get

    End Property


    ''' <summary>
    ''' Linear search by stage ID. On a miss, the stage is fetched from the project and a
    ''' zero-amount entry is appended and returned. For example, with entries for stage IDs 1 and 2,
    ''' asking for 3 grows the list to three entries and returns an amount of 0.
    ''' </summary>
    Public Function GetFixedCostStageByID(ByVal pID As Integer) As sFixedCostStage
        Dim mStage As sStage
        Dim lCount As Integer
        For lCount = 0 To (Me.FixedCostStage.Length - 1)
            If Not (Me.FixedCostStage(lCount).Stage Is Nothing) Then
                If pID = Me.FixedCostStage(lCount).Stage.ID Then
                    Return Me.FixedCostStage(lCount)
                End If
            End If
        Next
        mStage = Me.FixedCosts.mTPProject.Stages.GetStageByID(pID)
        GetFixedCostStageByID = New sFixedCostStage(mStage, 0)
        ReDim Preserve m_FixedCostStage(m_FixedCostStage.Length)
        m_FixedCostStage(m_FixedCostStage.Length - 1) = GetFixedCostStageByID
    End Function
    ''' <summary>
    ''' Same as GetFixedCostStageByID, but matches the stage's Order instead of its ID.
    ''' </summary>
    Public Function GetFixedCostStageByOrder(ByVal pOrder As Integer) As sFixedCostStage
        Dim mStage As sStage
        Dim lCount As Integer
        For lCount = 0 To (Me.FixedCostStage.Length - 1)
            If Not (Me.FixedCostStage(lCount).Stage Is Nothing) Then
                If pOrder = Me.FixedCostStage(lCount).Stage.Order Then
                    Return Me.FixedCostStage(lCount)
                End If
            End If
        Next
        mStage = Me.FixedCosts.mTPProject.Stages.GetStageByOrder(pOrder)
        GetFixedCostStageByOrder = New sFixedCostStage(mStage, 0)
        ReDim Preserve m_FixedCostStage(m_FixedCostStage.Length)
        m_FixedCostStage(m_FixedCostStage.Length - 1) = GetFixedCostStageByOrder
    End Function
    Public Property FixedCosts() As sFixedCosts
        Get
            Return m_FixedCosts
        End Get
        Set(ByVal Value As sFixedCosts)
            m_FixedCosts = Value
        End Set
    End Property

    Public Property ID() As Integer
        Get
            ID = CInt(m_ID)
        End Get
        Set(ByVal Value As Integer)
            m_ID = Value
        End Set
    End Property


    Public Property Order() As Integer
        Get
            Order = m_Order
        End Get
        Set(ByVal Value As Integer)
            m_Order = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Name = m_Name
        End Get
        Set(ByVal Value As String)
            m_Name = Value
        End Set
    End Property
    ''' <summary>
    ''' Starts with one zero-amount entry per stage order from 0 to CountOrder - 1. The parent, its
    ''' project and the project's stages must therefore already be set.
    ''' </summary>
    Public Sub New(ByVal pName As String, ByVal pID As Integer, ByVal pOrder As Integer, ByRef pFixedCosts As sFixedCosts)
        MyBase.New()
        m_Name = pName
        m_ID = CStr(pID)
        m_Order = pOrder
        m_FixedCosts = pFixedCosts
        ReDim m_FixedCostStage(FixedCosts.mTPProject.Stages.CountOrder - 1)
        Dim mFixedCost As sFixedCostStage
        Dim lDim As Integer
        For lDim = 0 To FixedCosts.mTPProject.Stages.CountOrder - 1
            mFixedCost = New sFixedCostStage(FixedCosts.mTPProject.Stages.GetStageByOrder(lDim), 0)
            FixedCostStage(lDim) = mFixedCost
        Next
    End Sub
    ''' <summary>
    ''' Replaces all entries with those read from the child elements. A child whose StageID matches
    ''' no project stage is skipped. The array is sized to the children, then cut to the entries
    ''' read, so stages missing from the XML are added by the lookups on first use.
    ''' </summary>
    Public Sub Load(ByRef pNode As System.Xml.XmlElement)
        Dim xStage As System.Xml.XmlElement
        Dim nStage As System.Xml.XmlNode
        Dim mIndex As Integer
        ReDim m_FixedCostStage(pNode.ChildNodes.Count - 1)
        mIndex = 0
        If pNode.HasChildNodes Then
            For Each nStage In pNode.ChildNodes
                xStage = CType(nStage, System.Xml.XmlElement)
                If Not FixedCosts.mTPProject.Stages.GetStageByID(CInt(xStage.GetAttribute("StageID"))) Is Nothing Then
                    ' StageID and Cost are parsed with CInt and CDec, so a non-numeric attribute
                    ' raises an exception.
                    m_FixedCostStage(mIndex) = New sFixedCostStage(FixedCosts.mTPProject.Stages.GetStageByID(CInt(xStage.GetAttribute("StageID"))), CDec(xStage.GetAttribute("Cost")))
                    mIndex = mIndex + 1
                End If
            Next
        End If
        ReDim Preserve m_FixedCostStage(mIndex - 1)
    End Sub
    Public Sub Save(ByRef pXMLChild As System.Xml.XmlElement)
    End Sub
    ''' <summary>
    ''' Orders fixed costs by Name using String.CompareTo. Any argument that is not an sFixedCost
    ''' raises ArgumentException.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        If TypeOf obj Is sFixedCost Then
            Dim Mother As sFixedCost
            Mother = CType(obj, sFixedCost)
            CompareTo = Name.CompareTo(Mother.Name)
        Else
            Throw New ArgumentException("object is not a Fixed Cost")
        End If
    End Function
    ''' <summary>
    ''' Adds the Duration of each stage where this cost's amount is above zero, rounded to two
    ''' decimals. For example, durations 4 and 2.5 with an amount only in the first give 4. Because
    ''' Cost(mStage) goes through the lookup, stages without an entry gain a zero one.
    ''' </summary>
    Public Function DurationInWeeks() As Double
        Dim mStage As sStage
        DurationInWeeks = 0
        If Not FixedCosts.mTPProject.Stages.Stages Is Nothing Then
            For Each mStage In FixedCosts.mTPProject.Stages.Stages
                If Me.Cost(mStage) > 0 Then DurationInWeeks = DurationInWeeks + mStage.Duration
            Next mStage
        End If
        DurationInWeeks = FormatNumber(DurationInWeeks, 2)
    End Function
End Class
