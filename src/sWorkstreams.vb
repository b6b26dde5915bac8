''' <summary>
''' Holds a project's workstreams in a plain array that grows one slot at a time, with two counters
''' that hand out new IDs and Gantt order positions. Load reads the workstreams from XML, either
''' from a whole file or from an element inside a project document, then sorts them, renumbers their
''' order and restores the counters. Save writes the counters and then each workstream. Add and
''' Delete keep the order numbers consecutive through ReOrder, and Delete also removes the
''' workstream's stage links through the owning project. The cost, hours and skillset members
''' combine values from every workstream, and the numeric totals are rounded to two decimals.
''' </summary>
Public Class sWorkstreams

    ''' <summary>
    ''' Stays Nothing until Load or Add runs, which is why most members test for Nothing first;
    ''' after loading a file that has no Workstream nodes it is an empty array instead.
    ''' </summary>
    Private m_Workstreams() As sWorkstream

    Private m_NextID As Integer
    Private m_NextOrder As Integer

    ''' <summary>
    ''' Owning project; Delete reaches the project's WSStages through it.
    ''' </summary>
    Friend mTPProject As sTPProject

    Public Function Load(ByVal sFileName As String) As Boolean

        'File Layout version 2
        Dim oXML As New System.Xml.XmlDocument
        Try
            oXML.Load(sFileName)
        Catch
            ' On a read or parse failure the existing workstreams and counters are left untouched
            ' and the caller gets False.
            MsgBox("There is an error opening the file: " & Err.Number & ": " & Err.Description)
            Return False
        End Try

        Dim oNodeList As Xml.XmlNodeList
        ' The path matches Workstream elements at any depth under any Workstreams element anywhere
        ' in the document.
        oNodeList = oXML.SelectNodes("//Workstreams//Workstream")

        ' Sized from the node count, so zero matches gives ReDim(-1), an empty array.
        ReDim m_Workstreams(oNodeList.Count - 1)

        Dim oNode As System.Xml.XmlNode
        Dim oElement As System.Xml.XmlElement

        Dim i As Integer = 0
        Dim pWorkstream As sWorkstream
        For Each oNode In oNodeList
            oElement = oNode
            m_Workstreams(i) = New sWorkstream(oElement.GetAttribute("Name"), Me)
            pWorkstream = m_Workstreams(i)
            ' These four assignments convert the attribute text implicitly to each property's
            ' type; text that does not convert raises an exception that nothing here catches,
            ' which ends Load.
            pWorkstream.ID = oElement.GetAttribute("ID")
            pWorkstream.GanttOrder = oElement.GetAttribute("Order")
            pWorkstream.CalcBasis = oElement.GetAttribute("CalcBasis")
            pWorkstream.Enabled = oElement.GetAttribute("Enabled")

            Try
                ' The attribute holds the colour as a signed ARGB integer, for example -16776961
                ' (hex FF0000FF) gives opaque blue; text that does not convert falls back to
                ' WhiteSmoke.
                pWorkstream.Color = System.Drawing.Color.FromArgb(oElement.GetAttribute("Color"))
            Catch ex As Exception
                pWorkstream.Color = System.Drawing.Color.WhiteSmoke
            End Try

            Try
                ' If() passes the DefaultModelVar/ModelVar child when it exists, otherwise the
                ' workstream element itself, so files without that child still go through
                ' sModelVar.Load.
                pWorkstream.mDefaultModelVar = sModelVar.Load(If(oElement.SelectSingleNode("DefaultModelVar/ModelVar"), oElement), m_Workstreams(i))
            Catch
                pWorkstream.mDefaultModelVar = Nothing
                MsgBox("Error Loading Default Model Variable.")
            End Try

            Dim p As Integer = 0
            If oNode.HasChildNodes Then
                ' Only children named ModelVars are read; every other child is skipped by the
                ' Select Case.
                For Each cNode As System.Xml.XmlNode In oNode.ChildNodes
                    oElement = cNode
                    Try
                        Select Case oElement.Name
                            Case "ModelVars"
                                If cNode.HasChildNodes Then
                                    For Each ocNode As Xml.XmlNode In cNode.ChildNodes
                                        If pWorkstream.mModelVar Is Nothing Then
                                            ' The array grows by one slot per ModelVar child and p
                                            ' is the next free index, so three children give a
                                            ' length of 3 with indices 0 to 2.
                                            ReDim pWorkstream.mModelVar(0)
                                        Else
                                            ReDim Preserve pWorkstream.mModelVar(pWorkstream.mModelVar.Length)
                                        End If
                                        pWorkstream.mModelVar(p) = sModelVar.Load(ocNode, m_Workstreams(i))
                                        p = p + 1
                                    Next
                                End If
                        End Select
                    Catch ex As Exception
                        ' A failure inside one child is reported, and loading continues with the
                        ' next child.
                        MsgBox(ex.Message)
                    End Try
                Next
            End If

            pWorkstream = Nothing

            i = i + 1
        Next

        'sort the workstreams
        Array.Sort(m_Workstreams)

        ' The stored Order values are replaced by positions in the sorted array, so saved orders
        ' of 0, 2 and 5 become 0, 1 and 2.
        Dim iOrder As Integer = 0
        Dim pItem As sWorkstream
        For Each pItem In m_Workstreams
            pItem.GanttOrder = iOrder
            iOrder = iOrder + 1
        Next

        oNodeList = oXML.SelectNodes("//Workstreams")
        For Each oNode In oNodeList
            oElement = oNode
            ' Counters are read after the renumbering; if several Workstreams elements match, the
            ' last one wins, and if none match the old values remain.
            Me.NextID = oElement.GetAttribute("NextID")
            Me.NextOrder = oElement.GetAttribute("NextOrder")
        Next

        Return True

    End Function

    Public Function Load(ByRef pProject As sTPProject, ByRef xWorkstream As System.Xml.XmlElement) As Boolean

        ' The path is relative: a Workstreams child of the given element, with Workstream elements
        ' at any depth below it.
        Dim xList As System.Xml.XmlNodeList = xWorkstream.SelectNodes("Workstreams//Workstream")
        ReDim m_Workstreams(xList.Count - 1)

        Dim xNode As Xml.XmlNode
        Dim xElement As System.Xml.XmlElement

        Dim i As Integer = 0
        Dim pWorkstream As sWorkstream

        For Each xNode In xList
            xElement = xNode
            m_Workstreams(i) = New sWorkstream(xElement.GetAttribute("Name"), Me)
            pWorkstream = m_Workstreams(i)
            pWorkstream.ID = xElement.GetAttribute("ID")
            pWorkstream.GanttOrder = xElement.GetAttribute("Order")
            pWorkstream.CalcBasis = xElement.GetAttribute("CalcBasis")
            pWorkstream.Enabled = xElement.GetAttribute("Enabled")

            Try
                pWorkstream.Color = System.Drawing.Color.FromArgb(xElement.GetAttribute("Color"))
            Catch ex As Exception
                pWorkstream.Color = System.Drawing.Color.WhiteSmoke
            End Try

            Try
                pWorkstream.mDefaultModelVar = sModelVar.Load(If(xElement.SelectSingleNode("DefaultModelVar/ModelVar"), xElement), m_Workstreams(i))
            Catch
                pWorkstream.mDefaultModelVar = Nothing
                MsgBox("Error Loading Default Model Variable.")
            End Try

            Dim p As Integer = 0
            If xNode.HasChildNodes Then
                For Each cNode As Xml.XmlNode In xNode.ChildNodes
                    xElement = cNode
                    Try
                        Select Case xElement.Name
                            Case "ModelVars"
                                If cNode.HasChildNodes Then
                                    For Each ocNode As Xml.XmlNode In cNode.ChildNodes
                                        If pWorkstream.mModelVar Is Nothing Then
                                            ReDim pWorkstream.mModelVar(0)
                                        Else
                                            ReDim Preserve pWorkstream.mModelVar(pWorkstream.mModelVar.Length)
                                        End If
                                        pWorkstream.mModelVar(p) = sModelVar.Load(ocNode, m_Workstreams(i))
                                        p = p + 1
                                    Next
                                End If
                        End Select
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try

                Next
            End If

            pWorkstream = Nothing

            i = i + 1
        Next

        'sort the workstreams
        Array.Sort(m_Workstreams)

        Dim iOrder As Integer = 0
        Dim pItem As sWorkstream
        For Each pItem In m_Workstreams
            pItem.GanttOrder = iOrder
            iOrder = iOrder + 1
        Next

        ' The given element needs a direct Workstreams child here, otherwise xElement is Nothing
        ' and reading its attributes fails.
        xNode = xWorkstream.SelectSingleNode("Workstreams")
        xElement = xNode
        Me.NextID = xElement.GetAttribute("NextID")
        Me.NextOrder = xElement.GetAttribute("NextOrder")

        Return True

    End Function

    Public Sub SetStages()

        ' Does nothing when no workstreams have been loaded or added.
        If m_Workstreams Is Nothing Then Exit Sub

        Dim pWorkstream As sWorkstream

        For Each pWorkstream In m_Workstreams
            pWorkstream.SetStages()
        Next

    End Sub

    Public Function Save(ByRef oXML As System.Xml.XmlDocument, ByRef oElement As System.Xml.XmlElement) As Boolean

        Dim oWorkstreams As System.Xml.XmlElement
        oWorkstreams = oXML.CreateElement("Workstreams")
        oWorkstreams.SetAttribute("NextOrder", NextOrder)
        oWorkstreams.SetAttribute("NextID", NextID)
        ' AppendChild returns the attached node, and workstreams are appended to that node. The
        ' element and its counters are written even when there are no workstreams, so a reload
        ' restores both counters.
        oWorkstreams = oElement.AppendChild(oWorkstreams)

        If m_Workstreams Is Nothing Then Return True

        Dim pWorkstream As sWorkstream

        For Each pWorkstream In m_Workstreams
            pWorkstream.Save(oXML, oWorkstreams)
        Next

        Return True

    End Function

    Public ReadOnly Property Count() As Integer
        Get

            If m_Workstreams Is Nothing Then Return 0

            ' An empty array has an upper bound of -1, which gives 0.
            Return m_Workstreams.GetUpperBound(0) + 1

        End Get
    End Property

    Public ReadOnly Property CountOrder() As Integer
        Get

            Dim iCount As Integer = 0

            If m_Workstreams Is Nothing Then Return 0

            Dim pItem As sWorkstream
            For Each pItem In m_Workstreams
                ' Only workstreams with an ID of 0 or more are counted.
                If pItem.ID > -1 Then iCount = iCount + 1
            Next

            Return iCount

        End Get
    End Property

    Public Function GetWorkstreamByOrder(ByVal i As Integer) As sWorkstream

        'zero based index
        Dim x As Integer

        If m_Workstreams Is Nothing Then Return Nothing

        ' Linear search returning the first match; UBound of an empty array is -1, so the loop is
        ' skipped and Nothing is returned.
        For x = 0 To UBound(m_Workstreams)
            If m_Workstreams(x).GanttOrder = i Then Return m_Workstreams(x)
        Next

        Return Nothing

    End Function

    Public Function GetWorkstreamByID(ByVal i As Integer) As sWorkstream

        'zero based index
        Dim x As Integer

        If m_Workstreams Is Nothing Then Return Nothing

        For x = 0 To UBound(m_Workstreams)
            ' Compares against ID rather than position, returning the first match or Nothing.
            If m_Workstreams(x).ID = i Then Return m_Workstreams(x)
        Next

        Return Nothing

    End Function

    Public Sub Add(ByRef pWorkstream As sWorkstream)

        If Not m_Workstreams Is Nothing Then
            ' ReDim Preserve to the old length adds exactly one slot at the end, and the next line
            ' fills it.
            ReDim Preserve m_Workstreams(m_Workstreams.Length)
        Else
            ReDim m_Workstreams(0)
        End If

        m_Workstreams(m_Workstreams.Length - 1) = pWorkstream

        With pWorkstream
            ' Overwrites whatever ID, order and enabled state the caller set; the new order places
            ' the workstream last before ReOrder compacts the numbering.
            .ID = GetNewID()
            .GanttOrder = Me.GetNewOrder()
            .Enabled = True
        End With

        Me.ReOrder()

    End Sub

    Public Function GetNewID() As Integer
        ' Post-increment: with NextID at 5 this returns 5 and leaves the counter at 6.
        Me.NextID = Me.NextID + 1
        Return Me.NextID - 1
    End Function

    Public Property NextID() As Integer
        Get
            Return m_NextID
        End Get
        Set(ByVal Value As Integer)
            m_NextID = Value
        End Set
    End Property

    Public Function GetNewOrder() As Integer
        ' Same post-increment pattern as GetNewID, applied to the order counter.
        Me.NextOrder = Me.NextOrder + 1
        Return Me.NextOrder - 1
    End Function

    Public Property NextOrder() As Integer
        Get
            Return m_NextOrder
        End Get
        Set(ByVal Value As Integer)
            m_NextOrder = Value
        End Set
    End Property

    Public Sub Delete(ByRef pWorkstream As sWorkstream)

        ' Starts as an empty array, and each survivor is appended one slot at a time.
        Dim pWorkstreams(-1) As sWorkstream
        Dim pDelete As sWorkstream = Nothing

        Dim i As Integer = 0

        Me.NextOrder = Me.NextOrder - 1

        If Not m_Workstreams Is Nothing Then
            For Each pItem As sWorkstream In m_Workstreams
                pDelete = pItem
                ' Matching is by ID, not by reference, so every entry that shares the ID is
                ' removed and has its stage links deleted.
                If Not pDelete.ID = pWorkstream.ID Then
                    ReDim Preserve pWorkstreams(i)
                    pWorkstreams(i) = pDelete
                    i = i + 1
                Else
                    'Also delete any associated wstages
                    mTPProject.WSStages.Delete(pDelete)
                End If
            Next
        End If

        ' When every item matched, pWorkstreams is still empty, so the collection becomes an
        ' empty array, as Load leaves it for a file with no workstreams.
        m_Workstreams = pWorkstreams
        Me.ReOrder()

    End Sub

    ''' <summary>
    ''' After sorting, only workstreams whose GanttOrder is not -1 get consecutive numbers, and -1
    ''' entries keep -1. For example, sorted orders 2, -1 and 5 become 0, -1 and 1, and NextOrder
    ''' becomes 2.
    ''' </summary>
    Public Sub ReOrder()

        Dim i As Integer = 0

        If Not m_Workstreams Is Nothing Then

            Dim pWorkstream As sWorkstream

            Array.Sort(m_Workstreams)
            For Each pWorkstream In m_Workstreams
                If pWorkstream.GanttOrder <> -1 Then
                    pWorkstream.GanttOrder = i
                    i = i + 1
                End If
            Next

        End If

        ' NextOrder ends as the number of ordered workstreams, or 0 when the array is Nothing.
        m_NextOrder = i

    End Sub

    Public ReadOnly Property Workstreams() As sWorkstream()
        Get
            ' Returns the internal array itself, so callers see later changes to it; the result
            ' can be Nothing.
            Return m_Workstreams
        End Get
    End Property

    Public ReadOnly Property WorkstreamsFTE() As sWorkstream()
        Get
            Dim pWorkstream As sWorkstream
            If m_Workstreams Is Nothing Then Return New sWorkstream() {}
            ' The buffer has Length+1 slots, enough for every match, and is then trimmed to i
            ' entries. With 4 workstreams of which 2 are FTE, the result has indices 0 to 1, and
            ' with no matches ReDim(-1) leaves an empty array.
            Dim pWorkstreams(m_Workstreams.Length) As sWorkstream
            Dim i As Long = 0
            For Each pWorkstream In m_Workstreams
                If pWorkstream.CalcBasis = sTPConst.CalcBasis.FTE Then
                    pWorkstreams(i) = pWorkstream : i = i + 1
                End If
            Next
            ReDim Preserve pWorkstreams(i - 1)
            Return pWorkstreams
        End Get
    End Property

    Public ReadOnly Property WorkstreamsWP() As sWorkstream()
        Get
            Dim pWorkstream As sWorkstream
            If m_Workstreams Is Nothing Then Return New sWorkstream() {}
            ' Same filter-and-trim approach as WorkstreamsFTE, keeping only work-product
            ' workstreams.
            Dim pWorkstreams(m_Workstreams.Length) As sWorkstream
            Dim i As Long = 0
            For Each pWorkstream In m_Workstreams
                If pWorkstream.CalcBasis = sTPConst.CalcBasis.WorkProduct Then
                    pWorkstreams(i) = pWorkstream : i = i + 1
                End If
            Next
            ReDim Preserve pWorkstreams(i - 1)
            Return pWorkstreams
        End Get
    End Property

    Public Sub New(ByRef pTPProject As sTPProject)
        mTPProject = pTPProject
    End Sub

    Public Function Cost() As Double

        Dim Value As Double

        ' Exit Function returns the Double default of 0 when there are no workstreams.
        If m_Workstreams Is Nothing Then Exit Function

        Dim pWorkstream As sWorkstream
        For Each pWorkstream In m_Workstreams
            Value = Value + pWorkstream.Cost
        Next

        ' FormatNumber produces text with two decimals, and assigning that text to the Double
        ' result rounds the total, so 1234.567 becomes 1234.57.
        Cost = FormatNumber(Value, 2)

    End Function

    Public Function CostOH() As Double

        Dim Value As Double

        If m_Workstreams Is Nothing Then Exit Function

        Dim pWorkstream As sWorkstream
        For Each pWorkstream In m_Workstreams
            Value = Value + pWorkstream.CostOH
        Next

        CostOH = FormatNumber(Value, 2)

    End Function

    Public Function Cost(ByRef pStage As sStage) As Double

        Dim Value As Double

        If m_Workstreams Is Nothing Then Exit Function

        Dim pWorkstream As sWorkstream
        For Each pWorkstream In m_Workstreams
            Value = Value + pWorkstream.Cost(pStage)
        Next

        Cost = FormatNumber(Value, 2)

    End Function

    ''' <summary>
    ''' Sums each workstream's FTEEquiv for the stage and rounds the total the same way as Cost.
    ''' </summary>
    Public Function FTEEqiv(ByRef pStage As sStage) As Double

        Dim Value As Double
        If m_Workstreams Is Nothing Then Exit Function
        Dim pWorkstream As sWorkstream
        For Each pWorkstream In m_Workstreams
            Value = Value + pWorkstream.FTEEquiv(pStage)
        Next
        FTEEqiv = FormatNumber(Value, 2)

    End Function

    Public Function Hours(ByRef pStage As sStage) As Double

        Dim Value As Double
        If m_Workstreams Is Nothing Then Exit Function
        Dim pWorkstream As sWorkstream
        For Each pWorkstream In m_Workstreams
            Value = Value + pWorkstream.Hours(pStage)
        Next
        Hours = FormatNumber(Value, 2)

    End Function

    Public Function Hours() As Double

        Dim Value As Double
        If m_Workstreams Is Nothing Then Exit Function
        Dim pWorkstream As sWorkstream
        For Each pWorkstream In m_Workstreams
            Value = Value + pWorkstream.Hours
        Next
        Hours = FormatNumber(Value, 2)

    End Function

    Public Function Skillsets() As sSkillset()

        Dim pSkillset() As sSkillset = Nothing
        Dim pSkillsets() As sSkillset

        Dim f As Boolean

        Dim pWorkstream As sWorkstream

        ' Returns Nothing rather than an empty array when there are no workstreams, and also when
        ' no workstream has skillsets.
        If m_Workstreams Is Nothing Then Return Nothing

        For Each pWorkstream In m_Workstreams
            pSkillsets = pWorkstream.Skillsets
            If Not pSkillsets Is Nothing Then
                Dim pItem As sSkillset
                For Each pItem In pSkillsets
                    If Not pSkillset Is Nothing Then
                        f = True
                        Dim pLookup As sSkillset
                        For Each pLookup In pSkillset
                            ' Duplicates are detected by reference (Is), so the result keeps the
                            ' first-seen order and separate objects with the same content are each
                            ' kept once.
                            If pLookup Is pItem Then f = False : Exit For
                        Next
                        If f = True Then
                            ReDim Preserve pSkillset(pSkillset.Length)
                            pSkillset(pSkillset.Length - 1) = pItem
                        End If
                    Else
                        ReDim pSkillset(0)
                        pSkillset(0) = pItem
                    End If
                Next
            End If
        Next

        Return pSkillset

    End Function

    Public Function Skillsets(ByRef pStage As sStage) As sSkillset()

        Dim pSkillset() As sSkillset = Nothing
        Dim pSkillsets() As sSkillset

        Dim f As Boolean

        Dim pWorkstream As sWorkstream

        If m_Workstreams Is Nothing Then Return Nothing

        For Each pWorkstream In m_Workstreams
            ' Same reference-based merge as the parameterless Skillsets, using each workstream's
            ' skillsets for the given stage.
            pSkillsets = pWorkstream.Skillsets(pStage)
            If Not pSkillsets Is Nothing Then
                Dim pItem As sSkillset
                For Each pItem In pSkillsets
                    If Not pSkillset Is Nothing Then
                        f = True
                        Dim pLookup As sSkillset
                        For Each pLookup In pSkillset
                            If pLookup Is pItem Then f = False : Exit For
                        Next
                        If f = True Then
                            ReDim Preserve pSkillset(pSkillset.Length)
                            pSkillset(pSkillset.Length - 1) = pItem
                        End If
                    Else
                        ReDim pSkillset(0)
                        pSkillset(0) = pItem
                    End If
                Next
            End If
        Next

        Return pSkillset

    End Function


End Class
