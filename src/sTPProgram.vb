' Represents one program: a named list of sTPProject objects with one sSkillsets collection and a
' back reference to the owning sCydetecPlanner. Save writes a Program element holding Details, the
' skill sets and one Project element per project. Load reads the same layout back in order:
' details, then skill sets, then projects. AddProject hands each project the program's skill-set
' collection. Cost, CostOH, FTEEquiv and Hours sum the per-project answers and round to two
' decimals.
Option Explicit On
Option Strict On
Option Infer Off

Imports System.Xml

Public Class sTPProgram
    Friend mProjects() As sTPProject
    ''' <summary>
    ''' Built by the field initializer, so both constructors start with a collection tied to this
    ''' program.
    ''' </summary>
    Friend mSkillSets As sSkillsets = New sSkillsets(Me)
    Friend mName As String
    Friend mDescription As String
    Friend mPlanner As sCydetecPlanner


    Public Sub New(ByVal pName As String, ByVal pDesc As String, ByRef pPlanner As sCydetecPlanner)
        mName = pName
        mDescription = pDesc
        mPlanner = pPlanner
    End Sub
    Public Sub New(ByRef pPlanner As sCydetecPlanner)
        mPlanner = pPlanner
    End Sub

    ''' <summary>
    ''' The Program element is appended under xPlanner before it is filled, so each child is added
    ''' to an element already in the document. Within each Project the parts are written as details,
    ''' Stages, Workstreams, WSStages, FixedCosts, FTEs, WorkProducts, then ProjectPartners.
    ''' </summary>
    Public Sub Save(ByRef xDoc As XmlDocument, ByRef xPlanner As XmlElement)
        Dim xProgram As XmlElement
        Dim pProject As sTPProject
        Dim xProjects As XmlElement
        xProgram = xDoc.CreateElement("Program")
        xProgram = CType(xPlanner.AppendChild(xProgram), XmlElement)
        SaveDetails(xDoc, xProgram)

        If Not (mSkillSets Is Nothing) Then
            mSkillSets.Save(xDoc, xProgram)
        End If

        If Not (mProjects Is Nothing) Then
            For Each pProject In mProjects
                xProjects = xDoc.CreateElement("Project")
                xProjects = CType(xProgram.AppendChild(xProjects), XmlElement)
                pProject.SaveDetails(xDoc, xProjects)
                pProject.Stages.Save(xDoc, xProjects)
                pProject.Workstreams.Save(xDoc, xProjects)
                pProject.WSStages.Save(xDoc, xProjects)
                pProject.FixedCosts.Save(xDoc, xProjects)
                pProject.FTEs.Save(xDoc, xProjects)
                pProject.WorkProducts.Save(xDoc, xProjects)
                pProject.ProjectPartners.Save(xDoc, xProjects)
            Next
        End If

        xProjects = Nothing
        xProgram = Nothing
    End Sub
    Public Sub SaveDetails(ByRef oXML As XmlDocument, ByRef oElement As XmlElement)
        Dim eDetails As XmlElement = oXML.CreateElement("Details")
        eDetails.SetAttribute("Name", mName)
        eDetails.SetAttribute("Description", mDescription)
        oElement.AppendChild(eDetails)
        eDetails = Nothing
    End Sub
    ''' <summary>
    ''' Relative XPath matches only direct children, and only the first Details and first Skillsets
    ''' element are used. With no Details child, pNodes(0) is Nothing, and LoadDetails shows its
    ''' message instead of throwing.
    ''' </summary>
    Public Sub Load(ByRef xProgram As XmlElement)
        Dim pDetails As XmlElement
        Dim pNodes As XmlNodeList = xProgram.SelectNodes("Details")

        pDetails = CType(pNodes(0), XmlElement)
        LoadDetails(pDetails)

        pNodes = xProgram.SelectNodes("Skillsets")
        Dim pSkillsets As XmlElement = CType(pNodes(0), XmlElement)

        mSkillSets.Load(pSkillsets)


        ' Projects load after mSkillSets.Load has run, since AddProject passes mSkillSets to each
        ' new project.
        LoadProjects(xProgram)

        pDetails = Nothing
        pSkillsets = Nothing
        pSkillsets = Nothing
        pNodes = Nothing
    End Sub
    ''' <summary>
    ''' Each Project child element becomes an sTPProject and is added through AddProject. An
    ''' exception ends the loop with a message; projects added before it stay, and the caller is not
    ''' told.
    ''' </summary>
    Public Sub LoadProjects(ByRef pNode As XmlElement)
        Dim pProject As XmlElement
        Dim pList As XmlNodeList
        Dim e As Exception
        Try
            pList = pNode.SelectNodes("Project")
            For Each pProject In pList
                AddProject(New sTPProject(Me, pProject))
            Next
        Catch e
            MsgBox(e.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Keeps every project other than pProject, compared by reference, in an array one slot
    ''' shorter, so pProject must be present exactly once.
    ''' </summary>
    Public Sub RemoveProject(ByRef pProject As sTPProject)
        Dim pProjects(mProjects.Length - 2) As sTPProject
        Dim vIndex As Integer = 0

        Dim pPProject As sTPProject
        For Each pPProject In mProjects
            If (pPProject IsNot pProject) Then
                pProjects(vIndex) = pPProject
                vIndex = vIndex + 1
            End If
        Next
        mProjects = pProjects
    End Sub

    ''' <summary>
    ''' Removal depends on the skill set's own CanDelete. When it refuses, the user gets a message
    ''' and nothing changes.
    ''' </summary>
    Public Sub RemoveSkillset(ByRef pSkill As sSkillset)
        If (pSkill.CanDelete) Then
            mSkillSets.Delete(pSkill)
        Else
            MsgBox("This skill set is currently used by a project.  Please change affected work products, FTEs, and default skill sets prior to removing it.")
        End If
    End Sub
    Public Sub AddProject(ByRef pProject As sTPProject)
        If (mProjects Is Nothing) Then
            ReDim mProjects(0)
            mProjects(0) = pProject
        Else
            If (mProjects.Length = 0) Then
                ReDim mProjects(0)
                mProjects(0) = pProject
            Else
                ReDim Preserve mProjects(mProjects.Length)
                mProjects(mProjects.Length - 1) = pProject
            End If
        End If

        ' Runs on every add, including during LoadProjects, so each project is given this
        ' program's mSkillSets.
        pProject.Skillsets = mSkillSets

    End Sub

    ''' <summary>
    ''' GetAttribute does not throw for an absent attribute, so the catch covers pNode being
    ''' Nothing, as when no Details element exists.
    ''' </summary>
    Public Sub LoadDetails(ByRef pNode As XmlElement)
        Try
            mDescription = pNode.GetAttribute("Description")
            mName = pNode.GetAttribute("Name")
        Catch ex As Exception
            MsgBox("Unable to find Description and Name of Program.")
        End Try
    End Sub

    ''' <summary>
    ''' Sums the project costs, then rounds by passing the sum through FormatNumber and back through
    ''' CDbl. Projects costing 100.126 and 50 give 150.126, returned as 150.13. Both conversions use
    ''' the current culture.
    ''' </summary>
    Public Function Cost() As Double
        Dim vCost As Double = 0
        If Not (mProjects Is Nothing) Then
            Dim vProject As sTPProject
            For Each vProject In mProjects
                vCost = vCost + vProject.Cost()
            Next
        End If
        Return CDbl(FormatNumber(vCost, 2))
    End Function

    ''' <summary>
    ''' The function name serves as the accumulator and starts at the default Date. The result is
    ''' the earliest project start that is not that default, and the default when there are no
    ''' projects or no real dates. For example, a default, then a later date, then an earlier date
    ''' give the earlier date.
    ''' </summary>
    Public Function StartDate() As DateTime
        Dim pProjectDate As Date
        If Not (mProjects Is Nothing) Then
            Dim vProject As sTPProject
            For Each vProject In mProjects
                pProjectDate = vProject.StartDate()
                If (StartDate = #12:00:00 AM#) Then
                    StartDate = pProjectDate
                Else
                    If (pProjectDate < StartDate AndAlso pProjectDate <> #12:00:00 AM#) Then StartDate = pProjectDate
                End If
            Next
        End If
    End Function
    ''' <summary>
    ''' Returns the latest project end. The default Date is smaller than any real date, so it needs
    ''' no skipping; with no projects, the default is returned.
    ''' </summary>
    Public Function EndDate() As DateTime
        Dim pProjectDate As Date
        If Not (mProjects Is Nothing) Then
            Dim vProject As sTPProject
            For Each vProject In mProjects
                pProjectDate = vProject.EndDate()
                If (EndDate = #12:00:00 AM#) Then
                    EndDate = pProjectDate
                Else
                    If (pProjectDate > EndDate) Then EndDate = pProjectDate
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Returns False as soon as any project reports pSkillset in use, and True when there are no
    ''' projects.
    ''' </summary>
    Public Function CanDelete(ByRef pSkillset As sSkillset) As Boolean
        If Not (mProjects Is Nothing) Then
            Dim vProject As sTPProject
            For Each vProject In mProjects
                If (vProject.CanDelete(pSkillset) = False) Then
                    Return False
                End If
            Next
        End If
        Return True
    End Function

    Public Function Cost(ByRef pSkillset As sSkillset, Optional ByRef pStage As sStage = Nothing) As Double
        If Not (mProjects Is Nothing) Then
            Dim vProject As sTPProject
            For Each vProject In mProjects
                Cost = Cost + vProject.Cost(pSkillset, pStage)
            Next
        End If
        Return CDbl(FormatNumber(Cost, 2))
    End Function

    Public Function CostOH(ByRef pSkillset As sSkillset, Optional ByRef pStage As sStage = Nothing) As Double
        If Not (mProjects Is Nothing) Then
            Dim vProject As sTPProject
            For Each vProject In mProjects
                CostOH = CostOH + vProject.CostOH(pSkillset, pStage)
            Next
        End If
        Return CDbl(FormatNumber(CostOH, 2))
    End Function

    Public Function FTEEquiv(ByRef pSkillset As sSkillset, Optional ByRef pStage As sStage = Nothing) As Double
        If Not (mProjects Is Nothing) Then
            Dim vProject As sTPProject
            For Each vProject In mProjects
                FTEEquiv = FTEEquiv + vProject.FTEEquiv(pSkillset, pStage)
            Next
        End If
        Return CDbl(FormatNumber(FTEEquiv, 2))
    End Function

    Public Function FTEEquiv(ByRef pSkillset As sSkillset, ByVal dStart As Date, ByVal dEnd As Date) As Double
        If Not (mProjects Is Nothing) Then
            Dim vProject As sTPProject
            For Each vProject In mProjects
                FTEEquiv = FTEEquiv + vProject.FTEEquiv(pSkillset, dStart, dEnd)
            Next
        End If
        Return CDbl(FormatNumber(FTEEquiv, 2))
    End Function

    ''' <summary>
    ''' Cost, CostOH and FTEEquiv hand pStage to every project. Here, a given stage limits the sum
    ''' to the project that owns it (pStage.TPProject).
    ''' </summary>
    Public Function Hours(ByRef pSkillset As sSkillset, Optional ByRef pStage As sStage = Nothing) As Double
        If Not (mProjects Is Nothing) Then
            Dim vProject As sTPProject
            For Each vProject In mProjects
                If (pStage Is Nothing) Then
                    Hours = Hours + vProject.Hours(pSkillset, pStage)
                Else
                    If (vProject Is pStage.TPProject) Then
                        Hours = Hours + vProject.Hours(pSkillset, pStage)
                    End If

                End If
            Next
        End If
        Return CDbl(FormatNumber(Hours, 2))

    End Function

    ''' <summary>
    ''' CInt succeeds only for numeric IDs, and each such skill set gets a new GUID.
    ''' ReplaceSkillsetID runs while pSkillset still carries the old ID, so pProject is updated
    ''' before the ID changes. A GUID ID makes CInt throw, and that skill set is skipped.
    ''' </summary>
    Public Sub ConvertSkillSetIDs(ByRef pProject As sTPProject)
        If Not (mSkillSets.Skillsets Is Nothing) Then
            Dim pSkillset As sSkillset
            Dim pType As sSSType
            Dim vID As Integer
            Dim vNewID As String
            For Each pSkillset In mSkillSets.Skillsets
                Try
                    vID = CInt(pSkillset.ID)
                    vNewID = sTPConst.GetGUID
                    pProject.ReplaceSkillsetID(pSkillset, vNewID)
                    pSkillset.ID = vNewID
                Catch ex As Exception
                    'Do Nothing since the skillset ID is already a GUID.
                End Try
            Next
            ' Skill-set types get the same numeric-to-GUID swap, but no project references are
            ' rewritten for them.
            For Each pType In mSkillSets.mSSTypes.mTypes
                Try
                    vID = CInt(pType.mID)
                    vNewID = sTPConst.GetGUID
                    pType.mID = vNewID
                Catch ex As Exception
                    'Do Nothing since the skillset ID is already a GUID.
                End Try
            Next
        End If
    End Sub
    ''' <summary>
    ''' Calls each project in turn. An exception stops the loop with a message and returns False;
    ''' projects already processed keep their changes.
    ''' </summary>
    Public Function MergeSkillSets(ByRef pSkill1 As sSkillset, ByRef pSkill2 As sSkillset) As Boolean
        Try
            If Not (mProjects Is Nothing) Then
                Dim pProject As sTPProject
                For Each pProject In mProjects
                    pProject.MergeSkillSets(pSkill1, pSkill2)
                Next
            End If
        Catch ex As Exception
            MsgBox("There was an error merging the skill sets." & vbNewLine & ex.ToString)
            Return False
        End Try
        Return True
    End Function

End Class
