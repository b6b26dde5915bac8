' Models one project partner: a named resource with a skillset, an hourly rate, and
' sProjectPartnerStage entries, one for each project stage, each holding the share (Percent) of
' that stage's skillset hours the partner takes on. The constructor pre-fills an entry for each
' stage by order, and Load replaces those entries from XML. The three lookups, by ID, by order and
' by stage object, append a new zero-percent entry whenever a stage has none, so the array grows
' on demand. Hours adds Percent × skillset hours over the project's stages, and Cost multiplies
' that total by the rate. The parent sProjectPartners supplies the project's stages and sorts
' partners by name through CompareTo.
Imports System.Xml

''' <summary>
''' Instances compare by Name, which lets sProjectPartners order its array with Array.Sort.
''' </summary>
Public Class sProjectPartner
    Implements IComparable

	Friend mName As String
	''' <summary>
	''' Stored as text; the ID property converts it to and from Integer.
	''' </summary>
	Friend mID As String
	''' <summary>
	''' -1 marks the partner as deleted; sProjectPartners.Reorder drops such partners and renumbers
	''' the rest from 0.
	''' </summary>
	Friend mOrder As Integer
	Friend mSkillset As sSkillset
	Friend mRate As Double
	Friend mProjectPartners As sProjectPartners
	''' <summary>
	''' Entries whose Stage is Nothing are skipped by every lookup below.
	''' </summary>
	Friend mProjectPartnerStage() As sProjectPartnerStage
    Public mExportID As Double = -1
    Friend mHours As Double

    ''' <summary>
    ''' Keeps only entries whose stage is set and whose stage Order is not -1, packing them into a
    ''' new array; for example, three entries with one stage at Order -1 leave a two-element array.
    ''' </summary>
    Public Sub Clean()

        Dim lIndex As Integer
        Dim lProjectPartnerStage As sProjectPartnerStage
		Dim lProjectPartnerStages(mProjectPartnerStage.Length) As sProjectPartnerStage

        lIndex = 0
        If mProjectPartnerStage Is Nothing = False Then
			For Each lProjectPartnerStage In mProjectPartnerStage
				If lProjectPartnerStage.Stage Is Nothing = False AndAlso lProjectPartnerStage.Stage.Order <> -1 Then
					lProjectPartnerStages(lIndex) = lProjectPartnerStage
					lIndex = lIndex + 1
				End If
			Next lProjectPartnerStage
			' Trims the scratch array, sized one longer than the source, down to the lIndex
			' entries kept; when none are kept, ReDim to -1 leaves an empty array.
			ReDim Preserve lProjectPartnerStages(lIndex - 1)
			mProjectPartnerStage = lProjectPartnerStages
		End If
	End Sub
	''' <summary>
	''' Linear search by stage ID. On a miss it fetches the stage from the project, appends a new
	''' entry with Percent 0 and an empty task list, and returns it, so a lookup can grow
	''' mProjectPartnerStage.
	''' </summary>
	Public Function GetProjectPartnerStageByID(ByVal pID As Integer) As sProjectPartnerStage

        Dim lStage As sStage
        Dim lProjectPartnerStage As sProjectPartnerStage
		Dim lIndex As Integer

		Dim lTasks As sTasks
		Dim lProjectPartner As sProjectPartner
		For lIndex = 0 To mProjectPartnerStage.Length - 1
			If mProjectPartnerStage(lIndex).Stage Is Nothing = False Then
				If pID = mProjectPartnerStage(lIndex).Stage.ID Then
                    Return mProjectPartnerStage(lIndex)

				End If
			End If
		Next lIndex

        lStage = Me.mProjectPartners.mTPProject.Stages.GetStageByID(pID)
        lTasks = New sTasks()
        lProjectPartner = Me
		lProjectPartnerStage = New sProjectPartnerStage(lStage, 0, lTasks, lProjectPartner)

		' ReDim Preserve adds one slot at the end, and the new entry goes into it.
		ReDim Preserve Me.mProjectPartnerStage(Me.mProjectPartnerStage.Length)
		Me.mProjectPartnerStage(Me.mProjectPartnerStage.Length - 1) = lProjectPartnerStage
		Return lProjectPartnerStage
	End Function

	''' <summary>
	''' Same search-or-append pattern as GetProjectPartnerStageByID, but matches on the stage's
	''' Order.
	''' </summary>
	Public Function GetProjectPartnerStageByOrder(ByVal pOrder As Integer) As sProjectPartnerStage

		Dim lStage As sStage
        Dim lProjectPartnerStage As sProjectPartnerStage
		Dim lIndex As Integer

		Dim lTasks As sTasks
		Dim lProjectPartner As sProjectPartner
        For lIndex = 0 To Me.mProjectPartnerStage.Length - 1
            If mProjectPartnerStage(lIndex).Stage Is Nothing = False Then
                If pOrder = Me.mProjectPartnerStage(lIndex).Stage.Order Then
                    Return mProjectPartnerStage(lIndex)

                End If
            End If
        Next lIndex

		lStage = mProjectPartners.mTPProject.Stages.GetStageByOrder(pOrder)
		lTasks = New sTasks()
		lProjectPartner = Me
        lProjectPartnerStage = New sProjectPartnerStage(lStage, 0, lTasks, lProjectPartner)

		ReDim Preserve mProjectPartnerStage(mProjectPartnerStage.Length)
		mProjectPartnerStage(mProjectPartnerStage.Length - 1) = lProjectPartnerStage
		GetProjectPartnerStageByOrder = lProjectPartnerStage
	End Function
	ReadOnly Property ProjectPartners() As sProjectPartners

		Get
			Return mProjectPartners
		End Get
	End Property


	Property ID() As Integer

		Get
			Return CInt(mID)
		End Get
		Set(ByVal Value As Integer)
			mID = Value
		End Set
	End Property
	Property Order() As Integer

		Get
			Return mOrder
		End Get
		Set(ByVal Value As Integer)
			mOrder = Value
		End Set
	End Property
	Property Name() As String
		Get
			Return mName
		End Get
		Set(ByVal Value As String)
			mName = Value
		End Set
	End Property

	''' <summary>
	''' Pre-fills a zero-percent entry for each stage, in stage order 0 to CountOrder - 1, so a new
	''' partner covers every ordered stage; mProjectPartners and its project must already be set.
	''' </summary>
	Public Sub New(ByVal pName As String, ByVal pID As Integer, ByVal pOrder As Integer, ByRef pProjectPartners As sProjectPartners, ByRef pSkillset As sSkillset, ByVal pRate As Double)

		Dim lIndex As Integer

		mName = pName
		mID = pID
		mOrder = pOrder
		mProjectPartners = pProjectPartners
        mSkillset = pSkillset
        mRate = pRate


        'Ensure all stages are in mProjectPartnerStage
        ReDim mProjectPartnerStage(mProjectPartners.mTPProject.Stages.CountOrder - 1)

        For lIndex = 0 To ProjectPartners.mTPProject.Stages.CountOrder - 1

            Dim lStage As sStage
            Dim lProjectPartnerStage As sProjectPartnerStage
            Dim lTasks As sTasks
            Dim lProjectPartner As sProjectPartner
            lStage = ProjectPartners.mTPProject.Stages.GetStageByOrder(lIndex)
            lTasks = New sTasks()
            lProjectPartner = Me
            lProjectPartnerStage = New sProjectPartnerStage(lStage, 0, lTasks, Me)

            mProjectPartnerStage(lIndex) = lProjectPartnerStage

        Next
    End Sub

	''' <summary>
	''' Replaces the pre-filled entries with those in the XML. The array is sized to the children
	''' before any is read, then cut to the entries read, so stages missing from the XML are added
	''' by the lookups on first use.
	''' </summary>
	Public Sub Load(ByRef pNode As XmlElement)

		Dim xProjectPartner As XmlElement
		Dim xNode As XmlNode
		Dim xTaskNode As XmlNode
        Dim lIndex As Integer
		Dim lTasks As sTasks

		ReDim mProjectPartnerStage(pNode.ChildNodes.Count - 1)
		lIndex = 0

		If pNode.HasChildNodes = True Then
			For Each xNode In pNode.ChildNodes
				xProjectPartner = xNode
				' Entries whose StageID matches no project stage are dropped, which is why lIndex
				' can end below the child count.
				If Me.mProjectPartners.mTPProject.Stages.GetStageByID(CInt(xProjectPartner.GetAttribute("StageID"))) Is Nothing=False Then
					lTasks = New sTasks()
					If xProjectPartner.HasChildNodes = True Then
						' Only the first child is read as the task list; Exit For stops the loop
						' after it.
						For Each xTaskNode In xProjectPartner.ChildNodes
							lTasks = sTasks.Load(xTaskNode)
							Exit For
						Next xTaskNode
                    End If

                    '6.0.2 Load Proj Part Stage
                    mProjectPartnerStage(lIndex) = New sProjectPartnerStage(Me.mProjectPartners.mTPProject.Stages.GetStageByID(CInt(xProjectPartner.GetAttribute("StageID"))), CDec(xProjectPartner.GetAttribute("Percent")), lTasks, Me)
                    lIndex = lIndex + 1
                End If
            Next xNode
        End If
        ReDim Preserve mProjectPartnerStage(lIndex - 1)
    End Sub
    ''' <summary>
    ''' Orders by Name with String.CompareTo; any object other than an sProjectPartner throws
    ''' ArgumentException.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo


        If TypeOf obj Is sProjectPartner Then

            Dim p2 As sProjectPartner = CType(obj, sProjectPartner)

            Return Me.Name.CompareTo(p2.Name)

        Else

            Throw New ArgumentException("ERROR: Object is not a Project Partner.")

        End If

    End Function
    ''' <summary>
    ''' Total hours times mRate, rounded to two decimals by FormatNumber and converted back to
    ''' Double; for example, 12.5 hours at rate 40 gives 500.
    ''' </summary>
    Public Function Cost() As Double
        Cost = FormatNumber(Me.Hours * mRate, 2)
    End Function
    Public Function DurationInWeeks() As Double
        DurationInWeeks = Me.mSkillset.DurationInWeeks(Nothing)
    End Function
    ''' <summary>
    ''' Sums the per-stage hours over every project stage. GetProjectPartnerStageByStage appends an
    ''' entry for any stage the partner lacks, so this call can grow the array. Each term is already
    ''' rounded, and the total is rounded again.
    ''' </summary>
    Public Function Hours() As Double
        Dim lStage As sStage
        Dim lHours As Double

        If Me.mProjectPartners.mTPProject.Stages.Stages Is Nothing = False Then
            For Each lStage In Me.mProjectPartners.mTPProject.Stages.Stages
                lHours = lHours + Me.Hours(Me.GetProjectPartnerStageByStage(lStage))
            Next lStage
        End If
        Hours = FormatNumber(lHours, 2)
    End Function
    ''' <summary>
    ''' Matches by object identity (Is), not by ID; on a miss it appends a zero-percent entry for
    ''' pStage and returns it.
    ''' </summary>
    Public Function GetProjectPartnerStageByStage(ByRef pStage As sStage) As sProjectPartnerStage

        Dim lProjectPartnerStage As sProjectPartnerStage
        Dim lIndex As Integer

        Dim lTasks As sTasks
        Dim lProjectPartner As sProjectPartner
        For lIndex = 0 To Me.mProjectPartnerStage.Length - 1
            If mProjectPartnerStage(lIndex).Stage Is Nothing = False Then
                If pStage Is mProjectPartnerStage(lIndex).Stage Then
                    Return mProjectPartnerStage(lIndex)

                End If
            End If
        Next lIndex

        lTasks = New sTasks()
        lProjectPartner = Me
        lProjectPartnerStage = New sProjectPartnerStage(pStage, 0, lTasks, Me)

        ReDim Preserve mProjectPartnerStage(Me.mProjectPartnerStage.Length)
        mProjectPartnerStage(Me.mProjectPartnerStage.Length - 1) = lProjectPartnerStage
        Return lProjectPartnerStage
    End Function
    ''' <summary>
    ''' Finds the entry by the stage's ID rather than by reference, then multiplies its Percent by
    ''' the skillset's hours for the stage; for example, Percent 0.5 and 40 hours give 20.
    ''' </summary>
    Public Function Hours(ByRef pStage As sStage) As Double

        Dim lSkillsetHours As Double
        Dim lHours As Double
        Dim lPPStage As sProjectPartnerStage
        lSkillsetHours = mSkillset.Hours(pStage)
        lPPStage = Me.GetProjectPartnerStageByID(pStage.ID)
        lHours = lPPStage.Percent * lSkillsetHours

        Hours = FormatNumber(lHours, 2)
    End Function
    ''' <summary>
    ''' Same formula, but for an entry already in hand, so no lookup or append happens.
    ''' </summary>
    Public Function Hours(ByRef pPPStage As sProjectPartnerStage) As Double

        Dim lSkillsetHours As Double
        Dim lHours As Double

        lSkillsetHours = Me.mSkillset.Hours(pPPStage.mStage)
        lHours = pPPStage.Percent * lSkillsetHours

        Hours = FormatNumber(lHours, 2)
    End Function
End Class
