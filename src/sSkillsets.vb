''' <summary>
''' Owns the program's array of skill sets and its sSSTypes type list. It moves them to and from
''' XML, adds, deletes and merges entries, and totals cost, hours, FTE and duration per type. Each
''' total sums per-skill-set figures, and those come from the program. Load reads types before skill
''' sets because each skill set resolves its type by ID. When no types are present, Load creates
''' "Internal" and "External" so a fallback type exists. The array grows one slot at a time and is
''' sorted by name after Load and NewSkillset.
''' </summary>
Public Class sSkillsets
    ''' <summary>
    ''' Is Nothing until the first skill set is added, and an empty array after the last is deleted,
    ''' so loops test for Nothing first.
    ''' </summary>
    Private m_Skillsets() As sSkillset 'Array of Skillsets for the program
    Friend mTPProgram As sTPProgram 'Pointer to parent program object
    Friend mSSTypes As sSSTypes
    Public Sub Merge(ByRef pSkill1 As sSkillset, ByRef pSkill2 As sSkillset)
        ' The second skill set is removed by ID only when the program reports the merge succeeded.
        If mTPProgram.MergeSkillSets(pSkill1, pSkill2) Then
            Me.Delete(pSkill2)
        End If
    End Sub


    ''' <summary>
    ''' True means the name is free. Leaving from inside the loop keeps the default False. The skill
    ''' set passed in is excluded, so renaming "A" to "A" passes, while renaming "B" to "A" fails
    ''' when "A" exists. An exception shows a message and returns False.
    ''' </summary>
    Public Function CheckName(ByVal pName As String, ByRef pSkillset As sSkillset) As Boolean
        Dim iSkillset As sSkillset
        Try

            If m_Skillsets Is Nothing Then
                CheckName = True
            Else

                For Each iSkillset In m_Skillsets
                    If iSkillset.Name = pName And pSkillset IsNot iSkillset Then Exit Function
                Next

                CheckName = True
            End If
            Exit Function
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Function

    ''' <summary>
    ''' Skips Nothing slots. If an exception occurs, two messages are shown and False is returned.
    ''' </summary>
    Public Function NameIsUsedBySkillSet(ByVal pName As String) As Boolean
        Dim iSkillset As sSkillset

        Try
            If m_Skillsets Is Nothing Then
                NameIsUsedBySkillSet = False
            Else

                For Each iSkillset In m_Skillsets
                    If Not iSkillset Is Nothing Then
                        If iSkillset.Name = pName Then
                            NameIsUsedBySkillSet = True
                            Exit Function
                        End If
                    End If
                Next

                NameIsUsedBySkillSet = False
            End If
            Exit Function
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        MsgBox("Unable to verify skill set has a unique name.")
        NameIsUsedBySkillSet = False

    End Function

    ''' <summary>
    ''' Merges skill sets from an element into the current array instead of replacing it. Entries
    ''' already present with the same ID and name are skipped, and name clashes get a numeric
    ''' suffix.
    ''' </summary>
    Public Sub Load(ByRef xSkillSets As Xml.XmlElement)

        Dim xelement As Xml.XmlElement
        Dim xNode As Xml.XmlNode
        Dim xNodes As Xml.XmlNodeList

        Dim i As Integer
        Dim ID As String
        Dim Name As String
        Dim OriginalName As String

        'Load the Skill Set Types, Add to the Palette
        xNode = xSkillSets.SelectSingleNode("SSTypes")

        xelement = CType(xNode, Xml.XmlElement)
        'Skillsets
        Try
            ' A missing SSTypes element or a missing or blank NextID attribute both throw here, so
            ' the counter falls back to 1.
            Me.mSSTypes.mNextID = CInt(xelement.GetAttribute("NextID"))
        Catch ex As Exception
            Me.mSSTypes.mNextID = 1
        End Try
        xNodes = xSkillSets.SelectNodes("SSTypes")
        For Each xNode In xNodes
            Me.mSSTypes.Load(CType(xNode, Xml.XmlElement))
        Next

        If Not Me.mSSTypes.mTypes Is Nothing Then
            ' Sorted by name through sSSType.CompareTo.
            Array.Sort(Me.mSSTypes.mTypes)
        Else
            Me.mSSTypes.GetNewType("Internal", Nothing)
            Me.mSSTypes.GetNewType("External", Nothing)
        End If


        xNodes = xSkillSets.SelectNodes("Skillset")
        Dim ASKillset() As sSkillset
        ReDim ASKillset(xNodes.Count - 1)
        For Each xNode In xNodes
            xelement = CType(xNode, Xml.XmlElement)
            Dim mSkillSet As New sSkillset(Me)
            With mSkillSet
                ' The suffix counter restarts for each skill set.
                i = 1

                Name = xelement.GetAttribute("Name")
                OriginalName = Name
                ID = xelement.GetAttribute("ID")
                ' Name is set before ID so that the ID from the file replaces the one the Name
                ' setter draws.
                .Name = Name
                .ID = ID
                ' IsLoaded may give an existing skill set a new ID when IDs match but names
                ' differ, which lets this one be imported.
                If Not Me.IsLoaded(mSkillSet) Then
                    ' For example, if "Design" and "Design 1" exist, the loop tries "Design 1" and
                    ' then "Design 2", and stops at "Design 2".
                    While Me.NameIsUsedBySkillSet(OriginalName)
                        OriginalName = Name & " " & i
                        i = i + 1
                    End While
                    ' When a suffix was added, this rename also replaces the file's ID with a new
                    ' one through the Name setter. An unchanged name keeps the file's ID.
                    .Name = OriginalName
                    ' Not guarded: a missing attribute gives "", on which CDbl throws out of Load.
                    .OverheadPercent = CDbl(xelement.GetAttribute("OverheadPercent"))
                    .RatePerHour = CDbl(xelement.GetAttribute("RatePerHour"))
                    .Comments = xelement.GetAttribute("Comments")
                    Try
                        ' Missing or unparsable values default to enabled.
                        .Enabled = CBool(xelement.GetAttribute("Enabled"))
                    Catch
                        .Enabled = True
                    End Try

                    Try
                        ' Falls back to the first type when the lookup throws, which the sorted
                        ' list or the two default types make available.
                        .mType = Me.mSSTypes.GetTypeByID(xelement.GetAttribute("SSTypeID"))
                    Catch ex As Exception
                        .mType = Me.mSSTypes.mTypes(0)
                    End Try

                    Try
                        ' Capacity defaults to 1 when absent or unparsable.
                        .FTECapacity = CDbl(xelement.GetAttribute("FTECapacity"))
                    Catch ex As Exception
                        .FTECapacity = 1
                    End Try
                    AddSkillset(mSkillSet)
                End If
            End With
        Next
        ' Restores name order after AddSkillset appended the new entries unsorted.
        If m_Skillsets IsNot Nothing Then Array.Sort(m_Skillsets)
    End Sub


    ''' <summary>
    ''' Appends without sorting, so callers sort afterwards if order matters.
    ''' </summary>
    Public Sub AddSkillset(ByRef pSkillset As sSkillset)
        If m_Skillsets Is Nothing Then
            ReDim m_Skillsets(0)
        Else
            ' The new upper bound equals the old length, which adds one slot. For example, a
            ' length of 3 becomes indices 0 to 3.
            ReDim Preserve m_Skillsets(m_Skillsets.Length)
        End If
        m_Skillsets(m_Skillsets.Length - 1) = pSkillset
    End Sub


    ''' <summary>
    ''' Has a side effect as well as answering: see the ID reassignment below.
    ''' </summary>
    Public Function IsLoaded(ByRef pSkillset As sSkillset) As Boolean
        'Return true if we already have this skill set
        Dim iSkillset As sSkillset
        If m_Skillsets Is Nothing Then
            Return False
        End If
        For Each iSkillset In m_Skillsets
            If iSkillset.ID = pSkillset.ID Then

                If iSkillset.Name = pSkillset.Name Then
                    'Skillset matches, no need to add this one again
                    Return True
                Else
                    ' The existing entry takes a fresh ID, so the incoming one can keep the file
                    ' ID without a clash.
                    iSkillset.ID = sTPConst.GetGUID()
                    'New Skillset ID - Change ID of old one, allow import of this one.
                    Return False
                End If
            End If
        Next

        Return False
    End Function
    ''' <summary>
    ''' Replaces the whole array from a file, with no duplicate check or renaming. Setting
    ''' XmlResolver to Nothing keeps the document from fetching external resources it references.
    ''' </summary>
    Public Sub Load(ByVal pPath As String, ByVal bDEPRECATED As Boolean)

        Dim xelement As Xml.XmlElement
        Dim i As Integer
        Dim xdoc As New Xml.XmlDocument
        Dim xNode As Xml.XmlNode
        Dim xNodes As Xml.XmlNodeList

        xdoc.XmlResolver = Nothing
        xdoc.Load(pPath)
        MsgBox("Calling a load which should not be called.")
        'Load the Skill Set Types, Add to the Palette
        xNode = xdoc.SelectSingleNode("//SkillSets//SSTypes")

        xelement = CType(xNode, Xml.XmlElement)
        'Skillsets
        Try
            ' A missing NextID leaves the counter unchanged here, unlike the other Load.
            Me.mSSTypes.mNextID = CInt(xelement.GetAttribute("NextID"))
        Catch
        End Try
        xNodes = xdoc.SelectNodes("//Skillsets//SSTypes")
        For Each xNode In xNodes
            Me.mSSTypes.Load(CType(xNode, Xml.XmlElement))
        Next

        If Not Me.mSSTypes.mTypes Is Nothing Then
            Array.Sort(Me.mSSTypes.mTypes)
        Else
            Me.mSSTypes.GetNewType("Internal", Nothing)
            Me.mSSTypes.GetNewType("External", Nothing)
        End If


        xNodes = xdoc.SelectNodes("//Skillsets//Skillset")
        ' Zero matching nodes give an empty array, which the sort at the end accepts.
        ReDim m_Skillsets(xNodes.Count - 1)
        i = 0
        For Each xNode In xNodes
            xelement = CType(xNode, Xml.XmlElement)
            m_Skillsets(i) = New sSkillset(Me)
            With m_Skillsets(i)
                .Name = xelement.GetAttribute("Name")
                .OverheadPercent = CDbl(xelement.GetAttribute("OverheadPercent"))
                .RatePerHour = CDbl(xelement.GetAttribute("RatePerHour"))
                ' ID follows Name, so the file's ID is kept.
                .ID = xelement.GetAttribute("ID")
                .Comments = xelement.GetAttribute("Comments")
                Try
                    .Enabled = CBool(xelement.GetAttribute("Enabled"))
                Catch
                    .Enabled = True
                End Try

                Try
                    .mType = Me.mSSTypes.GetTypeByID(xelement.GetAttribute("SSTypeID"))
                Catch ex As Exception
                    .mType = Me.mSSTypes.mTypes(0)
                End Try

                Try
                    .FTECapacity = CDbl(xelement.GetAttribute("FTECapacity"))

                Catch ex As Exception
                    .FTECapacity = 1
                End Try


                i = i + 1

            End With
        Next
        Array.Sort(m_Skillsets)
    End Sub

    ''' <summary>
    ''' Always returns True. Types are written before skill sets, in array order.
    ''' </summary>
    Public Function Save(ByRef oXML As Xml.XmlDocument, ByRef oElement As Xml.XmlElement) As Boolean

        Dim oSkillsetsElement As Xml.XmlElement

        Dim oParentSTSElement As Xml.XmlElement = Nothing
        Dim oSTSElement As Xml.XmlElement
        Dim iSSType As sSSType
        Dim x As Integer
        If Me.mSSTypes.mTypes IsNot Nothing Then
            oParentSTSElement = oXML.CreateElement("SSTypes")
            ' Written so a later Load restores the type counter.
            oParentSTSElement.SetAttribute("NextID", Me.mSSTypes.mNextID)
            For Each iSSType In Me.mSSTypes.mTypes
                oSTSElement = oXML.CreateElement("SSType")
                With oSTSElement
                    .SetAttribute("SSTypeID", iSSType.mID)
                    .SetAttribute("SSTypeName", iSSType.Name)
                End With
                oParentSTSElement.AppendChild(oSTSElement)
            Next
        End If

        ' Types are written inside Skillsets, the layout Load(XmlElement) reads; the element is
        ' written even with no skill sets, since Load needs it.
        oSkillsetsElement = oXML.CreateElement("Skillsets")
        oElement.AppendChild(oSkillsetsElement)
        If oParentSTSElement IsNot Nothing Then oSkillsetsElement.AppendChild(oParentSTSElement)
        If Not Me.Skillsets Is Nothing Then
            For x = 0 To UBound(Me.Skillsets, 1)

                oSTSElement = oXML.CreateElement("Skillset")
                With oSTSElement
                    .SetAttribute("Name", Me.Skillsets(x).Name)
                    .SetAttribute("OverheadPercent", Me.Skillsets(x).OverheadPercent)
                    .SetAttribute("RatePerHour", Me.Skillsets(x).RatePerHour)
                    .SetAttribute("Comments", Me.Skillsets(x).Comments)
                    .SetAttribute("ID", Me.Skillsets(x).ID)
                    .SetAttribute("Enabled", Me.Skillsets(x).Enabled)
                    ' Links the skill set to its type by mID, which Load resolves through
                    ' GetTypeByID.
                    .SetAttribute("SSTypeID", Me.Skillsets(x).mType.mID)
                    .SetAttribute("FTECapacity", Me.Skillsets(x).FTECapacity)
                End With
                oSkillsetsElement.AppendChild(oSTSElement)
            Next
        End If

        Return True
    End Function

    ''' <summary>
    ''' Exposes the live array, so changes made through it change this collection directly.
    ''' </summary>
    Public Property Skillsets() As sSkillset()
        Get
            Return m_Skillsets
        End Get
        Set(ByVal Value As sSkillset())
            m_Skillsets = Value
        End Set
    End Property

    ''' <summary>
    ''' The new skill set gets a new ID and is enabled. After sorting, it is not necessarily last,
    ''' so callers should use the returned reference rather than an index.
    ''' </summary>
    Public Function NewSkillset(ByVal pName As String, ByVal pRatePerHour As Double, ByVal pOverheadPercent As Double, ByVal pComments As String, ByVal pFTECapacity As Double) As sSkillset
        Dim iSkillset As New sSkillset(Me)
        With iSkillset
            .Name = pName
            .RatePerHour = pRatePerHour
            .OverheadPercent = pOverheadPercent
            .Comments = pComments
            ' Follows Name, so this ID replaces the one the Name setter drew.
            .ID = sTPConst.GetGUID()
            .FTECapacity = pFTECapacity
            .Enabled = True
        End With
        If Me.Skillsets Is Nothing Then
            ReDim Me.Skillsets(0)

        Else

            ReDim Preserve Me.Skillsets(Me.Skillsets.Length)
        End If
        Me.Skillsets(Me.Skillsets.Length - 1) = iSkillset
        Array.Sort(Me.Skillsets)
        Return iSkillset
    End Function

    ''' <summary>
    ''' mTPProgram is set before sSSTypes is built, since the types receive this object as their
    ''' parent.
    ''' </summary>
    Public Sub New(ByRef pTPProgram As sTPProgram)


        'Next, Skill Set Types
        Me.mTPProgram = pTPProgram
        Me.mSSTypes = New sSSTypes(Me)

    End Sub

    ''' <summary>
    ''' Linear search that returns the first ID match, or Nothing.
    ''' </summary>
    Public Function GetSkillsetByID(ByVal pID As String) As sSkillset
        Dim iSkillset As sSkillset
        If Not m_Skillsets Is Nothing Then
            For Each iSkillset In m_Skillsets

                If iSkillset.ID = pID Then
                    'this is the skillset!
                    Return iSkillset
                End If
            Next
        End If
        Return Nothing
    End Function


    ''' <summary>
    ''' Builds an array one shorter and copies every entry whose ID differs. For example, deleting
    ''' the middle of three leaves two, and deleting the only entry leaves an empty array rather
    ''' than Nothing.
    ''' </summary>
    Public Sub Delete(ByRef pSkillset As sSkillset)
        If m_Skillsets Is Nothing Then Exit Sub
        Dim newArray(m_Skillsets.Length - 2) As sSkillset
        Dim iIndex = 0
        Dim iSkillSet As sSkillset
        For Each iSkillSet In m_Skillsets

            If Not iSkillSet.ID = pSkillset.ID Then
                newArray(iIndex) = iSkillSet
                iIndex = iIndex + 1
            End If

        Next
        m_Skillsets = newArray

    End Sub

    ''' <summary>
    ''' Checks both Nothing and zero length, because Delete can leave an empty array.
    ''' </summary>
    Public Function HaveValues() As Boolean

        If m_Skillsets Is Nothing Then Return False
        If m_Skillsets.Length = 0 Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Includes only skill sets whose type is this exact object. Each term is already rounded, e.g.
    ''' 10.004 + 10.004 gives 10.00 + 10.00 = 20.00, and the total is rounded again.
    ''' </summary>
    Public Function Cost(ByRef pSSType As sSSType, Optional ByRef pStage As sStage = Nothing) As Double
        Dim iSkillset As sSkillset
        If Not Me.Skillsets Is Nothing Then

            For Each iSkillset In Me.Skillsets

                If iSkillset.mType Is pSSType Then

                    Cost += iSkillset.Cost(pStage)

                End If
            Next
        End If
        Return FormatNumber(Cost, 2)
    End Function

    ''' <summary>
    ''' Same type filter and rounding as Cost, applied to hours.
    ''' </summary>
    Public Function Hours(ByRef pSSType As sSSType, Optional ByRef pStage As sStage = Nothing) As Double
        Dim iSkillset As sSkillset
        If Not Me.Skillsets Is Nothing Then

            For Each iSkillset In Me.Skillsets

                If iSkillset.mType Is pSSType Then

                    Hours += iSkillset.Hours(pStage)

                End If
            Next
        End If
        Return FormatNumber(Hours, 2)
    End Function

    ''' <summary>
    ''' Same as Cost, but with the overhead-inclusive figures.
    ''' </summary>
    Public Function CostOH(ByRef pSSType As sSSType, Optional ByRef pStage As sStage = Nothing) As Double
        Dim iSkillset As sSkillset
        If Not Me.Skillsets Is Nothing Then

            For Each iSkillset In Me.Skillsets

                If iSkillset.mType Is pSSType Then

                    CostOH += iSkillset.CostOH(pStage)

                End If
            Next
        End If
        iSkillset = Nothing
        Return FormatNumber(CostOH, 2)
    End Function

    ''' <summary>
    ''' Takes no stage and sums each skill set's duration across all projects.
    ''' </summary>
    Public Function DurationInWeeks(ByRef pSSType As sSSType) As Double
        Dim iSkillset As sSkillset
        If Not Me.Skillsets Is Nothing Then

            For Each iSkillset In Me.Skillsets

                If iSkillset.mType Is pSSType Then
                    DurationInWeeks += iSkillset.DurationInWeeks()

                End If
            Next
        End If
        iSkillset = Nothing
        Return FormatNumber(DurationInWeeks, 2)
    End Function

    ''' <summary>
    ''' Same filter and rounding as Cost, applied to FTE equivalents.
    ''' </summary>
    Public Function FTEEquiv(ByRef pSSType As sSSType, Optional ByRef pStage As sStage = Nothing) As Double
        Dim iSkillset As sSkillset
        If Not Me.Skillsets Is Nothing Then

            For Each iSkillset In Me.Skillsets

                If iSkillset.mType Is pSSType Then

                    FTEEquiv += iSkillset.FTEEquiv(pStage)

                End If
            Next
        End If
        iSkillset = Nothing
        Return FormatNumber(FTEEquiv, 2)
    End Function

    ''' <summary>
    ''' Looks a skill set up by the text of any object, e.g. a list item, matching the exact name.
    ''' The first match in sorted order wins. A Nothing argument throws in ToString, which returns
    ''' Nothing.
    ''' </summary>
    Public Function TransformSkillset(ByVal obj As Object) As sSkillset
        Dim oSkillset As sSkillset
        Dim sName As String
        Try
            sName = obj.ToString
        Catch ex As Exception
            Return Nothing
        End Try
        If Not Me.m_Skillsets Is Nothing Then

            For Each oSkillset In Me.m_Skillsets
                If oSkillset.Name = sName Then Return oSkillset
            Next
        End If

        Return Nothing

    End Function

End Class
