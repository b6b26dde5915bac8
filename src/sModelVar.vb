''' <summary>
''' Holds nine day figures, one for each pairing of activity (create, change, review) and complexity
''' (high, medium, low), tied to a workstream and optionally to a stage. GetModelVarDay and
''' SetModelVar map an activity and complexity pair onto the matching field, and GetModelVarHour
''' scales the day figure by the project's DayToHour factor, reached through the workstream. Save
''' writes the figures and the stage's ID as attributes of a ModelVar element. Load reads them back
''' but keeps only the stage ID, so SetStage must be called with the project's stages afterwards to
''' fill mStage. Copy clones the figures onto a new instance for another stage.
''' </summary>
Public Class sModelVar

	Friend mWorkstream As sWorkstream

	Friend mStage As sStage

	''' <summary>
	''' Each activity group starts at 3, 2 and 1 for high, medium and low, and keeps these defaults
	''' until SetModelVar, Copy or Load overwrites them.
	''' </summary>
	Friend mCreateHigh As Decimal = 3
	Friend mCreateMed As Decimal = 2
	Friend mCreateLow As Decimal = 1

	Friend mChangeHigh As Decimal = 3
	Friend mChangeMed As Decimal = 2
	Friend mChangeLow As Decimal = 1

	Friend mReviewHigh As Decimal = 3
	Friend mReviewMed As Decimal = 2
	Friend mReviewLow As Decimal = 1

	''' <summary>
	''' -1 means no stage ID has been read; Load sets it from the StageID attribute and SetStage
	''' uses it to look up mStage.
	''' </summary>
	Friend mStageID As Integer = -1

	''' <summary>
	''' Ignores pStage and binds to the project's first stage, Stages(0) instead; when the project
	''' has no stage array, or an empty one, mStage stays Nothing.
	''' </summary>
	Public Sub New(ByRef pWorkstream As sWorkstream, ByRef pTPProject As sTPProject, ByRef pStage As sStage)

		mWorkstream = pWorkstream
		If pTPProject.Stages.Stages Is Nothing Then Return
		If pTPProject.Stages.Stages.Length = 0 Then Return
		mStage = pTPProject.Stages.Stages(0)
	End Sub

	Public Sub New(ByRef pWorkstream As sWorkstream, ByRef pStage As sStage)

		mWorkstream = pWorkstream
		mStage = pStage
	End Sub
	''' <summary>
	''' Builds a new instance for pStage that shares the source's workstream and copies all nine
	''' figures; mStageID is not copied, so the copy keeps -1.
	''' </summary>
	Public Shared Function Copy(ByRef pModelVar As sModelVar, ByRef pStage As sStage) As sModelVar

		' A Nothing source shows a message box and returns Nothing, so callers receive Nothing
		' rather than an instance.
		If pModelVar Is Nothing Then
			MsgBox("There was an error creating the default model vars for this work stream.  The app may have to restart.  For now please update this manually before adding items to the workstream (Bug1).")
			Return Nothing
		End If

		Dim mNewModelVar = New sModelVar(pModelVar.mWorkstream, pStage)
		With mNewModelVar
			.mCreateHigh = pModelVar.mCreateHigh
			.mCreateLow = pModelVar.mCreateLow
			.mCreateMed = pModelVar.mCreateMed

			.mReviewHigh = pModelVar.mReviewHigh
			.mReviewLow = pModelVar.mReviewLow
			.mReviewMed = pModelVar.mReviewMed

			.mChangeHigh = pModelVar.mChangeHigh
			.mChangeLow = pModelVar.mChangeLow
			.mChangeMed = pModelVar.mChangeMed
		End With
		Copy = mNewModelVar
	End Function
	''' <summary>
	''' Returns the field for the pair; for example (Change, Medium) gives mChangeMed, 2 by default.
	''' A pair that matches no Case leaves both Selects without a Return, so the Decimal default 0
	''' comes back.
	''' </summary>
	Public Function GetModelVarDay(ByVal pActivity As sWorkProducts.Activity, ByVal pComplexity As sWorkProducts.Complexity) As Decimal
		Select Case pActivity
			Case sWorkProducts.Activity.Change
				Select Case pComplexity
					Case sWorkProducts.Complexity.High
						Return mChangeHigh
					Case sWorkProducts.Complexity.Low
						Return mChangeLow
					Case sWorkProducts.Complexity.Medium
						Return mChangeMed
				End Select
			Case sWorkProducts.Activity.Create
				Select Case pComplexity
					Case sWorkProducts.Complexity.High
						Return mCreateHigh
					Case sWorkProducts.Complexity.Low
						Return mCreateLow
					Case sWorkProducts.Complexity.Medium
						Return mCreateMed
				End Select
			Case sWorkProducts.Activity.Review
				Select Case pComplexity
					Case sWorkProducts.Complexity.High
						Return mReviewHigh
					Case sWorkProducts.Complexity.Low
						Return mReviewLow
					Case sWorkProducts.Complexity.Medium
						Return mReviewMed
				End Select
		End Select
	End Function
	''' <summary>
	''' Example: Create and High at the default 3, with a DayToHour of 8, gives 24. This needs
	''' mWorkstream and its chain up to the project to be set.
	''' </summary>
	Public Function GetModelVarHour(ByVal pActivity As sWorkProducts.Activity, ByVal pComplexity As sWorkProducts.Complexity) As Decimal

		Return Me.GetModelVarDay(pActivity, pComplexity) * Me.mWorkstream.mWorkstreams.mTPProject.DayToHour
	End Function
	''' <summary>
	''' Mirror of GetModelVarDay: writes pValue into the field for the pair, and a pair that matches
	''' no Case changes nothing.
	''' </summary>
	Public Sub SetModelVar(ByVal pActivity As sWorkProducts.Activity, ByVal pComplexity As sWorkProducts.Complexity, ByVal pValue As Decimal)

		Select Case pActivity
			Case sWorkProducts.Activity.Change
				Select Case pComplexity
					Case sWorkProducts.Complexity.High
						mChangeHigh = pValue
					Case sWorkProducts.Complexity.Low
						mChangeLow = pValue
					Case sWorkProducts.Complexity.Medium
						mChangeMed = pValue
				End Select
			Case sWorkProducts.Activity.Create
				Select Case pComplexity
					Case sWorkProducts.Complexity.High
						mCreateHigh = pValue
					Case sWorkProducts.Complexity.Low
						mCreateLow = pValue
					Case sWorkProducts.Complexity.Medium
						mCreateMed = pValue
				End Select
			Case sWorkProducts.Activity.Review
				Select Case pComplexity
					Case sWorkProducts.Complexity.High
						mReviewHigh = pValue
					Case sWorkProducts.Complexity.Low
						mReviewLow = pValue
					Case sWorkProducts.Complexity.Medium
						mReviewMed = pValue
				End Select
		End Select
	End Sub
	''' <summary>
	''' Appends one ModelVar child to oElement and returns True on every path; a missing stage is
	''' written as an empty StageID, which Load treats as no stage.
	''' </summary>
	Public Function Save(ByRef oXML As Xml.XmlDocument, ByRef oElement As Xml.XmlElement) As Boolean

		Dim vXMLElement As Xml.XmlElement
		Dim bSave As Boolean

		vXMLElement = oXML.CreateElement("ModelVar")
		With vXMLElement
			If mStage Is Nothing Then
				.SetAttribute("StageID", "")
			Else
				.SetAttribute("StageID", mStage.ID)
			End If
			.SetAttribute("CreateHigh", mCreateHigh)
			.SetAttribute("CreateMed", mCreateMed)
			.SetAttribute("CreateLow", mCreateLow)

			.SetAttribute("ChangeHigh", mChangeHigh)
			.SetAttribute("ChangeMed", mChangeMed)
			.SetAttribute("ChangeLow", mChangeLow)

			.SetAttribute("ReviewHigh", mReviewHigh)
			.SetAttribute("ReviewMed", mReviewMed)
			.SetAttribute("ReviewLow", mReviewLow)
		End With

		vXMLElement = oElement.AppendChild(vXMLElement)
		bSave = True
		Save = bSave
	End Function
	''' <summary>
	''' Second step after Load: resolves the stored ID against pStages. When no ID was read, mStage
	''' is left as it is.
	''' </summary>
	Public Sub SetStage(ByRef pStages As sStages)

		If mStageID = -1 Then Return
		mStage = pStages.GetStageByID(mStageID)
	End Sub
	''' <summary>
	''' Creates the instance with no stage and records only the stage ID; the Decimal fields are
	''' filled by implicit conversion from the attribute strings.
	''' </summary>
	Public Shared Function Load(ByVal xNode As Xml.XmlElement, ByRef pWorkstream As sWorkstream) As sModelVar

		Dim vModelVar As New sModelVar(pWorkstream, Nothing)

		' GetAttribute gives an empty string for a missing attribute, so a missing or empty
		' StageID leaves mStageID at -1.
		If xNode.GetAttribute("StageID") <> "" Then
			vModelVar.mStageID = xNode.GetAttribute("StageID")
		End If

		' An element without CreateHigh keeps all nine defaults; the other eight attributes are
		' only read once CreateHigh is present.
		If xNode.GetAttribute("CreateHigh") = "" Then Return vModelVar
		With vModelVar
			.mCreateHigh = xNode.GetAttribute("CreateHigh")
			.mCreateMed = xNode.GetAttribute("CreateMed")
			.mCreateLow = xNode.GetAttribute("CreateLow")

			.mChangeHigh = xNode.GetAttribute("ChangeHigh")
			.mChangeMed = xNode.GetAttribute("ChangeMed")
			.mChangeLow = xNode.GetAttribute("ChangeLow")

			.mReviewHigh = xNode.GetAttribute("ReviewHigh")
			.mReviewMed = xNode.GetAttribute("ReviewMed")
			.mReviewLow = xNode.GetAttribute("ReviewLow")
		End With

		Load = vModelVar
	End Function
End Class
