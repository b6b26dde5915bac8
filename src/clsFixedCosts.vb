' Keeps a project's list of fixed costs, hands out identifiers and display positions for new ones,
' totals their amounts, and reads and writes them as XML. Each sFixedCost holds a back reference
' to this collection, and reaches the project's stages through it. NewFixedCost, both Load
' overloads and Delete all end in Reorder. Reorder drops entries marked with Order -1, sorts the
' rest by name and renumbers Order from 0, so after those calls positions follow name order rather
' than creation order. sFixedCostStage pairs one stage with the amount charged in it.
Option Explicit
Imports System.Xml
Public Class sFixedCosts
    ''' <summary>
    ''' Nothing until NewFixedCost or a Load runs. Load leaves an empty array rather than Nothing
    ''' when the XML has no entries.
    ''' </summary>
    Friend mFixedCosts() As sFixedCost
    Friend mTPProject As sTPProject
    ''' <summary>
    ''' The ID counter is never lowered, so deleted IDs are not handed out again. Delete does lower
    ''' the order counter by one.
    ''' </summary>
    Friend mNextID As Integer = 0
    Friend mNextOrder As Integer = 0
    ''' <summary>
    ''' Adds StageCost(pStageOrder) of every entry, matching stage amounts by the stage's Order
    ''' rather than its ID.
    ''' </summary>
    Public Function GetFixedCostSumByStageOrder(ByVal pStageOrder As Integer) As Decimal
        Dim mFixedCost As sFixedCost
        GetFixedCostSumByStageOrder = 0
        For Each mFixedCost In mFixedCosts
            GetFixedCostSumByStageOrder = GetFixedCostSumByStageOrder + mFixedCost.StageCost(pStageOrder)
        Next
    End Function
    ''' <summary>
    ''' Takes the current counters as ID and Order, then bumps both. The Order given here is
    ''' provisional: with existing "Audit" and "Rent", a new "Insurance" gets Order 2 first and ends
    ''' at Order 1 after Reorder.
    ''' </summary>
    Public Function NewFixedCost(ByVal pName As String) As sFixedCost
        Dim lID As Long
        Dim lOrder As Long
        lID = mNextID
        mNextID = mNextID + 1
        lOrder = mNextOrder
        mNextOrder = mNextOrder + 1
        NewFixedCost = New sFixedCost(pName, CInt(lID), CInt(lOrder), Me)
        ' Grows the array by one slot, or creates a one-slot array when none exists yet, so the
        ' new entry always lands in the last slot.
        ReDim Preserve mFixedCosts(If(mFixedCosts Is Nothing, 0, mFixedCosts.Length))
        mFixedCosts(mFixedCosts.Length - 1) = NewFixedCost
        Call Reorder()
    End Function
    ''' <summary>
    ''' Converts each entry's Decimal cost to Double and sums them, returning 0 when the list is
    ''' Nothing.
    ''' </summary>
    Public Function Cost() As Double
        Dim mFixedCost As sFixedCost
        Cost = 0
        If Not mFixedCosts Is Nothing Then
            For Each mFixedCost In mFixedCosts
                Cost = Cost + System.Convert.ToDouble(mFixedCost.Cost())
            Next
        End If
        ' FormatNumber yields text rounded to two decimal places, which is converted back to
        ' Double on return.
        Cost = FormatNumber(Cost, 2)
    End Function
    Public Sub Load(ByVal pPath As String)
        Dim oXMLDoc As New System.Xml.XmlDocument
        Dim mFixedCostNode As System.Xml.XmlNodeList
        Dim mXMLFixedCost As System.Xml.XmlElement
        Dim nFixedCost As System.Xml.XmlNode
        Dim mIndex As Integer
        Dim mExecption As Exception
        ' Setting the resolver to Nothing stops the parser from fetching external resources such
        ' as DTDs.
        oXMLDoc.XmlResolver = Nothing
        oXMLDoc.Load(pPath)
        ' The descendant search finds FixedCost elements at any depth under any FixedCosts element
        ' in the file.
        mFixedCostNode = oXMLDoc.SelectNodes("//FixedCosts//FixedCost")
        ' A count of zero gives ReDim (-1), which leaves an empty array.
        ReDim mFixedCosts(mFixedCostNode.Count - 1)
        mIndex = 0
        For Each nFixedCost In mFixedCostNode
            mXMLFixedCost = CType(nFixedCost, System.Xml.XmlElement)
            ' Name, ID and Order come from attributes, with CInt parsing the numbers. The new
            ' entry then reads its stage amounts from the element's children.
            mFixedCosts(mIndex) = New sFixedCost(mXMLFixedCost.GetAttribute("Name"), CInt(mXMLFixedCost.GetAttribute("ID")), CInt(mXMLFixedCost.GetAttribute("Order")), Me)
            mFixedCosts(mIndex).Load(nFixedCost)
            mIndex = mIndex + 1
        Next
        ' Only the first FixedCosts element supplies the counters, because the loop exits after
        ' one pass.
        mFixedCostNode = oXMLDoc.SelectNodes("//FixedCosts")
        For Each nFixedCost In mFixedCostNode
            mXMLFixedCost = CType(nFixedCost, System.Xml.XmlElement)
            ' A missing attribute reads as an empty string, which CInt rejects. The counter is
            ' then rebuilt as highest ID plus one, or 0 for an empty list; for example, IDs 2, 5
            ' and 3 give NextID 6.
            Try
                mNextID = CInt(mXMLFixedCost.GetAttribute("NextID"))
            Catch mExecption
                If mFixedCosts Is Nothing Then
                    mNextID = 0
                ElseIf mFixedCosts.Length = 0 Then
                    mNextID = 0
                Else
                    Dim mID As Integer = -1
                    Dim mFixedCost As sFixedCost
                    For Each mFixedCost In mFixedCosts
                        If mFixedCost.ID > mID Then mID = mFixedCost.ID
                    Next mFixedCost
                    mNextID = mID + 1
                End If
            End Try
            ' Same fallback for the order counter: highest Order plus one, or 0 when there are no
            ' entries.
            Try
                mNextOrder = CInt(mXMLFixedCost.GetAttribute("NextOrder"))
            Catch mExecption
                If mFixedCosts Is Nothing Then
                    mNextOrder = 0
                ElseIf mFixedCosts.Length = 0 Then
                    mNextOrder = 0
                Else
                    Dim mOrder As Integer = -1
                    Dim mFixedCost As sFixedCost
                    For Each mFixedCost In mFixedCosts
                        If mFixedCost.Order > mOrder Then mOrder = mFixedCost.Order
                    Next mFixedCost
                    mNextOrder = mOrder + 1
                End If

            End Try
            Exit For
        Next
        ' Sorts and renumbers the loaded entries, discarding any stored with Order -1.
        Call Reorder()
    End Sub
    ''' <summary>
    ''' Works like the file overload, but both XPath queries are relative to the given project
    ''' element, so only that element's own FixedCosts child is read.
    ''' </summary>
    Public Sub Load(ByRef pProject As sTPProject, ByRef xProject As System.Xml.XmlElement)
        Dim mXMLFixedCost As System.Xml.XmlElement
        Dim mFixedCostNode As System.Xml.XmlNodeList
        Dim nFixedCost As System.Xml.XmlNode
        Dim mIndex As Integer
        Dim mException As Exception
        mFixedCostNode = xProject.SelectNodes("FixedCosts//FixedCost")
        ReDim mFixedCosts(mFixedCostNode.Count - 1)
        mIndex = 0
        For Each nFixedCost In mFixedCostNode
            mXMLFixedCost = CType(nFixedCost, System.Xml.XmlElement)
            mFixedCosts(mIndex) = New sFixedCost(mXMLFixedCost.GetAttribute("Name"), CInt(mXMLFixedCost.GetAttribute("ID")), CInt(mXMLFixedCost.GetAttribute("Order")), Me)
            mFixedCosts(mIndex).Load(nFixedCost)
            mIndex = mIndex + 1
        Next
        mFixedCostNode = xProject.SelectNodes("FixedCosts")
        For Each nFixedCost In mFixedCostNode
            mXMLFixedCost = CType(nFixedCost, System.Xml.XmlElement)
            Try
                mNextID = CInt(mXMLFixedCost.GetAttribute("NextID"))
            Catch mException
                If mFixedCosts Is Nothing Then
                    mNextID = 0
                ElseIf mFixedCosts.Length = 0 Then
                    mNextID = 0
                Else
                    Dim mID As Integer = -1
                    Dim mFixedCost As sFixedCost
                    For Each mFixedCost In mFixedCosts
                        If mFixedCost.ID > mID Then mID = mFixedCost.ID
                    Next mFixedCost
                    mNextID = mID + 1
                End If
            End Try
            Try
                mNextOrder = CInt(mXMLFixedCost.GetAttribute("NextOrder"))
            Catch mException
                If mFixedCosts Is Nothing Then
                    mNextOrder = 0
                ElseIf mFixedCosts.Length = 0 Then
                    mNextOrder = 0
                Else
                    Dim mOrder As Integer = -1
                    Dim mFixedCost As sFixedCost
                    For Each mFixedCost In mFixedCosts
                        If mFixedCost.Order > mOrder Then mOrder = mFixedCost.Order
                    Next mFixedCost
                    mNextOrder = mOrder + 1
                End If

            End Try
            Exit For
        Next
        Call Reorder()
    End Sub

    ''' <summary>
    ''' Appends one FixedCosts element to oElement carrying both counters. Under it goes one
    ''' FixedCost child per entry, each with a FixedCostStage child per stage amount. Returns True
    ''' whenever it completes.
    ''' </summary>
    Public Function Save(ByRef oXML As System.Xml.XmlDocument, ByRef oElement As System.Xml.XmlElement) As Boolean
        Dim oXElement As System.Xml.XmlElement
        Dim pXSystem As System.Xml.XmlElement
        Dim mStageOrder As Integer
        Dim nSystems As System.Xml.XmlElement
        Dim pStageCost As sFixedCostStage

        oXElement = oXML.CreateElement("FixedCosts")
        oXElement.SetAttribute("NextID", CStr(mNextID))
        oXElement.SetAttribute("NextOrder", CStr(mNextOrder))
        oElement.AppendChild(oXElement)
        ' The loop variable indexes fixed costs, not stages. An upper bound of -1 skips the loop
        ' when the list is Nothing.
        For mStageOrder = 0 To If(mFixedCosts Is Nothing, -1, UBound(mFixedCosts))
            pXSystem = oXML.CreateElement("FixedCost")
            With pXSystem
                .SetAttribute("Name", mFixedCosts(mStageOrder).Name)
                .SetAttribute("ID", CStr(mFixedCosts(mStageOrder).ID))
                .SetAttribute("Order", CStr(mFixedCosts(mStageOrder).Order))
            End With
            oXElement.AppendChild(pXSystem)
            For Each pStageCost In mFixedCosts(mStageOrder).FixedCostStage
                nSystems = oXML.CreateElement("FixedCostStage")
                With nSystems
                    ' The stage is written by ID, and Load resolves that ID back through the
                    ' project's stages.
                    .SetAttribute("StageID", CStr(pStageCost.Stage.ID))
                    .SetAttribute("Cost", CStr(pStageCost.Cost))
                End With
                pXSystem.AppendChild(nSystems)
            Next pStageCost
            mFixedCosts(mStageOrder).Save(oXElement)
        Next mStageOrder
        Return True
    End Function
    ''' <summary>
    ''' The local array shadows the field while filtering. Example: entries "Rent", "Old" and
    ''' "Audit" with Orders 0, -1 and 2 keep "Rent" and "Audit". These sort to "Audit", "Rent" and
    ''' get Orders 0 and 1.
    ''' </summary>
    Public Sub Reorder()
        Dim mFixedCosts As sFixedCost()
        ReDim mFixedCosts(Me.mFixedCosts.Length - 1)
        Dim index As Integer
        Dim testFixedCost As sFixedCost
        index = 0
        For Each testFixedCost In Me.mFixedCosts
            If testFixedCost.Order <> -1 Then
                mFixedCosts(index) = testFixedCost
                index = index + 1
            End If
        Next
        ' When every entry was dropped, index is 0 and this leaves an empty array.
        ReDim Preserve mFixedCosts(index - 1)
        Me.mFixedCosts = mFixedCosts
        ' Sorting goes through sFixedCost.CompareTo, which orders by Name.
        System.Array.Sort(Me.mFixedCosts)
        index = 0
        For Each testFixedCost In Me.mFixedCosts
            testFixedCost.Order = index
            index = index + 1
        Next
    End Sub
    ''' <summary>
    ''' Marks the entry with Order -1 so that Reorder removes it from the array. The ID counter is
    ''' left untouched.
    ''' </summary>
    Public Sub Delete(ByVal pID As Integer)
        GetFixedCostByID(pID).Order = -1
        mNextOrder = mNextOrder + -1
        Reorder()
    End Sub
    ''' <summary>
    ''' Linear search that returns the first entry with the ID, or Nothing when none matches.
    ''' </summary>
    Public Function GetFixedCostByID(ByVal pID As Integer) As sFixedCost
        GetFixedCostByID = Nothing
        Dim mFixedCost As sFixedCost
        For Each mFixedCost In mFixedCosts
            If mFixedCost.ID = pID Then
                GetFixedCostByID = mFixedCost
                Exit Function
            End If
        Next
    End Function
    Public Sub New(ByRef pTPProject As sTPProject)
        MyBase.New()
        mTPProject = pTPProject
    End Sub
    ''' <summary>
    ''' Each entry drops stage amounts whose stage is Nothing or marked with Order -1.
    ''' </summary>
    Public Sub Clean()
        Dim mFixedCost As sFixedCost
        If Not (mFixedCosts Is Nothing) Then
            For Each mFixedCost In mFixedCosts
                mFixedCost.Clean()
            Next
        End If

    End Sub
    ''' <summary>
    ''' Totals each entry's amount for one stage and rounds to two decimals, the same way as the
    ''' parameterless Cost.
    ''' </summary>
    Public Function Cost(ByRef pStage As sStage) As Double
        Dim mFixedCost As sFixedCost
        Dim mCost As Double = 0
        If Not mFixedCosts Is Nothing Then
            For Each mFixedCost In mFixedCosts
                mCost = mCost + mFixedCost.Cost(pStage)
            Next
        End If
        Cost = FormatNumber(mCost, 2)
    End Function
End Class
''' <summary>
''' Links a stage to the amount a fixed cost charges in it. The stage is fixed at construction,
''' while the amount can be changed.
''' </summary>
Public Class sFixedCostStage
    Private m_Stage As sStage
    Private m_Cost As Decimal
    Public ReadOnly Property Stage() As sStage
        Get
            Stage = m_Stage
        End Get
    End Property
    Public Property Cost() As Decimal
        Get
            Return m_Cost
        End Get
        Set(ByVal Value As Decimal)
            m_Cost = Value
        End Set
    End Property
    Public Sub New(ByRef pStage As sStage, ByVal pCost As Decimal)
        m_Stage = pStage
        m_Cost = pCost
    End Sub
End Class
