''' <summary>
''' Links one work product to one stage and the skill sets that share that stage's hours. Hours come
''' either from the work product's custom hours or from the workstream's model for the stage,
''' activity and rating. Hours and cost for a skill set or type are found by passing those total
''' hours to the skill set collection. The Cost functions give 0 when the workstream has the stage
''' disabled.
''' </summary>
Public Class sWorkProductStage
   Friend mWorkProduct As sWorkProduct
   Friend mStage As sStage
   Friend mSkillsets As sWorkProductSkillsets
   ''' <summary>
   ''' Starts at -1 and is returned as it stands by Hours when the work product uses custom hours.
   ''' </summary>
   Friend mCustomHours As Double = -1
   Sub New(ByRef pWP As sWorkProduct, ByRef pStage As sStage, ByRef pSkillset As sSkillset)
      mWorkProduct = pWP
      mStage = pStage
      mSkillsets = New sWorkProductSkillsets
      ' A new stage starts with the given skill set taking the whole of the hours, a fraction of
      ' 1.
      mSkillsets.Add(New sWorkProductSkillset(pSkillset, 1))
   End Sub
   Public Function Enabled() As Boolean
      Return mWorkProduct.mWorkstream.StageEnabled(mStage)
   End Function
   Public Function Hours() As Double
      Dim lHours As Double
      ' Custom hours skip the check for a disabled stage, so the Cost functions check StageEnabled
      ' themselves.
      If mWorkProduct.mUseCustomHours = True Then
         Return FormatNumber(mCustomHours, 2)
      Else
         If mWorkProduct.mWorkstream.StageEnabled(mStage) Then
            lHours = mWorkProduct.mWorkstream.GetModelVarHour(mStage, mWorkProduct.mActivity, mWorkProduct.mRating)
         Else
            lHours = 0
         End If
         Return FormatNumber(lHours, 2)
      End If
   End Function
   Public Function Hours(ByRef pTask As sTask) As Double
      Dim lHours As Double
      lHours = Hours()
      ' Scales the stage hours by the task's fraction; for example 40 hours at 0.25 gives 10.00.
      Return FormatNumber(lHours * pTask.mPercent, 2)
   End Function
   Public Function Hours(ByRef pSkillset As sSkillset) As Double
      ' Passes the stage's total hours on, so the skill set's fraction is applied to them.
      Return FormatNumber((mSkillsets.Hours(Hours(), pSkillset)), 2)
   End Function
   Public Function Hours(ByRef pSSType As sSSType) As Double
      Return FormatNumber((mSkillsets.Hours(Hours(), pSSType)), 2)
   End Function
   Public Function Cost() As Double
      Dim lCost As Double
      ' Checked here as well as in Hours, because custom hours would otherwise give a cost for a
      ' disabled stage.
      If mWorkProduct.mWorkstream.StageEnabled(mStage) Then
         lCost = mSkillsets.Cost(Hours())
      Else
         lCost = 0
      End If
      Return FormatNumber(lCost, 2)
   End Function
   Public Function Cost(ByRef pSkillset As sSkillset) As Double
      Dim lCost As Double
      If mWorkProduct.mWorkstream.StageEnabled(mStage) Then
         lCost = mSkillsets.Cost(Hours(), pSkillset)
      Else
         lCost = 0
      End If
      Return FormatNumber(lCost, 2)
   End Function
   Public Function Cost(ByRef pSStype As sSSType) As Double
      Dim lCost As Double
      If mWorkProduct.mWorkstream.StageEnabled(mStage) Then
         lCost = mSkillsets.Cost(Hours(), pSStype)
      Else
         lCost = 0
      End If
      Return FormatNumber(lCost, 2)
   End Function
   ''' <summary>
   ''' No extra rounding is done here, because the collection's CostOH already rounds to two
   ''' decimals.
   ''' </summary>
   Public Function CostOH() As Double
      If mWorkProduct.mWorkstream.StageEnabled(mStage) Then
         Return mSkillsets.CostOH(Hours())
      Else
         Return 0
      End If
   End Function
   Public Function CostOH(ByRef pSkillset As sSkillset) As Double
      If mWorkProduct.mWorkstream.StageEnabled(mStage) Then
         CostOH = mSkillsets.CostOH(Hours(), pSkillset)
      Else
         CostOH = 0
      End If
   End Function
   Public Function Has(ByRef pSkillset As sSkillset) As Boolean
      If mSkillsets.Has(pSkillset) Then Return True
      Return False
   End Function
End Class
