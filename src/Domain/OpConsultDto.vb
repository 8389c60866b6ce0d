Namespace Cylaza.Sysatro.CAS.Domain
    Public Class OpConsultDto
        ''' <summary>
        ''' Stays 0 when GetOpConsultation finds no matching consultation.
        ''' </summary>
        Public Property OpnKey As Integer
        Public Property DoctorCode As String
        Public Property VisitSlNo As String
        Public Property PatientNo As String
        Public Property VisitDate As Date
        ''' <summary>
        ''' Saved as ODC_ENTBY by SaveERDischargeSummary.
        ''' </summary>
        Public Property UserCode As String
    End Class
End Namespace
