Imports System.Data
Imports Cylaza.Mediware.CAS.Domain
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' Feedback forms, the patients a feedback can be generated for, and the feedbacks themselves.
    ''' The filters are SQL conditions: on the form table (alias A), or beginning with AND.
    ''' </summary>
    Public Class PatientFeedBackBLL

        ''' <summary>
        ''' sFilter is placed straight after WHERE, so it must be a non-empty condition on alias A,
        ''' such as A.FBC_STATUS='Y'. Rows come back ordered by form name.
        ''' </summary>
        Public Function GetFBFormNames(ByVal sFilter As String) As DataTable
            Return GetDataTable("SELECT A.FB_SLNO, A.FBC_FORMNAME FROM FEEDBACKFORM A WHERE " & sFilter & " ORDER BY A.FBC_FORMNAME")
        End Function

        ''' <summary>
        ''' WHERE 1 = 1 lets sFilter be empty or begin with AND. Any date condition must be written
        ''' into sFilter. The result has one row per matching admission.
        ''' </summary>
        Public Function GetInPatientListFrontDesk(ByVal dDate As Date, ByVal sFilter As String) As DataTable
            Return GetDataTable("SELECT IPADMISS.PT_NO, IPADMISS.IP_NO, IPADMISS.IPD_DATE FROM IPADMISS WHERE 1 = 1 " & sFilter)
        End Function

        ''' <summary>
        ''' Same shape as the in-patient query, giving one row per matching VISITDETL visit.
        ''' </summary>
        Public Function GetOutPatientList(ByVal dDate As Date, ByVal sFilter As String) As DataTable
            Return GetDataTable("SELECT VISITDETL.PT_NO, VISITDETL.VSD_DATE FROM VISITDETL WHERE 1 = 1 " & sFilter)
        End Function

        ''' <summary>
        ''' Writes one PATIENTFEEDBACK row per call from the DTO's six properties, read at the time
        ''' of the call.
        ''' </summary>
        Public Sub InsertFeedBack(ByVal lfb As PFeedBackDto)
            ExecuteNonQuery("INSERT INTO PATIENTFEEDBACK (PT_NO, FB_SLNO, PFC_EMPCODE, IP_NO, PFC_TYPE, PFD_ADMDATE) VALUES (@PtNo, @FbSlNo, @EmpCode, @IpNo, @Type, @AdmDate)",
                            New NpgsqlParameter("PtNo", lfb.PatientNo),
                            New NpgsqlParameter("FbSlNo", lfb.FeedBackFormSlNo),
                            New NpgsqlParameter("EmpCode", lfb.AssignedEmployee),
                            New NpgsqlParameter("IpNo", lfb.IPNo),
                            New NpgsqlParameter("Type", lfb.FeedBackType),
                            New NpgsqlParameter("AdmDate", lfb.AdmissionDate))
        End Sub

    End Class

End Namespace
