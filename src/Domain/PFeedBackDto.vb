Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' One patient's feedback: its form, the employee it is assigned to, and for in-patients (type
    ''' I) the IP no and admission date.
    ''' </summary>
    Public Class PFeedBackDto
        Public Property PatientNo As String
        Public Property FeedBackFormSlNo As Long
        Public Property AssignedEmployee As String
        Public Property IPNo As String
        Public Property FeedBackType As String
        Public Property AdmissionDate As Date
    End Class

End Namespace
