''' <summary>
''' Owns the project's array of stages and keeps their Order values a 0-based sequence. New IDs and
''' orders come from counters that Save and Load persist. One stage acts as the date driver: either
''' its start date stays fixed (StartDateDriver) or its end date does (EndDateDriver). Setting one
''' driver clears the other and runs RecalcDates, which lays the other stages end to end forward and
''' backward from the driver. Add and Delete change the array and then redo the date and order
''' bookkeeping. Delete also calls into the project's WSStages and FixedCosts.
''' </summary>
Public Class sStages
    Private m_Stages() As sStage
    Private m_StartDateDriver As Integer
    Private m_EndDateDriver As Integer
    Private m_TPProject As sTPProject
    Private m_NextID As Integer = 0
    Private m_NextOrder As Integer
    Private m_StartDate As Date
    Private m_EndDate As Date

    ''' <summary>
    ''' Set only by RecalcDates, to the start of the earliest stage in the chain.
    ''' </summary>
    ReadOnly Property StartDate() As Date
        Get
            Return m_StartDate
        End Get
    End Property

    ''' <summary>
    ''' Set only by RecalcDates, to the end of the last stage in the chain.
    ''' </summary>
    ReadOnly Property EndDate() As Date
        Get
            Return m_EndDate
        End Get
    End Property

    ReadOnly Property Count() As Integer
        Get
            If m_Stages IsNot Nothing Then
                Return m_Stages.Length
            End If
            Return 0
        End Get
    End Property

    Property NextID() As Integer
        Get
            Return m_NextID
        End Get
        Set(ByVal Value As Integer)
            m_NextID = Value
        End Set
    End Property

    Property NextOrder() As Integer
        Get
            Return m_NextOrder
        End Get
        Set(ByVal Value As Integer)
            m_NextOrder = Value
        End Set
    End Property

    ReadOnly Property TPProject() As sTPProject
        Get
            Return m_TPProject
        End Get
    End Property

    ''' <summary>
    ''' Sums stage durations, so the result is in weeks.
    ''' </summary>
    Function Duration() As Double
        Dim Total As Double, Stage As sStage
        ' Deleting the last stage leaves no array.
        If Stages Is Nothing Then Return 0
        For Each Stage In Stages
            Total += Stage.Duration
        Next
        Return Total
    End Function

    ''' <summary>
    ''' Storing a stage ID here keeps that stage's end date fixed and clears the start driver. The
    ''' value -1 means no driver, and unlike any other value it does not trigger a date
    ''' recalculation.
    ''' </summary>
    Property EndDateDriver() As Integer
        Get
            Return m_EndDateDriver
        End Get
        Set(ByVal Value As Integer)
            m_EndDateDriver = Value
            If m_EndDateDriver <> -1 Then
                m_StartDateDriver = -1
            End If
            If Not Value = -1 Then
                RecalcDates()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Mirror of EndDateDriver. Between the two setters, at most one driver is active at a time.
    ''' </summary>
    Property StartDateDriver() As Integer
        Get
            Return m_StartDateDriver
        End Get
        Set(ByVal Value As Integer)
            m_StartDateDriver = Value
            If m_StartDateDriver <> -1 Then
                m_EndDateDriver = -1
            End If
            If Not Value = -1 Then
                RecalcDates()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Counts only stages still in the sequence. Delete marks a removed stage with Order -1, so it
    ''' is excluded here. RecalcDates uses this count as the bound on Order values.
    ''' </summary>
    ReadOnly Property CountOrder() As Integer
        Get
            Dim i As Integer = 0
            If Not Stages Is Nothing Then
                For Each Stage As sStage In Stages
                    If Not Stage.Order = -1 Then
                        i += 1
                    End If
                Next
            Else
                i = 0
            End If
            Return i
        End Get

    End Property

    Public Sub Load(ByVal pPath As String)
        Dim p As Integer, xStage As Xml.XmlElement
        Dim xDoc As Xml.XmlDocument, xList As Xml.XmlNodeList, xNode As Xml.XmlNode
        xDoc = New Xml.XmlDocument()
        ' Clearing the resolver stops external resources named in the file from being resolved
        ' while it loads.
        xDoc.XmlResolver = Nothing
        xDoc.Load(pPath)
        ' The pattern matches Stage elements at any depth under any Stages element. Sizing the
        ' array to the match count means zero matches gives an empty array rather than Nothing.
        xList = xDoc.SelectNodes("//Stages//Stage")
        ReDim m_Stages(xList.Count - 1)
        p = 0
        For Each xNode In xList
            xStage = xNode
            m_Stages(p) = New sStage(xStage.GetAttribute("Name"), Me)
            With m_Stages(p)
                ' Attribute strings convert implicitly to Integer, Date and Double. A missing
                ' attribute comes back as an empty string, and its conversion throws.
                .Order = xStage.GetAttribute("Order")
                .ID = xStage.GetAttribute("ID")
                .StartDate = xStage.GetAttribute("StartDate")
                .EndDate = xStage.GetAttribute("EndDate")
                .Duration = xStage.GetAttribute("Duration")
            End With
            p += 1
        Next
        ' Stages were read in document order. Sorting by Order puts the array in sequence.
        Array.Sort(m_Stages)
        xList = xDoc.SelectNodes("//Stages")
        For Each xNode In xList
            xStage = xNode
            ' Assigning through the properties runs RecalcDates for any value other than -1.
            ' Because EndDateDriver is set second and clears StartDateDriver whenever it is not
            ' -1, a file with both drivers set ends up keeping only the end driver.
            StartDateDriver = xStage.GetAttribute("StartDateDriver")
            EndDateDriver = xStage.GetAttribute("EndDateDriver")
            m_NextID = xStage.GetAttribute("NextID")
            m_NextOrder = xStage.GetAttribute("NextOrder")
        Next
    End Sub

    ''' <summary>
    ''' Parses the same way as the file overload. The relative path limits the search to Stages
    ''' elements that are children of the given project element.
    ''' </summary>
    Public Sub Load(ByRef pProject As sTPProject, ByRef xProject As Xml.XmlElement)
        Dim xElement As Xml.XmlElement
        Dim xList As Xml.XmlNodeList, xNode As Xml.XmlNode, p As Integer
        xList = xProject.SelectNodes("Stages//Stage")
        ReDim m_Stages(xList.Count - 1)
        p = 0
        For Each xNode In xList
            xElement = xNode
            m_Stages(p) = New sStage(xElement.GetAttribute("Name"), Me)
            With m_Stages(p)
                .Order = xElement.GetAttribute("Order")
                .ID = xElement.GetAttribute("ID")
                .StartDate = xElement.GetAttribute("StartDate")
                .EndDate = xElement.GetAttribute("EndDate")
                .Duration = xElement.GetAttribute("Duration")
            End With
            p += 1
        Next
        Array.Sort(m_Stages)
        xList = xProject.SelectNodes("Stages")
        For Each xNode In xList
            xElement = xNode
            StartDateDriver = xElement.GetAttribute("StartDateDriver")
            EndDateDriver = xElement.GetAttribute("EndDateDriver")
            m_NextID = xElement.GetAttribute("NextID")
            m_NextOrder = xElement.GetAttribute("NextOrder")
        Next
    End Sub

    ''' <summary>
    ''' Writes the counters and drivers on a Stages element appended under oElement, then one Stage
    ''' child per stage, using the attribute names Load reads back. Values pass through implicit
    ''' string conversion, so dates are written in the current culture's format.
    ''' </summary>
    Public Function Save(ByRef oXML As Xml.XmlDocument, ByRef oElement As Xml.XmlElement) As Boolean
        Dim p As Integer, pElem, xElem As Xml.XmlElement
        pElem = oXML.CreateElement("Stages")
        pElem.SetAttribute("StartDateDriver", StartDateDriver)
        pElem.SetAttribute("EndDateDriver", EndDateDriver)
        pElem.SetAttribute("NextID", NextID)
        pElem.SetAttribute("NextOrder", NextOrder)
        pElem = oElement.AppendChild(pElem)
        ' When there is no array, the loop runs to -1 and so performs no iterations.
        For p = 0 To If(m_Stages Is Nothing, -1, UBound(m_Stages))
            xElem = oXML.CreateElement("Stage")
            With xElem
                .SetAttribute("Name", m_Stages(p).Name)
                .SetAttribute("ID", m_Stages(p).ID)
                .SetAttribute("Order", m_Stages(p).Order)
                .SetAttribute("StartDate", m_Stages(p).StartDate)
                .SetAttribute("EndDate", m_Stages(p).EndDate)
                .SetAttribute("Duration", m_Stages(p).Duration)
            End With
            pElem.AppendChild(xElem)
        Next
        Return True
    End Function

    ''' <summary>
    ''' Returns True if the stage is either driver. Otherwise the function falls through to the
    ''' Boolean default, False.
    ''' </summary>
    Public Function IsDateDriver(ByRef pStage As sStage) As Boolean
        If pStage.ID = StartDateDriver Or pStage.ID = EndDateDriver Then
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns the current counter and then advances it. With NextID at 3, the stage gets ID 3 and
    ''' NextID becomes 4. Every read consumes an ID.
    ''' </summary>
    ReadOnly Property GetNewID() As Integer
        Get
            m_NextID += 1
            Return m_NextID - 1
        End Get
    End Property

    ''' <summary>
    ''' Uses the same scheme for Order. Delete decrements this counter, so the next added stage
    ''' lands right after the remaining ones.
    ''' </summary>
    ReadOnly Property GetNewOrder() As Integer
        Get
            m_NextOrder += 1
            Return m_NextOrder - 1
        End Get
    End Property

    ''' <summary>
    ''' Linear search that returns Nothing when no stage has that Order.
    ''' </summary>
    Function GetStageByOrder(ByVal i As Integer) As sStage
        Dim p As Integer
        For p = 0 To UBound(m_Stages)
            If m_Stages(p).Order = i Then
                Return m_Stages(p)
            End If
        Next
        Return Nothing
    End Function

    Function GetStageByID(ByVal i As Integer) As sStage
        Dim p As Integer
        If Not m_Stages Is Nothing Then
            For p = 0 To UBound(m_Stages)
                If m_Stages(p).ID = i Then
                    Return m_Stages(p)
                End If
            Next
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Chains stages by Order around the driver stage. A stage of Duration weeks covers 7 ×
    ''' Duration days, counting both its first and last day. The next stage starts the day after the
    ''' previous one ends.
    ''' </summary>
    Sub RecalcDates()
        If m_Stages Is Nothing Then Exit Sub
        If m_Stages.Length = 0 Then Exit Sub
        If StartDateDriver = -1 And EndDateDriver = -1 Then
            If Not Stages Is Nothing Then
                MsgBox("There is no start or end date driver.  Please make your selection in Stage Ordering for date calulation to function correctly.", MsgBoxStyle.OkOnly, "No date driver set")
            End If
            Exit Sub
        End If
        Dim StartGoing As Boolean, DateStage As sStage
        Dim Start, Finish As Date, LastOrder, u As Integer, Stage As sStage
        ' End-driven case: the driver's EndDate stays fixed and its StartDate is derived backward
        ' from it.
        If StartDateDriver = -1 Then
            StartGoing = False
            'Use the end date to the derived dates.
            DateStage = GetStageByID(EndDateDriver)
            Finish = DateStage.EndDate
            Start = DateAdd(DateInterval.Day, -7 * DateStage.Duration, Finish)
            Start = DateAdd(DateInterval.Day, 1, Start)
            DateStage.StartDate = Start
            LastOrder = DateStage.Order
        Else
            StartGoing = True
            DateStage = GetStageByID(StartDateDriver)
            Start = DateStage.StartDate
            ' Start-driven case. For a stage starting on the 1st with Duration 2, Finish is 1 + 14
            ' − 1, the 15th, covering 14 calendar days.
            Finish = DateAdd(DateInterval.Day, 7 * DateStage.Duration, Start)
            Finish = DateAdd(DateInterval.Day, -1, Finish)
            DateStage.EndDate = Finish
            LastOrder = DateStage.Order
        End If
        ' Forward pass over later orders, each starting the day after the running Finish. Stopping
        ' at CountOrder − 1 assumes orders run contiguously from 0, which ReOrder maintains.
        For u = LastOrder + 1 To CountOrder - 1
            Stage = GetStageByOrder(u)
            If Not Stage Is Nothing Then
                Stage.StartDate = DateAdd(DateInterval.Day, 1, Finish)
                Stage.EndDate = DateAdd(DateInterval.Day, 7 * Stage.Duration, Stage.StartDate)
                Stage.EndDate = DateAdd(DateInterval.Day, -1, Stage.EndDate)
                Finish = Stage.EndDate
            End If
        Next
        m_EndDate = Finish
        ' Finish now holds the last stage's end, so both values are reset to the driver's own
        ' dates before walking backward.
        Start = DateStage.StartDate
        Finish = DateStage.EndDate
        ' Backward pass: each earlier stage ends the day before the following one starts. If the
        ' next stage starts on the 15th and Duration is 1, this stage ends on the 14th and starts
        ' on the 8th.
        For u = LastOrder - 1 To 0 Step -1
            Stage = GetStageByOrder(u)
            Stage.EndDate = DateAdd(DateInterval.Day, -1, Start)
            Stage.StartDate = DateAdd(DateInterval.Day, -7 * Stage.Duration, Stage.EndDate)
            Stage.StartDate = DateAdd(DateInterval.Day, 1, Stage.StartDate)
            Start = Stage.StartDate
        Next
        m_StartDate = Start
        ' Re-sorts so the array order matches Order again.
        Array.Sort(m_Stages)
    End Sub

    ReadOnly Property Stages() As sStage()
        Get
            Return m_Stages
        End Get
    End Property

    ''' <summary>
    ''' Appends the stage, gives it a fresh ID and the next Order so it is last, then recalculates
    ''' dates to chain it after the others.
    ''' </summary>
    Sub Add(ByRef pStage As sStage)
        If Not m_Stages Is Nothing Then
            ReDim Preserve m_Stages(m_Stages.Length)
        Else
            ReDim m_Stages(0)
        End If
        m_Stages(m_Stages.Length - 1) = pStage
        pStage.ID = GetNewID
        pStage.Order = GetNewOrder
        With pStage

        End With
        RecalcDates()
        CheckStages()
    End Sub

    Sub CheckStages(Optional ByRef pStage As sStage = Nothing)
        If pStage Is Nothing Then
            Exit Sub
        End If
    End Sub
    Sub New(ByRef pTPProject As sTPProject)
        m_TPProject = pTPProject
    End Sub

    Sub Delete(ByRef pStage As sStage)
        Dim NewStages(), Stage As sStage, i As Integer

        'Check if deleting a stage is a start or a end date driver

        If IsDateDriver(pStage) Then
            ' NextOrder − 1 is the last order in use. The driver role moves to the following stage
            ' if there is one, otherwise to the preceding stage, otherwise both drivers are
            ' cleared. Each reassignment goes through a setter, so dates are recalculated while
            ' this stage is still present.
            If pStage.Order <> NextOrder - 1 Then
                'If there are stages after this stage, make the end date the last stage
                If StartDateDriver <> -1 Then
                    StartDateDriver = GetStageByOrder(pStage.Order + 1).ID
                Else
                    EndDateDriver = GetStageByOrder(pStage.Order + 1).ID
                End If
            ElseIf pStage.Order <> 0 Then
                'if there are stages before this one, make the start date the first stage
                If StartDateDriver <> -1 Then
                    StartDateDriver = GetStageByOrder(pStage.Order - 1).ID
                Else
                    EndDateDriver = GetStageByOrder(pStage.Order - 1).ID
                End If
            Else
                'This stage is the only stage in the project, there are no more stages to use as the date driver
                'There will be no end dates, dates will have to be manually entered in 
                StartDateDriver = -1
                EndDateDriver = -1
            End If
        End If

        ' The sequence shrinks by one. The removed stage gets Order -1 so that CountOrder and
        ' ReOrder skip it.
        NextOrder -= 1
        pStage.Order = -1
        If Not Stages Is Nothing Then
            For Each Stage In Stages
                If Not Stage.ID = pStage.ID Then
                    ' Rebuilds the array one kept stage at a time. If no stage remains, NewStages
                    ' stays Nothing, which the other members treat as having no stages.
                    ReDim Preserve NewStages(i)
                    NewStages(i) = Stage
                    i += 1
                Else
                    m_TPProject.WSStages.Delete(Stage)
                End If
            Next
        End If
        m_Stages = NewStages
        ' Closes the gap in Order values before the project's fixed costs and workstream stages
        ' are cleaned.
        ReOrder()
        TPProject.FixedCosts.Clean()
        TPProject.WSStages.Clean()
    End Sub

    ''' <summary>
    ''' Sorts by Order, then gives consecutive orders from 0 to every stage not marked -1. Orders 0,
    ''' 2, 3 left after deleting order 1 become 0, 1, 2. Dates are not recalculated here.
    ''' </summary>
    Sub ReOrder()
        Dim lngIndex As Integer = 0
        If Not Stages Is Nothing Then
            Array.Sort(Me.Stages)
            For Each Stage As sStage In Stages
                If Not Stage.Order = -1 Then
                    Stage.Order = lngIndex
                    lngIndex += 1
                End If
            Next
        End If
    End Sub

End Class
