Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports System.Data
Imports System.Web
Imports System.Web.UI
Imports System.Web.Services

Partial Class PF_PFeedBackGeneration
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState
    ''' <summary>
    ''' These are created for each page request. The shared web methods below can't reach them and
    ''' build their own.
    ''' </summary>
    Dim _pfBll As New PatientFeedBackBLL()
    Dim _empBLL As New EmployeeBL
    Dim _hkBLL As New HouseKeepingBLL
    Dim _dt As New DataTable
    ''' <summary>
    ''' CheckSession redirects with endResponse True, so an unsigned request ends at the first call.
    ''' On the first load only, both drop-downs are filled.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim gen As New GenFunction
        gen.CheckSession()
        If IsPostBack = False Then
            gen.CheckSession()
            hdnMode.Value = ""
            loadFormName()

            fillEmployee()
        End If
        gen.CheckSession()
    End Sub
    ''' <summary>
    ''' The key combines the current second with a random suffix, so blocks registered within one
    ''' second get distinct keys. addScriptTag wraps the script in jQuery's document-ready, and the
    ''' final True makes the manager add the script element itself.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If addScriptTag = True Then
            Script = "$(document).ready(function() {   " & Script & "});"
        End If

        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType, (System.DateTime.Now.ToString("yyyyMMddHHmmss") & CStr(Rnd(1500))), Script, True)
    End Sub
    ''' <summary>
    ''' Lists the PF module's employees in every department and designation, since both filters are
    ''' empty. The ..Select.. prompt goes at index 0 even when no rows came back. On failure, the
    ''' method logs, shows ShowError and returns False, and the page still renders.
    ''' </summary>
    Function fillEmployee() As Boolean
        Try
            _dt = _hkBLL.GetEmployee("PF", "", "")
            If (_dt.Rows.Count > 0) And (IsNothing(_dt) = False) Then
                ddlemployee.DataSource = _dt
                ddlemployee.DataTextField = "EMPNAME"
                ddlemployee.DataValueField = "EMPCODE"
                ddlemployee.DataBind()
            End If
            ddlemployee.Items.Insert(0, "..Select..")
            Return True
        Catch ex As Exception
            Dim clsFunc As New GenFunction
            clsFunc.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            RunScript("ShowError('Error','Failed to Fill Employees.');", False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Works the same way as fillEmployee, listing only forms with FBC_STATUS Y. A failure here
    ''' doesn't stop fillEmployee from running.
    ''' </summary>
    Private Function loadFormName() As Boolean
        Try
            _dt = _pfBll.GetFBFormNames(" A.FBC_STATUS='Y' ")
            If (_dt.Rows.Count > 0) And (IsNothing(_dt) = False) Then
                ddlforms.DataSource = _dt
                ddlforms.DataTextField = "FBC_FORMNAME"
                ddlforms.DataValueField = "FB_SLNO"
                ddlforms.DataBind()
            End If
            ddlforms.Items.Insert(0, "..Select..")
            Return True
        Catch ex As Exception
            Dim clsFunc As New GenFunction
            clsFunc.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            RunScript("ShowError('Error','Failed to Fill Forms.');", False)
            Return False
        End Try
    End Function
    <WebMethod()> _
    Public Shared Function GenerateFeedBack(ByVal sPtNo As String, ByVal sIpNo As String, ByVal sFormSlNo As String, ByVal sEmpNo As String, ByVal sType As String, ByVal sAdmtDate As String) As String
        ' One DTO is overwritten for each patient and is read by each InsertFeedBack call.
        Dim lfb As New PFeedBackDto
        Dim pfBll As New PatientFeedBackBLL
        Dim AdmtDate() As String
        Dim PtNo() As String
        Dim ipno() As String
        Dim i As Integer
        Dim gen As New GenFunction
        PtNo = sPtNo.Split("*"c)
        ipno = sIpNo.Split("*"c)
        AdmtDate = sAdmtDate.Split("*"c)
        For i = 0 To PtNo.Length - 1
            lfb.PatientNo = PtNo(i).Trim
            lfb.FeedBackFormSlNo = CLng(sFormSlNo)
            lfb.AssignedEmployee = sEmpNo
            If (sType = "I") Or (sType = "D") Then
                lfb.IPNo = ipno(i).Trim
                lfb.FeedBackType = "I"
                ' If the text isn't dd/MM/yyyy, TryParseExact sets AdmissionDate to Date.MinValue
                ' and the row is still inserted.
                gen.ConvertToDate(AdmtDate(i).Trim, lfb.AdmissionDate, "dd/MM/yyyy")
            Else
                lfb.IPNo = ""
                lfb.FeedBackType = "O"
            End If
            pfBll.InsertFeedBack(lfb)
        Next
        Return "success"
    End Function

    <WebMethod()> _
    Public Shared Function GetCount(ByVal sType As String, ByVal sFDate As String) As String
        Try
            Dim pat As New PatientBLL()
            Dim gen As New GenFunction()
            Dim _pfeedBack As New PatientFeedBackBLL()
            Dim dt As New DataTable
            Dim _dt As New DataTable
            Dim sDate As DateTime
            ' An empty or unparsable date counts for today, so 2025-03-10 doesn't match dd/MM/yyyy
            ' and falls back to today.
            If sFDate = "" Then
                sDate = Date.Today
            Else
                If gen.ConvertToDate(sFDate, sDate, "dd/MM/yyyy") = False Then
                    sDate = Date.Today
                End If
            End If

            Dim ds As New DataSet
            Dim dt_j As New DataTable
            dt_j.Columns.Add("count")
            Dim dr_j As DataRow = dt_j.NewRow
            Select Case sType
                Case "I"
                    ' The date is formatted with the invariant culture so that it matches the
                    ' TO_DATE mask.
                    dt = _pfeedBack.GetInPatientListFrontDesk(sDate, "AND TRUNC(IPADMISS.IPD_DATE) <= TO_DATE ('" & sDate.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "',  'dd/MM/yyyy') AND IPADMISS.IPD_DISC is null AND IPADMISS.IPC_STATUS is null")
                Case "D"
                    dt = _pfeedBack.GetInPatientListFrontDesk(sDate, "AND  IPADMISS.IPC_DICREQSTATUS ='Y' AND IPADMISS.IP_NO in (SELECT IP_NO FROM DISREQUESTDETL WHERE TRUNC(DISREQUESTDETL.REQ_DATE) =TO_DATE ('" & sDate.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "',  'dd/MM/yyyy')) ")
                Case "O"
                    dt = _pfeedBack.GetOutPatientList(sDate, " AND visitdetl.vsd_date = TO_DATE ('" & sDate.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "', 'dd/MM/yyyy') ")

            End Select

            dr_j("count") = dt.Rows.Count
            dt_j.Rows.Add(dr_j)
            ds.Tables.Add(dt_j)
            Return ds.GetXml
        Catch ex As Exception
            Dim clsFunc As New GenFunction
            clsFunc.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            ' The exception is rethrown after logging, so the caller gets an error response
            ' instead of a count.
            Throw
        End Try
    End Function
End Class
