''' <summary>
''' Keeps a project's FTE entries (sFTEs), each entry's allocation to a stage (sFTEStage) and a
''' history of visited boxes (sHistory). sFTEs holds its entries in an array, hands out IDs from a
''' running counter and writes them to XML under one FTEs element. It rebuilds them from either a
''' file or a project element, resolving skillset and workstream IDs through the owning sTPProject,
''' so those collections must be loaded first. Cost, overhead and skillset lists count only entries
''' whose workstream uses the FTE calculation basis. sHistory records box and workstream pairs,
''' moves a cursor over them while skipping NONE entries, and reports whether Back and Forward can
''' move.
''' </summary>
Public Class sFTEs
    ''' <summary>
    ''' Filled by Load. Cost, CostOH and MergeSkillSets accept it being Nothing, while the other
    ''' members size or index it directly.
    ''' </summary>
    Friend mFTEs() As sFTE
    Friend mTPProject As sTPProject
    ''' <summary>
    ''' ID handed to the next NewFTE; persisted as the NextID attribute so IDs keep rising across
    ''' saves.
    ''' </summary>
    Friend mNextID As Integer = 0

    Sub New(ByRef pTPProject As sTPProject)
        mTPProject = pTPProject
    End Sub

    ''' <summary>
    ''' Appends one FTEs element carrying NextID, with one FTE child per entry that refers to its
    ''' workstream and skillset by ID, so those must be saved and reloaded with the same IDs.
    ''' </summary>
    Public Sub Save(ByRef oXML As System.Xml.XmlDocument, ByRef oElement As System.Xml.XmlElement)
        Dim x As Integer
        Dim xFTE As System.Xml.XmlElement
        Dim xFTEStage As System.Xml.XmlElement
        Dim xRoot As System.Xml.XmlElement = oXML.CreateElement("FTEs")
        xRoot.SetAttribute("NextID", mNextID)
        oElement.AppendChild(xRoot)

        For x = 0 To UBound(mFTEs)
            xFTE = oXML.CreateElement("FTE")
            With xFTE
                .SetAttribute("Name", mFTEs(x).mName)
                .SetAttribute("WSID", mFTEs(x).mWorkstream.ID)
                .SetAttribute("SkillsetID", mFTEs(x).mSkillset.ID)
                .SetAttribute("ID", mFTEs(x).mID)
            End With
            xRoot.AppendChild(xFTE)

            ' Each stage allocation becomes an FTEStage child carrying the stage ID and count,
            ' with its task list written inside it by sTasks.Save.
            If mFTEs(x).mFTEStage Is Nothing = False Then
                Dim oFTEStage As sFTEStage
                For Each oFTEStage In mFTEs(x).mFTEStage
                    xFTEStage = oXML.CreateElement("FTEStage")
                    With xFTEStage
                        .SetAttribute("StageID", oFTEStage.mStage.ID)
                        .SetAttribute("Count", oFTEStage.mCount)
                    End With
                    oFTEStage.mTasks.Save(oXML, xFTEStage)
                    xFTE.AppendChild(xFTEStage)
                Next
            End If
        Next
    End Sub

    Public Sub Load(ByVal pPath As String)
        Dim x As Integer
        Dim xDoc As New System.Xml.XmlDocument
        Dim xElement As System.Xml.XmlElement
        Dim xNodeList As System.Xml.XmlNodeList
        Dim xNode As System.Xml.XmlNode
        Dim ex As Exception

        xDoc.Load(pPath)
        ' The descendant path matches FTE elements under any FTEs element anywhere in the file; no
        ' match gives an empty array through ReDim 0 To -1.
        xNodeList = xDoc.SelectNodes("//FTEs//FTE")
        ReDim mFTEs(0 To xNodeList.Count - 1)

        x = 0
        For Each xNode In xNodeList
            xElement = CType(xNode, Xml.XmlElement)
            ' Skillset and workstream are looked up by the saved IDs, so the project's Skillsets
            ' and Workstreams must already be loaded.
            mFTEs(x) = New sFTE(Me, xElement.GetAttribute("Name"), mTPProject.Skillsets.GetSkillsetByID(xElement.GetAttribute("SkillsetID")))
            mFTEs(x).mWorkstream = mTPProject.Workstreams.GetWorkstreamByID(xElement.GetAttribute("WSID"))
            Try
                ' A missing ID attribute reads as "", whose conversion to Integer throws, so the
                ' entry falls back to its array position.
                mFTEs(x).mID = xElement.GetAttribute("ID")
            Catch ex
                mFTEs(x).mID = x
            End Try
            ' Hands the node to the entry's own Load.
            mFTEs(x).Load(xNode)
            x = x + 1
        Next

        ' Only the first FTEs element is read. If its NextID is missing, the counter becomes the
        ' highest loaded ID plus one, for example 5 for IDs 0, 4 and 2. With no FTEs element at
        ' all, mNextID keeps its old value.
        xNodeList = xDoc.SelectNodes("//FTEs")
        For Each xNode In xNodeList
            xElement = CType(xNode, Xml.XmlElement)
            Try
                mNextID = xElement.GetAttribute("NextID")
                Exit Sub
            Catch ex2 As Exception
                'Error there is no NextID, so default to max ID + 1
                If mFTEs Is Nothing Then
                    mNextID = 0
                ElseIf mFTEs.Length = 0 Then
                    mNextID = 0
                Else
                    Dim iHighID As Integer = -1
                    Dim oFTE As sFTE
                    For Each oFTE In mFTEs
                        If oFTE.mID > iHighID Then
                            iHighID = oFTE.mID
                        End If
                    Next
                    mNextID = iHighID + 1
                End If
                Exit Sub
            End Try

        Next

    End Sub

    ''' <summary>
    ''' Same steps as the file overload, but the paths are relative to xProject, so only FTE
    ''' elements under its direct FTEs child are read.
    ''' </summary>
    Public Sub Load(ByRef pProject As sTPProject, ByRef xProject As System.Xml.XmlElement)
        Dim x As Integer
        Dim xElement As System.Xml.XmlElement
        Dim xNodeList As System.Xml.XmlNodeList
        Dim xNode As System.Xml.XmlNode
        Dim ex As Exception

        xNodeList = xProject.SelectNodes("FTEs//FTE")
        ReDim mFTEs(0 To xNodeList.Count - 1)

        x = 0
        For Each xNode In xNodeList
            xElement = CType(xNode, Xml.XmlElement)
            mFTEs(x) = New sFTE(Me, xElement.GetAttribute("Name"), mTPProject.Skillsets.GetSkillsetByID(xElement.GetAttribute("SkillsetID")))
            mFTEs(x).mWorkstream = mTPProject.Workstreams.GetWorkstreamByID(xElement.GetAttribute("WSID"))
            Try
                mFTEs(x).mID = xElement.GetAttribute("ID")
            Catch ex
                mFTEs(x).mID = x
            End Try
            mFTEs(x).Load(xNode)
            x = x + 1
        Next

        xNodeList = xProject.SelectNodes("FTEs")
        For Each xNode In xNodeList
            xElement = CType(xNode, Xml.XmlElement)
            Try
                mNextID = xElement.GetAttribute("NextID")
                Exit Sub
            Catch ex2 As Exception
                'Error there is no NextID, so default to max ID + 1
                If mFTEs Is Nothing Then
                    mNextID = 0
                ElseIf mFTEs.Length = 0 Then
                    mNextID = 0
                Else
                    Dim iHighID As Integer = -1
                    Dim oFTE As sFTE
                    For Each oFTE In mFTEs
                        If oFTE.mID > iHighID Then
                            iHighID = oFTE.mID
                        End If
                    Next
                    mNextID = iHighID + 1
                End If
                Exit Sub
            End Try

        Next

    End Sub

    ''' <summary>
    ''' Gives the new entry the next ID, appends it and re-sorts, so its final position depends on
    ''' sFTE's own comparison used by Array.Sort.
    ''' </summary>
    Public Function NewFTE(ByRef pWorkstream As sWorkstream, ByVal pName As String, ByRef pSkillset As sSkillset) As sFTE
        NewFTE = New sFTE(Me, pName, pSkillset)
        NewFTE.mWorkstream = pWorkstream
        NewFTE.mID = mNextID
        mNextID = mNextID + 1
        ' Grows the array by one slot: a length of 3 becomes upper bound 3, which is 4 slots.
        ReDim Preserve mFTEs(mFTEs.Length)
        mFTEs(mFTEs.Length - 1) = NewFTE
        Array.Sort(mFTEs)
    End Function
    ''' <summary>
    ''' Removes by reference identity rather than by ID or name. The scratch array has one spare
    ''' slot, so it is large enough even when pFTE is not present; in that case every entry is kept.
    ''' </summary>
    Public Sub Delete(ByRef pFTE As sFTE)
        Dim oFTE() As sFTE
        Dim oCompiledFTE As sFTE
        Dim x As Integer = 0
        ReDim oFTE(0 To mFTEs.Length)


        For Each oCompiledFTE In mFTEs
            If oCompiledFTE Is pFTE Then
                'This one is the one to delete
                'skip this one
            Else
                'this one needs to be added
                oFTE(x) = oCompiledFTE
                x = x + 1
            End If
        Next
        ' Trims to the kept count; removing the only entry leaves the empty range 0 To -1.
        ReDim Preserve oFTE(0 To x - 1)
        mFTEs = oFTE

    End Sub
    ''' <summary>
    ''' Sums only entries on FTE-basis workstreams. FormatNumber rounds to two decimals as text,
    ''' which converts back to Double, for example 1234.567 to 1234.57.
    ''' </summary>
    Public Function Cost() As Double
        Dim oFTE As sFTE
        If mFTEs Is Nothing = False Then
            For Each oFTE In mFTEs
                If oFTE.mWorkstream.CalcBasis = sTPConst.CalcBasis.FTE Then
                    Cost += oFTE.Cost
                End If
            Next
        End If
        Return FormatNumber(Cost, 2)
    End Function
    ''' <summary>
    ''' Same filtering and rounding as Cost, applied to each entry's CostOH.
    ''' </summary>
    Public Function CostOH() As Double
        Dim oFTE As sFTE
        If mFTEs Is Nothing = False Then
            For Each oFTE In mFTEs
                If oFTE.mWorkstream.CalcBasis = sTPConst.CalcBasis.FTE Then
                    CostOH += oFTE.CostOH
                End If
            Next
        End If
        Return FormatNumber(CostOH, 2)
    End Function
    ''' <summary>
    ''' Distinct skillsets, compared by reference, of the FTE-basis entries in pWorkstream, sorted;
    ''' returns Nothing rather than an empty array when there are none.
    ''' </summary>
    Public Function Skillsets(ByRef pWorkstream As sWorkstream) As sSkillset()
        Dim oFTE As sFTE
        Dim oSS() As sSkillset = Nothing
        Dim oSkill As sSkillset
        Dim bAdd As Boolean
        For Each oFTE In mFTEs
            If oFTE.mWorkstream Is pWorkstream And oFTE.mWorkstream.CalcBasis = sTPConst.CalcBasis.FTE Then
                oSkill = oFTE.mSkillset
                If oSS Is Nothing = False Then
                    bAdd = True
                    For Each oSkill2 As sSkillset In oSS
                        If oSkill2 Is oSkill Then
                            bAdd = False
                            Exit For
                        End If
                    Next
                    If bAdd Then
                        ' Adds one slot at the end for the newly seen skillset.
                        ReDim Preserve oSS(0 To oSS.Length)
                        oSS(oSS.Length - 1) = oSkill
                    End If
                Else
                    ReDim oSS(0)
                    oSS(0) = oSkill
                End If
            End If
        Next
        If oSS Is Nothing = False Then Array.Sort(oSS)
        Skillsets = oSS
    End Function
    ''' <summary>
    ''' Returns Nothing when the stage is disabled for the workstream; otherwise the list is the
    ''' same as the workstream-only overload, since entries' stage allocations are not consulted.
    ''' </summary>
    Public Function Skillsets(ByRef pWorkstream As sWorkstream, ByRef pStage As sStage) As sSkillset()
        Dim oFTE As sFTE
        Dim oSS() As sSkillset = Nothing
        Dim oSkill As sSkillset
        Dim bAdd As Boolean

        If pWorkstream.StageEnabled(pStage) = False Then Return oSS

        For Each oFTE In mFTEs
            If oFTE.mWorkstream Is pWorkstream And oFTE.mWorkstream.CalcBasis = sTPConst.CalcBasis.FTE Then
                oSkill = oFTE.mSkillset
                If oSS Is Nothing = False Then
                    bAdd = True
                    For Each oSkill2 As sSkillset In oSS
                        If oSkill2 Is oSkill Then
                            bAdd = False
                            Exit For
                        End If
                    Next
                    If bAdd Then
                        ReDim Preserve oSS(0 To oSS.Length)
                        oSS(oSS.Length - 1) = oSkill
                    End If
                Else
                    ReDim oSS(0)
                    oSS(0) = oSkill
                End If
            End If
        Next
        If oSS Is Nothing = False Then Array.Sort(oSS)
        Skillsets = oSS
    End Function


    ''' <summary>
    ''' Matches on the text that sFTE.GetString builds from workstream, skillset and name, searching
    ''' only the workstream's own entries, and returns the first match.
    ''' </summary>
    Public Shared Function Exists(ByRef pWorkstream As sWorkstream, ByRef pSkill As sSkillset, ByRef pName As String) As sFTE
        Dim oFTE As sFTE
        Dim sFTEs() As sFTE = pWorkstream.GetFTEs
        If sFTEs Is Nothing = True Then Return Nothing
        If sFTEs.Length = 0 Then Return Nothing

        Dim sCompare As String
        sCompare = sFTE.GetString(pWorkstream, pSkill, pName)
        For Each oFTE In sFTEs
            If oFTE.GetString = sCompare Then Return oFTE
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Repoints every entry using pSkill2 to pSkill1; pSkill2 itself is left as it is.
    ''' </summary>
    Public Sub MergeSkillSets(ByRef pSkill1 As sSkillset, ByRef pSkill2 As sSkillset)
        Dim oFTE As sFTE
        If mFTEs Is Nothing Then Exit Sub
        For Each oFTE In mFTEs
            If oFTE.mSkillset Is pSkill2 Then oFTE.mSkillset = pSkill1
        Next
    End Sub

End Class
''' <summary>
''' One entry's head count and task list for one stage.
''' </summary>
Public Class sFTEStage
    Friend mFTE As sFTE
    Friend mStage As sStage
    Friend mCount As Double
    Friend mTasks As sTasks

    Sub New(ByRef pFTE As sFTE, ByRef pStage As sStage, ByRef pTasks As sTasks)
        mFTE = pFTE
        mStage = pStage
        mTasks = pTasks
    End Sub
    ''' <summary>
    ''' Whether the allocation counts depends on the workstream's stage setting, not on anything
    ''' stored here.
    ''' </summary>
    Public Function Enabled() As Boolean
        Return mFTE.mWorkstream.StageEnabled(mStage)
    End Function

End Class
Public Class sHistory
    Friend mEnableBack As Boolean = False
    Friend mEnableForward As Boolean = False
    ''' <summary>
    ''' mListBox and mListWS are parallel arrays kept at the same length, indexed by mCurrent.
    ''' </summary>
    Friend mListBox() As sTPConst.BoxType
    Friend mListWS() As sWorkstream
    Public Event NavBox(ByVal pBox As sTPConst.BoxType, ByRef pWorkstream As sWorkstream)
    Friend mCurrent As Integer = 0


    ''' <summary>
    ''' The first call starts the lists and leaves Back and Forward disabled. Later calls append
    ''' right after the current entry, discarding any forward entries; for example, with 5 entries
    ''' and mCurrent 2, a new box truncates to 0 To 3 and lands at 3.
    ''' </summary>
    Public Sub Add(ByVal pBox As sTPConst.BoxType, ByRef pWorkstream As sWorkstream)
        If mListBox Is Nothing Then
            ReDim mListBox(0)
            ReDim mListWS(0)
            mListBox(0) = pBox
            mListWS(0) = pWorkstream
            mCurrent = 0
        Else
            'Only add if different than current
            If mListBox(mCurrent) <> pBox Then
                ReDim Preserve mListBox(0 To mCurrent + 1)
                ReDim Preserve mListWS(0 To mCurrent + 1)
                mListBox(mListBox.Length - 1) = pBox
                mListWS(mListWS.Length - 1) = pWorkstream
                mCurrent = mListBox.Length - 1
                CheckEnabled()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Valid only after the first Add, since the arrays are Nothing until then.
    ''' </summary>
    Public Function Box() As sTPConst.BoxType
        Return mListBox(mCurrent)
    End Function
    Public Function Workstream() As sWorkstream
        Return mListWS(mCurrent)
    End Function

    'Back and Forward step only onto boxes. A NONE entry marks a visit's arrival; the box
    'shown there is the one recorded just before it.
    Public Sub GoBack()
        ' Previous is evaluated again for the assignment and gives the same index.
        If Previous() >= 0 Then
            mCurrent = Previous()
        End If
        CheckEnabled()
    End Sub
    Public Sub GoForward()
        ' Forward stops at the first non-NONE entry after the current one.
        If NextBox(mCurrent + 1, 1) >= 0 Then
            mCurrent = NextBox(mCurrent + 1, 1)
        End If
        CheckEnabled()
    End Sub
    Public Sub CheckEnabled()
        If NextBox(mCurrent + 1, 1) < 0 Then
            mEnableForward = False
        Else
            mEnableForward = True
        End If

        If Previous() < 0 Then
            mEnableBack = False
        Else
            mEnableBack = True
        End If
    End Sub
    'The box before the one shown, or -1
    Private Function Previous() As Integer
        ' The inner call finds the box being shown, which is the current entry or the nearest box
        ' before a NONE; the outer call finds the box before that. For [A, NONE, B] with mCurrent
        ' 2 this gives 0; with mCurrent 1 the shown box is A, so the result is -1.
        Return NextBox(NextBox(mCurrent, -1) - 1, -1)
    End Function
    'The first entry from pFrom, stepping by pStep, that is a box rather than NONE, or -1
    Private Function NextBox(ByVal pFrom As Integer, ByVal pStep As Integer) As Integer
        ' A start outside the array, including the -1 or -2 that Previous can pass in, returns -1
        ' at once.
        Do While pFrom >= 0 AndAlso pFrom < mListBox.Length
            If mListBox(pFrom) <> sTPConst.BoxType.NONE Then Return pFrom
            pFrom += pStep
        Loop
        Return -1
    End Function
End Class
