Namespace Cylaza.Sysatro.CAS.Domain
    ''' <summary>
    ''' Carries the form's values into SaveERDischargeSummary. Ptno, Vistno, Docode and mhcode also
    ''' select the rows CancelERDischargeSummary cancels.
    ''' </summary>
    Public Class ERDischargeSummary
        Public Property Ptno As String
        Public Property Vistno As String
        Public Property Docode As String
        Public Property mhcode As String
        Public Property VisitDate As Date
        Public Property DischargeTime As Date
        ''' <summary>
        ''' Left at Date.MinValue, it is saved as NULL, while VisitDate and DischargeTime are sent
        ''' as they are.
        ''' </summary>
        Public Property ARRIVALTIME As Date
        Public Property NASlno As Integer
        Public Property ReasonOfAdmission As String
        Public Property CoMorbid As String
        Public Property SignificantFindings As String
        Public Property ConditionOndischarge As String
        Public Property OtherInstructions As String
        Public Property FollowUp As String
        Public Property InstOnmedication As String
        Public Property InstOnDiet As String
        Public Property HomeCareInst As String
        Public Property ModeOfTrans As String
        Public Property ModeOfTransreason As String
        Public Property SignAuth As String
    End Class
End Namespace
