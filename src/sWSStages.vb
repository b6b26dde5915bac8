''' <summary>
''' Holds one project's workstream-by-stage pairings, each with an Enabled flag and a task list, in
''' a single array. Load reads them from XML and Save writes them back under a WSStages element; IDs
''' are resolved through the project passed to New. Lookups by workstream and stage create and
''' append a disabled pairing with no tasks when none exists, so reads can grow the array. Clean and
''' the two Delete overloads rebuild the array without pairings whose workstream or stage is gone.
''' </summary>
Public Class sWSStages
    ''' <summary>
    ''' Starts empty with an upper bound of -1; every rebuild below trims to the kept count, so
    ''' UBound is -1 when no pairing is held.
    ''' </summary>
    Private m_WSStages(-1) As sWSStage
    Private m_TPProject As sTPProject
    Sub New(ByRef pTPProject As sTPProject)
        m_TPProject = pTPProject
    End Sub
    ReadOnly Property TPProject() As sTPProject
        Get
            Return m_TPProject
        End Get
    End Property
    Property WSStages() As sWSStage()
        Get
            Return m_WSStages
        End Get
        Set(ByVal Value As sWSStage())
            m_WSStages = Value
        End Set
    End Property
    Sub Load(ByVal pPath As String)
        Dim oXMLDoc As New Xml.XmlDocument
        Dim oXMLWSStages As Xml.XmlElement
        Dim lWSStageNode As Xml.XmlNode
        Dim oWSStage As Xml.XmlElement
        ' Clearing the resolver stops the document from fetching external DTDs or entities while
        ' it loads.
        oXMLDoc.XmlResolver = Nothing
        oXMLDoc.Load(pPath)
        ' The descendant axis picks up WSStage elements at any depth under any WSStages element in
        ' the file.
        Dim lWSStageNodeList As Xml.XmlNodeList = oXMLDoc.SelectNodes("//WSStages//WSStage")
        ' Sized for every node; entries whose IDs don't resolve are skipped and the tail is
        ' trimmed after the loop, e.g. 5 nodes with 2 unresolved leave 3 entries.
        ReDim m_WSStages(lWSStageNodeList.Count - 1)
        Dim n As Integer = 0
        For Each lWSStageNode In lWSStageNodeList
            oWSStage = lWSStageNode
            ' CInt and CBool throw if an attribute is missing or not convertible text, which ends
            ' the load part-way.
            Dim pWorkstream As sWorkstream = TPProject.Workstreams.GetWorkstreamByID(CInt(oWSStage.GetAttribute("WorkstreamID")))
            Dim pStage As sStage = TPProject.Stages.GetStageByID(CInt(oWSStage.GetAttribute("StageID")))
            Dim pEnabled As Boolean = CBool(oWSStage.GetAttribute("Enabled"))
            If Not IsNothing(pWorkstream) And Not IsNothing(pStage) And Not IsNothing(pEnabled) Then
                Dim pTasks As New sTasks
                Dim lnodes As Xml.XmlNode
                If oWSStage.HasChildNodes Then
                    ' Only the first child node is handed to sTasks.Load; later children are
                    ' ignored, and a WSStage with no children keeps an empty sTasks.
                    For Each lnodes In oWSStage.ChildNodes
                        pTasks = sTasks.Load(lnodes)
                        Exit For
                    Next
                End If
                m_WSStages(n) = New sWSStage(TPProject.Workstreams.GetWorkstreamByID(CInt(oWSStage.GetAttribute("WorkstreamID"))), TPProject.Stages.GetStageByID(CInt(oWSStage.GetAttribute("StageID"))), CBool(oWSStage.GetAttribute("Enabled")), pTasks)
                n += 1
            End If
        Next
        ReDim Preserve m_WSStages(n - 1)
    End Sub
    Sub Load(ByRef pProject As sTPProject, ByRef xProject As Xml.XmlElement)
        Dim lWSStageNode As Xml.XmlNode
        Dim oWSStage As Xml.XmlElement
        ' Relative path, so only WSStage elements inside this project element are read; IDs still
        ' resolve through the TPProject property set in the constructor.
        Dim lWSStageNodeList As Xml.XmlNodeList = xProject.SelectNodes("WSStages//WSStage")
        ReDim m_WSStages(lWSStageNodeList.Count - 1)
        Dim n As Integer = 0
        For Each lWSStageNode In lWSStageNodeList
            oWSStage = lWSStageNode
            Dim pWorkstream As sWorkstream = TPProject.Workstreams.GetWorkstreamByID(CInt(oWSStage.GetAttribute("WorkstreamID")))
            Dim pStage As sStage = TPProject.Stages.GetStageByID(CInt(oWSStage.GetAttribute("StageID")))
            Dim pEnabled As Boolean = CBool(oWSStage.GetAttribute("Enabled"))
            If Not IsNothing(pWorkstream) And Not IsNothing(pStage) And Not IsNothing(pEnabled) Then
                Dim pTasks As New sTasks
                Dim lnodes As Xml.XmlNode
                If oWSStage.HasChildNodes Then
                    For Each lnodes In oWSStage.ChildNodes
                        pTasks = sTasks.Load(lnodes)
                        Exit For
                    Next
                End If
                m_WSStages(n) = New sWSStage(TPProject.Workstreams.GetWorkstreamByID(CInt(oWSStage.GetAttribute("WorkstreamID"))), TPProject.Stages.GetStageByID(CInt(oWSStage.GetAttribute("StageID"))), CBool(oWSStage.GetAttribute("Enabled")), pTasks)
                n += 1
            End If
        Next
        ReDim Preserve m_WSStages(n - 1)
    End Sub
    ''' <summary>
    ''' A missing pairing is created and stored by Find, so this call can grow WSStages.
    ''' </summary>
    Function GetWSStage(ByVal w As Integer, ByVal s As Integer) As sWSStage
        Return Find(w, s)
    End Function

    Private Function Find(ByVal w As Integer, ByVal s As Integer) As sWSStage
        ' Linear scan by workstream and stage ID; if duplicates exist, the first match is
        ' returned.
        If UBound(WSStages) >= 0 Then
            For N As Integer = 0 To UBound(WSStages)
                If WSStages(N).WorkstreamID = w And WSStages(N).StageID = s Then
                    Return WSStages(N)
                End If
            Next
        End If
        'Not found, create new one
        Dim pWSStage As New sWSStage(TPProject.Workstreams.GetWorkstreamByID(w), TPProject.Stages.GetStageByID(s), False, New sTasks)
        ' Appending also works on an empty array: UBound -1 grows to 0, giving one slot.
        ReDim Preserve m_WSStages(UBound(m_WSStages) + 1)
        m_WSStages(UBound(m_WSStages)) = pWSStage
        Return pWSStage
    End Function
    Function Save(ByRef oXML As Xml.XmlDocument, ByRef oElement As Xml.XmlElement) As Boolean
        Dim oXElem As Xml.XmlElement
        Dim n As Integer
        Dim nElem1 As Xml.XmlElement
        ' One WSStage child per entry carries both IDs and the Enabled flag, with its tasks saved
        ' inside it; an empty array writes an empty WSStages element, and the result is always
        ' True.
        oXElem = oXML.CreateElement("WSStages")
        oElement.AppendChild(oXElem)
        For n = 0 To UBound(WSStages)
            nElem1 = oXML.CreateElement("WSStage")
            With nElem1
                .SetAttribute("WorkstreamID", WSStages(n).WorkstreamID)
                .SetAttribute("StageID", WSStages(n).StageID)
                .SetAttribute("Enabled", WSStages(n).Enabled)
            End With
            WSStages(n).mTasks.Save(oXML, nElem1)
            oXElem.AppendChild(nElem1)
        Next n
        Return True
    End Function
    Sub Clean()
        If Not IsNothing(WSStages) Then
            Dim pWSStage(WSStages.Length) As sWSStage
            Dim I As Integer = 0
            For Each pWss As sWSStage In WSStages
                ' A pairing is kept only if both its stage and its workstream still resolve in the
                ' project.
                If Not TPProject.Stages.GetStageByID(pWss.StageID) Is Nothing And Not TPProject.Workstreams.GetWorkstreamByID(pWss.WorkstreamID) Is Nothing Then
                    pWSStage(I) = pWss
                    I += 1
                End If
            Next
            ReDim Preserve pWSStage(I - 1)
            WSStages = pWSStage
        End If
    End Sub
    Function GetWSStage(ByVal pWorkstreamID As Integer) As sWSStage()
        ' Builds one pairing per project stage in stage-list order, creating missing ones through
        ' GetWSStage(w, s); e.g. 4 stages yield 4 entries and 0 stages an empty array.
        Dim pWSStages(TPProject.Stages.Count) As sWSStage
        Dim I As Integer
        Dim pWSStage As sWSStage
        If TPProject.Stages.Count > 0 Then
            For Each lstage As sStage In TPProject.Stages.Stages
                pWSStage = GetWSStage(pWorkstreamID, lstage.ID)
                pWSStages(I) = pWSStage
                I += 1
            Next
        End If
        ReDim Preserve pWSStages(I - 1)
        Return pWSStages
    End Function
    ''' <summary>
    ''' Drops the pairings, with their tasks, of a workstream that is being deleted.
    ''' </summary>
    Sub Delete(ByRef pWS As sWorkstream)
        Dim pWSStage(WSStages.Length) As sWSStage
        Dim I As Integer = 0
        For Each pWss As sWSStage In WSStages
            If Not pWss.WorkstreamID = pWS.ID Then
                pWSStage(I) = pWss
                I += 1
            End If
        Next
        ReDim Preserve pWSStage(I - 1)
        WSStages = pWSStage
    End Sub
    ''' <summary>
    ''' Drops the pairings, with their tasks, of a stage that is being deleted.
    ''' </summary>
    Sub Delete(ByRef pStage As sStage)
        ' Same filter-and-trim as the workstream overload, keyed on StageID instead.
        Dim pWSStage(WSStages.Length) As sWSStage
        Dim I As Integer = 0
        For Each pWss As sWSStage In WSStages
            If Not pWss.StageID = pStage.ID Then
                pWSStage(I) = pWss
                I += 1
            End If
        Next
        ReDim Preserve pWSStage(I - 1)
        WSStages = pWSStage
    End Sub
End Class
