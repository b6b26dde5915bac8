' Holds one project plan and the collections that make it up, and moves them to and from XML. A
' project is built either from an XML element already in memory or from a file path, and both
' routes load the collections in the same fixed order before reading the Details element. Save
' writes a Details element and then has each collection append itself under one TPProject root.
' The cost, hour, FTE and duration figures are sums over the workstreams or collections, rounded
' to two decimals.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.XML

Public Class sTPProject

    Friend mProgram As sTPProgram
    Private m_Workstreams As New sWorkstreams(Me)
    Private m_Stages As New sStages(Me)
    ''' <summary>
    ''' Taken from the owning program's mSkillSets in both constructors, not created here, so it is
    ''' set before any Load call uses it.
    ''' </summary>
    Private m_Skillsets As sSkillsets
    Private m_WSStages As New sWSStages(Me)
    Private m_FixedCosts As New sFixedCosts(Me)
    Private m_FTEs As New sFTEs(Me)
    Private m_WorkProducts As New sWorkProducts(Me)
    Private m_ProjectPartners As New sProjectPartners(Me)
    Private m_IsLoaded As Boolean
    Private m_Name As String = "New Project"
    Private m_Reference As String = ""
    ''' <summary>
    ''' These three defaults are the same values LoadDetails falls back to when an attribute will
    ''' not parse.
    ''' </summary>
    Private m_Scale As Long = 70
    Private m_DayToHour As Double = 8
    Private m_WeekToDay As Double = 5
    Public mHistory As New sHistory
    Protected Overloads Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            m_Workstreams = Nothing
            m_Stages = Nothing
            m_Skillsets = Nothing
            m_WSStages = Nothing
            m_FixedCosts = Nothing
            m_FTEs = Nothing
            m_WorkProducts = Nothing
            m_ProjectPartners = Nothing
        End If
    End Sub

    Public Property DayToHour() As Double
        Get
            DayToHour = m_DayToHour
        End Get


        Set(ByVal Value As Double)

            m_DayToHour = Value

        End Set
    End Property

    Public Property WeekToDay() As Double
        Get
            WeekToDay = m_WeekToDay
        End Get


        Set(ByVal Value As Double)

            m_WeekToDay = Value

        End Set
    End Property

    Public Property Scale() As Long
        Get
            Scale = m_Scale
        End Get


        Set(ByVal Value As Long)

            m_Scale = Value

        End Set
    End Property

    Public Property Reference() As String

        Get

            Reference = m_Reference

        End Get
        Set(ByVal Value As String)
            m_Reference = Value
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
    Public Property IsLoaded() As Boolean
        Get
            IsLoaded = m_IsLoaded
        End Get
        Set(ByVal Value As Boolean)
            m_IsLoaded = Value
        End Set
    End Property
    Public ReadOnly Property ProjectPartners() As sProjectPartners
        Get
            ProjectPartners = m_ProjectPartners
        End Get
    End Property

    Public Property Skillsets() As sSkillsets
        Get
            Skillsets = m_Skillsets
        End Get
        Set(ByVal Value As sSkillsets)
            m_Skillsets = Value
        End Set
    End Property

    Public Property Stages() As sStages
        Get
            Stages = m_Stages

        End Get

        Set(ByVal Value As sStages)
            m_Stages = Value
        End Set
    End Property
    Public Property Workstreams() As sWorkstreams
        Get
            Workstreams = m_Workstreams
        End Get

        Set(ByVal Value As sWorkstreams)
            m_Workstreams = Value
        End Set
    End Property
    Public Property WSStages() As sWSStages
        Get
            WSStages = m_WSStages
        End Get
        Set(ByVal Value As sWSStages)
            m_WSStages = Value
        End Set
    End Property

    Public ReadOnly Property FixedCosts() As sFixedCosts
        Get
            FixedCosts = m_FixedCosts
        End Get

    End Property
    Public ReadOnly Property FTEs() As sFTEs
        Get
            FTEs = m_FTEs
        End Get
    End Property
    Public ReadOnly Property WorkProducts() As sWorkProducts
        Get
            WorkProducts = m_WorkProducts
        End Get

    End Property

    Public Function Version() As String
        Version = sTPConst.Version
    End Function

    ''' <summary>
    ''' Builds a project from an element that has already been parsed. Workstreams must load first;
    ''' if that returns False, nothing else loads and the Details values keep their field defaults.
    ''' After loading, the program converts the skillset IDs that this project uses.
    ''' </summary>
    Public Sub New(ByRef pProgram As sTPProgram, ByRef xProject As System.Xml.XmlElement)
        mProgram = pProgram
        m_Skillsets = mProgram.mSkillSets
        Skillsets.Load(xProject)

        With Me
            If .Workstreams.Load(Me, xProject) Then
                .Stages.Load(Me, xProject)
                ' SetStages runs only after Stages.Load, since it works on the stages just read;
                ' moving it earlier would run it before any stage exists.
                .Workstreams.SetStages()
                .WSStages.Load(Me, xProject)
                .FixedCosts.Load(Me, xProject)
                .FTEs.Load(Me, xProject)
                .WorkProducts.Load(Me, xProject)
                .ProjectPartners.Load(Me, xProject)
                .LoadDetails(xProject)
            Else
                MsgBox("Unable to load Stages")
            End If
        End With
        mProgram.ConvertSkillSetIDs(Me)
    End Sub

    ''' <summary>
    ''' Opens a file, or the default template in the application's startup folder when pPath is
    ''' empty. Any exception from Load is shown in a message box, and the constructor returns before
    ''' m_Name is set, so the project keeps the name "New Project".
    ''' </summary>
    Public Sub New(ByRef pProgram As sTPProgram, ByVal pName As String, ByVal pPath As String)
        mProgram = pProgram
        m_Skillsets = mProgram.mSkillSets
        Try
            If pPath = "" Then
                Load(Application.StartupPath & "\calico.tpt")
            Else
                Load(pPath)
            End If
        Catch ex As Exception
            MsgBox("Cydetec Planner encountered an error opening the file: " & vbCrLf & ex.ToString)
            Exit Sub
        End Try
        m_Name = pName
    End Sub

    ''' <summary>
    ''' Returns True only when Workstreams.Load succeeds. If none of the three root names is found,
    ''' oRoot stays Nothing and the SelectNodes call throws. The "//" path searches the whole
    ''' document, so the first Skillsets element anywhere is used; when there is none, Item(0) is
    ''' Nothing.
    ''' </summary>
    Public Function Load(ByVal sPath As String) As Boolean
        Dim xml As New System.Xml.XmlDocument
        xml.Load(sPath)

        Dim oRoot As System.Xml.XmlNode
        Dim oNode As System.Xml.XmlNodeList


        ' The first match wins, so a file holding both a Calico and a TPProject element is read
        ' from Calico.
        oRoot = xml.SelectSingleNode("//Calico") 'legacy support for channelsight program
        If oRoot Is Nothing Then oRoot = xml.SelectSingleNode("//Project") 'legacy support for prism project
        If oRoot Is Nothing Then oRoot = xml.SelectSingleNode("//TPProject")

        Dim xProject As System.Xml.XmlElement
        xProject = oRoot
        ' This overload passes Skillsets a Skillsets node, while the element constructor passes
        ' the whole project element.
        oNode = xProject.SelectNodes("//Skillsets")
        Skillsets.Load(oNode.Item(0))

        With Me
            If .Workstreams.Load(Me, xProject) Then
                .Stages.Load(Me, xProject)
                .Workstreams.SetStages()
                .WSStages.Load(Me, xProject)
                .FixedCosts.Load(Me, xProject)
                .FTEs.Load(Me, xProject)
                .WorkProducts.Load(Me, xProject)
                .ProjectPartners.Load(Me, xProject)
                .LoadDetails(xProject)
                Load = True
            Else
                MsgBox("Unable to load Stages")
                Load = False
            End If
        End With
    End Function

    ''' <summary>
    ''' Appends to the full path instead of replacing its extension, so "plan.tpt" becomes
    ''' "plan.tpt~.tmp".
    ''' </summary>
    Public Sub SaveTemp(ByVal sPath As String)
        sPath = sPath & "~.tmp"
        Save(sPath)
    End Sub

    ''' <summary>
    ''' Builds a new document each time and overwrites the file at sPath. Details comes first and
    ''' then each collection adds its own child under TPProject. Skillsets are written from the
    ''' collection this project holds, which the constructors took from the program.
    ''' </summary>
    Public Sub Save(ByVal sPath As String)
        Dim xml As New System.Xml.XmlDocument
        Dim oRoot As System.Xml.XmlProcessingInstruction = xml.CreateProcessingInstruction("xml", "version='1.0'")
        xml.AppendChild(oRoot)
        Dim oElement As System.Xml.XmlElement

        oElement = xml.CreateElement("TPProject")
        oElement = xml.AppendChild(oElement)

        Call SaveDetails(xml, oElement)

        Stages.Save(xml, oElement)
        Workstreams.Save(xml, oElement)
        Skillsets.Save(xml, oElement)
        WSStages.Save(xml, oElement)
        FixedCosts.Save(xml, oElement)
        FTEs.Save(xml, oElement)
        WorkProducts.Save(xml, oElement)
        ProjectPartners.Save(xml, oElement)

        xml.Save(sPath)
        oRoot = Nothing
        xml = Nothing
        oElement = Nothing
    End Sub

    Public Function GetWSStage(ByVal w As Integer, ByVal s As Integer) As sWSStage
        GetWSStage = WSStages.GetWSStage(w, s)
    End Function
    ''' <summary>
    ''' GetAttribute gives an empty string for a missing attribute, so a missing Name or Reference
    ''' becomes "" rather than the default. Those two Catch blocks run only when there is no Details
    ''' element, and then every value takes its default. For the numeric values, CLng("") and
    ''' CDbl("") throw, so a missing Scale, for example, gives 70.
    ''' </summary>
    Public Sub LoadDetails(ByRef pNode As System.Xml.XmlElement)
        Dim oDetails As System.Xml.XmlNode
        Dim oThis As System.Xml.XmlElement

        oDetails = pNode.SelectSingleNode("Details")
        oThis = oDetails

        Try
            Name = oThis.GetAttribute("Name")
        Catch ex As Exception
            Name = "New Project"
        End Try
        Try
            Reference = oThis.GetAttribute("Reference")
        Catch ex As Exception
            Reference = ""
        End Try
        Try
            Scale = CLng(oThis.GetAttribute("Scale"))
        Catch ex As Exception
            Scale = 70
        End Try
        Try
            ' Each value has its own Try, so a bad WeekToDay leaves a parsed DayToHour as it is.
            DayToHour = CDbl(oThis.GetAttribute("DayToHour"))
        Catch ex As Exception
            DayToHour = 8
        End Try
        Try
            WeekToDay = CDbl(oThis.GetAttribute("WeekToDay"))
        Catch ex As Exception
            WeekToDay = 5
        End Try
    End Sub
    Public Sub SaveDetails(ByRef oXML As System.Xml.XmlDocument, ByRef oElement As System.Xml.XmlElement)
        Dim oThis As System.Xml.XmlElement
        oThis = oXML.CreateElement("Details")

        ' Version is written but LoadDetails never reads it back.
        oThis.SetAttribute("Version", Version)
        oThis.SetAttribute("Name", Name)
        oThis.SetAttribute("Reference", Reference)
        oThis.SetAttribute("Scale", CStr(Scale))
        ' CStr here and CDbl in LoadDetails both use the current culture, so a file saved and
        ' loaded under the same culture keeps its values.
        oThis.SetAttribute("DayToHour", CStr(DayToHour))
        oThis.SetAttribute("WeekToDay", CStr(WeekToDay))

        oElement.AppendChild(oThis)
        oThis = Nothing
    End Sub

    ''' <summary>
    ''' Rounds by formatting to two decimals and parsing the text back, e.g. 1234.567 becomes
    ''' "1,234.57" and then 1234.57.
    ''' </summary>
    Public Function Cost() As Double
        Dim dblCost As Double
        dblCost = FTEs.Cost + FixedCosts.Cost + WorkProducts.Cost
        Cost = CDbl(FormatNumber(dblCost, 2))
    End Function

    ''' <summary>
    ''' The stage overload totals workstream costs instead of FTE costs, plus the fixed costs that
    ''' fall in that stage.
    ''' </summary>
    Public Function Cost(ByRef pStage As sStage) As Double
        Dim dblCost As Double
        dblCost = Workstreams.Cost(pStage) + FixedCosts.Cost(pStage)
        Cost = CDbl(FormatNumber(dblCost, 2))
    End Function

    ''' <summary>
    ''' Overhead is added for FTEs and work products only; fixed costs are counted at their base
    ''' amount.
    ''' </summary>
    Public Function CostOH() As Double
        Dim dblCost As Double
        dblCost = FTEs.CostOH + FTEs.Cost + FixedCosts.Cost + WorkProducts.Cost + WorkProducts.CostOH
        CostOH = CDbl(FormatNumber(dblCost, 2))
    End Function

    Public Function StartDate() As Date
        StartDate = Stages.StartDate
    End Function

    Public Function EndDate() As Date
        EndDate = Stages.EndDate
    End Function

    ''' <summary>
    ''' Returns False as soon as the skillset, matched by ID, is used by any FTE, is the default
    ''' skillset of any work product, or is held by any stage of a work product. A Nothing
    ''' collection is skipped, so a project with no FTEs or work products allows deletion.
    ''' </summary>
    Public Function CanDelete(ByRef pSkillset As sSkillset) As Boolean
        Dim oFTE As sFTE
        Dim oWP As sWorkProduct
        Dim oWPS As sWorkProductStage

        If Not FTEs.mFTEs Is Nothing Then
            For Each oFTE In FTEs.mFTEs
                If oFTE.mSkillset.ID = pSkillset.ID Then Return False
            Next
        End If
        If Not WorkProducts.mWorkProducts Is Nothing Then
            For Each oWP In WorkProducts.mWorkProducts
                If oWP.mDefaultSkillset.ID = pSkillset.ID Then Return False
                If Not oWP.mWPStage Is Nothing Then
                    For Each oWPS In oWP.mWPStage
                        If oWPS.Has(pSkillset) Then Return False
                    Next
                End If
            Next
        End If
        Return True
    End Function

    ''' <summary>
    ''' When pStage belongs to another project, its TPProject is not Me, so every workstream is
    ''' skipped and the result is 0. When pStage is Nothing, the skillset's cost is taken across all
    ''' stages.
    ''' </summary>
    Public Function Cost(ByRef pSkillSet As sSkillset, Optional ByRef pStage As sStage = Nothing) As Double
        Dim dblCost As Double
        Dim oWorkstream As sWorkstream

        If Not Workstreams.Workstreams Is Nothing Then
            For Each oWorkstream In Workstreams.Workstreams
                If pStage Is Nothing Then
                    dblCost = dblCost + oWorkstream.Cost(pSkillSet)
                Else
                    If pStage.TPProject Is Me Then
                        dblCost = dblCost + oWorkstream.Cost(pStage, pSkillSet)
                    End If
                End If
            Next
        End If
        oWorkstream = Nothing
        Cost = CDbl(FormatNumber(dblCost, 2))
    End Function
    ''' <summary>
    ''' Works like the Cost overload above, but note that the workstream call here takes the
    ''' skillset before the stage.
    ''' </summary>
    Public Function CostOH(ByRef pSkillSet As sSkillset, Optional ByRef pStage As sStage = Nothing) As Double
        Dim dblCost As Double
        Dim oWorkstream As sWorkstream

        If Not Workstreams.Workstreams Is Nothing Then
            For Each oWorkstream In Workstreams.Workstreams
                If pStage Is Nothing Then
                    dblCost = dblCost + oWorkstream.CostOH(pSkillSet)
                Else
                    If pStage.TPProject Is Me Then
                        dblCost = dblCost + oWorkstream.CostOH(pSkillSet, pStage)
                    End If
                End If
            Next
        End If
        oWorkstream = Nothing
        CostOH = CDbl(FormatNumber(dblCost, 2))
    End Function

    ''' <summary>
    ''' Both branches make the same call; the only difference is that a stage from another project
    ''' adds nothing.
    ''' </summary>
    Public Function FTEEquiv(ByRef pSkillset As sSkillset, Optional ByRef pStage As sStage = Nothing) As Double
        Dim dblDays As Double
        If Not Workstreams.Workstreams Is Nothing Then
            Dim oWorkstream As sWorkstream
            For Each oWorkstream In Workstreams.Workstreams
                If pStage Is Nothing Then
                    dblDays = dblDays + oWorkstream.FTEEquiv(pSkillset, pStage)
                Else
                    If pStage.TPProject Is Me Then
                        dblDays = dblDays + oWorkstream.FTEEquiv(pSkillset, pStage)
                    End If
                End If
            Next
        End If
        FTEEquiv = CDbl(FormatNumber(dblDays, 2))
    End Function

    ''' <summary>
    ''' Each workstream receives only dStart, so the result depends on the start date alone.
    ''' </summary>
    Public Function FTEEquiv(ByRef pSkillset As sSkillset, ByVal dStart As Date, ByVal dEnd As Date) As Double
        Dim dblDays As Double
        Dim oWorkstream As sWorkstream
        If Not Workstreams.Workstreams Is Nothing Then
            For Each oWorkstream In Workstreams.Workstreams
                dblDays = dblDays + oWorkstream.FTEEquiv(pSkillset, dStart)
            Next
        End If
        FTEEquiv = CDbl(FormatNumber(dblDays, 2))

    End Function
    ''' <summary>
    ''' Adds a stage's Duration once if at least one workstream gives a nonzero value for the
    ''' skillset in that stage. Exit For stops the inner loop so a stage is not counted twice. For
    ''' example, with stages of 2 and 3 and the skillset used only in the first by two workstreams,
    ''' the result is 2. The value returned by each workstream decides only whether the stage
    ''' counts, and is not added to the total.
    ''' </summary>
    Public Function DurationInWeeks(ByRef pSkillset As sSkillset, ByRef pProject As sTPProject) As Double

        Dim dblDuration As Double
        Dim oStage As sStage
        Dim oWorkstream As sWorkstream
        Dim dbl As Double
        For Each oStage In Stages.Stages
            For Each oWorkstream In Workstreams.Workstreams
                dbl = oWorkstream.DurationInWeeks(oStage, pSkillset)
                ' Under Option Strict Off, a nonzero Double converts to True.
                If dbl Then
                    dblDuration = dblDuration + oStage.Duration
                    Exit For
                End If
            Next
        Next
        DurationInWeeks = CDbl(FormatNumber(dblDuration, 2))
    End Function

    ''' <summary>
    ''' Unlike Cost and FTEEquiv, this does not check that pStage belongs to this project.
    ''' </summary>
    Public Function Hours(ByRef pSkillset As sSkillset, ByRef pStage As sStage) As Double
        Dim dblHours As Double
        If Not Workstreams.Workstreams Is Nothing Then
            Dim oWorkstream As sWorkstream
            For Each oWorkstream In Workstreams.Workstreams
                If pStage Is Nothing Then
                    dblHours = dblHours + oWorkstream.Hours(pSkillset)
                Else
                    dblHours = dblHours + oWorkstream.Hours(pStage, pSkillset)
                End If
            Next
        End If
        Hours = CDbl(FormatNumber(dblHours, 2))
    End Function

    Public Sub ReplaceSkillsetID(ByRef pSkillset As sSkillset, ByVal pGUID As String)


    End Sub


    ''' <summary>
    ''' Passes the pair to work products, partners and FTEs in turn, and returns True whatever they
    ''' do.
    ''' </summary>
    Public Function MergeSkillSets(ByRef pSkill1 As sSkillset, ByRef pSkill2 As sSkillset) As Boolean
        Me.m_WorkProducts.MergeSkillSets(pSkill1, pSkill2)
        Me.m_ProjectPartners.MergeSkillSets(pSkill1, pSkill2)
        Me.m_FTEs.MergeSkillSets(pSkill1, pSkill2)
        MergeSkillSets = True
    End Function
End Class
