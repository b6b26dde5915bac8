''' <summary>
''' Ties one partner to one stage, holding the partner's Percent share of that stage's skillset
''' hours and the stage's task list.
''' </summary>
Public Class sProjectPartnerStage
	Friend mStage As sStage
	Friend mPercent As Double
	Friend mTasks As sTasks
	Friend mProjectPartner As sProjectPartner

	ReadOnly Property Stage() As sStage

		Get
			Return mStage
		End Get
	End Property
	Property Percent() As Double
		Get
			Return mPercent
		End Get
		Set(ByVal Value As Double)
			mPercent = Value
		End Set
	End Property
	Public Sub New(ByRef pStage As sStage, ByVal pPercent As Double, ByRef pTasks As sTasks, ByRef pProjectPartner As sProjectPartner)

		MyBase.New()
		mStage = pStage
		mPercent = pPercent
		mTasks = pTasks
		mProjectPartner = pProjectPartner
	End Sub

	''' <summary>
	''' The partner's hours for this stage times the task's mPercent, rounded to two places; for
	''' example, 20 hours and 0.25 give 5.
	''' </summary>
	Public Function Hours(ByRef pTask As sTask) As Double

		Dim lSkillsetHours As Double
		Dim lHours As Double
		lSkillsetHours = mProjectPartner.Hours(mStage)
		lHours = lSkillsetHours * pTask.mPercent
		Hours = FormatNumber(lHours, 2)
	End Function

End Class
