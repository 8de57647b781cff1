Imports System.Collections.Generic
Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Text
Imports System.Text.RegularExpressions
Imports Npgsql
Imports Xunit

''' <summary>
''' The feedback generation page and its page methods, over HTTP on the site that run.sh starts,
''' on rows each test stores in a database emptied before it.
''' </summary>
Public Class PFeedBackGenerationTests

    ''' <summary>
    ''' LogFile must be the same path as the site's LogFile setting, because one test reads it.
    ''' </summary>
    Const Site As String = "http://127.0.0.1:8080"
    Const Page As String = Site & "/PF/PFeedBackGeneration.aspx"
    Const Database As String = "Host=127.0.0.1;Port=55432;Database=pf;Username=postgres"
    Const LogFile As String = "/tmp/pfeedback/error.log"

    ''' <summary>
    ''' xUnit creates a new instance for each test, so every test starts on the six emptied tables.
    ''' </summary>
    Public Sub New()
        Sql("TRUNCATE FEEDBACKFORM, EMPLOYEEMAST, IPADMISS, DISREQUESTDETL, VISITDETL, PATIENTFEEDBACK")
    End Sub

    ''' <summary>
    ''' Uses its own connection and returns each row's values as an array. A statement that returns
    ''' no rows gives an empty list.
    ''' </summary>
    Private Shared Function Sql(ByVal text As String) As List(Of Object())
        Dim rows As New List(Of Object())
        Using con As New NpgsqlConnection(Database)
            con.Open()
            Using reader = New NpgsqlCommand(text, con).ExecuteReader()
                While reader.Read()
                    Dim row(reader.FieldCount - 1) As Object
                    reader.GetValues(row)
                    rows.Add(row)
                End While
            End Using
        End Using
        Return rows
    End Function

    ''' <summary>
    ''' The cookie container keeps the session cookie set by the sign-in page, so later requests
    ''' pass CheckSession.
    ''' </summary>
    Private Shared Function SignedIn() As HttpClient
        Dim client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()})
        client.PostAsync(Site & "/Login.aspx", New FormUrlEncodedContent(New Dictionary(Of String, String) From {{"UserName", "tester"}})).Result.EnsureSuccessStatusCode()
        Return client
    End Function

    Private Shared Function PostJson(ByVal method As String, ByVal json As String) As String
        Using client As New HttpClient()
            Dim response = client.PostAsync(Page & "/" & method, New StringContent(json, Encoding.UTF8, "application/json")).Result
            Return Regex.Unescape(response.EnsureSuccessStatusCode().Content.ReadAsStringAsync().Result)
        End Using
    End Function

    ''' <summary>
    ''' Takes the number out of GetCount's XML, so &lt;count&gt;3&lt;/count&gt; gives 3.
    ''' </summary>
    Private Shared Function Count(ByVal sType As String, ByVal sFDate As String) As Integer
        Dim answer = PostJson("GetCount", "{""sType"":""" & sType & """,""sFDate"":""" & sFDate & """}")
        Return CInt(Regex.Match(answer, "<count>(\d+)</count>").Groups(1).Value)
    End Function

    ''' <summary>
    ''' With redirects not followed, the 302 from CheckSession is visible.
    ''' </summary>
    <Fact>
    Public Sub PageSendsTheBrowserToSignInWhenNotSignedIn()
        Using client As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False})
            Dim response = client.GetAsync(Page).Result
            Assert.Equal(HttpStatusCode.Found, response.StatusCode)
            Assert.EndsWith("/Login.aspx", response.Headers.Location.ToString())
        End Using
    End Sub

    ''' <summary>
    ''' Form 2 is inactive and Ravi isn't in module PF. Forms are ordered by name, so Discharge (3)
    ''' comes before Ward Care (1).
    ''' </summary>
    <Fact>
    Public Sub PageListsActiveFormsAndThePFEmployees()
        Sql("INSERT INTO FEEDBACKFORM VALUES (1, 'Ward Care', 'Y'), (2, 'Old Survey', 'N'), (3, 'Discharge', 'Y')")
        Sql("INSERT INTO EMPLOYEEMAST VALUES ('E1', 'Asha', 'PF', NULL, NULL), ('E2', 'Ravi', 'HK', NULL, NULL)")
        Using client = SignedIn()
            Dim html = client.GetStringAsync(Page).Result
            Dim forms = Regex.Match(html, "<select name=""ddlforms"".*?</select>", RegexOptions.Singleline).Value
            Dim employees = Regex.Match(html, "<select name=""ddlemployee"".*?</select>", RegexOptions.Singleline).Value
            Assert.Matches("(?s)>\.\.Select\.\.<.*""3"">Discharge<.*""1"">Ward Care<", forms)
            Assert.DoesNotContain("Old Survey", forms)
            Assert.Matches("(?s)>\.\.Select\.\.<.*""E1"">Asha<", employees)
            Assert.DoesNotContain("Ravi", employees)
        End Using
    End Sub

    ''' <summary>
    ''' The renamed table makes loadFormName fail while fillEmployee still succeeds. Finally
    ''' restores the name for later tests.
    ''' </summary>
    <Fact>
    Public Sub PageLogsAndShowsAnErrorWhenAListCannotBeFilled()
        Sql("INSERT INTO EMPLOYEEMAST VALUES ('E1', 'Asha', 'PF', NULL, NULL)")
        Sql("ALTER TABLE FEEDBACKFORM RENAME TO FEEDBACKFORM_GONE")
        Try
            Using client = SignedIn()
                Dim html = client.GetStringAsync(Page).Result
                Assert.Contains("ShowError('Error','Failed to Fill Forms.');", html)
                Assert.Contains(">Asha<", html)
            End Using
            Assert.Contains("Method : loadFormName", File.ReadAllText(LogFile))
        Finally
            Sql("ALTER TABLE FEEDBACKFORM_GONE RENAME TO FEEDBACKFORM")
        End Try
    End Sub

    <Fact>
    Public Sub GetCountCountsInPatientsDischargeRequestsAndVisitsOfTheDate()
        Sql("INSERT INTO IPADMISS VALUES ('IP1', 'P1', '2025-03-10 18:00', NULL, NULL, NULL), ('IP2', 'P2', '2025-03-11 08:00', NULL, NULL, NULL)," &
            " ('IP3', 'P3', '2025-03-01', '2025-03-05', NULL, 'Y'), ('IP4', 'P4', '2025-03-02', NULL, NULL, 'Y'), ('IP5', 'P5', '2025-03-03', NULL, NULL, NULL)")
        Sql("INSERT INTO DISREQUESTDETL VALUES ('IP4', '2025-03-10 15:00'), ('IP5', '2025-03-10 09:00'), ('IP3', '2025-03-04')")
        Sql("INSERT INTO VISITDETL VALUES ('P6', '2025-03-10'), ('P7', '2025-03-09'), ('P8', CURRENT_DATE), ('P9', CURRENT_DATE)")
        Assert.Equal(3, Count("I", "10/03/2025"))
        Assert.Equal(1, Count("D", "10/03/2025"))
        Assert.Equal(1, Count("O", "10/03/2025"))
        ' An empty date, or one that is not dd/MM/yyyy, counts for today.
        Assert.Equal(2, Count("O", ""))
        ' P8 and P9 are today's visits, so both fallbacks count 2.
        Assert.Equal(2, Count("O", "2025-03-10"))
    End Sub

    ''' <summary>
    ''' Both types are stored as I, with P1 paired to IP1 and 01/03/2025 and P2 paired to IP2 and
    ''' 02/03/2025.
    ''' </summary>
    <Theory>
    <InlineData("I")>
    <InlineData("D")>
    Public Sub GenerateFeedBackStoresEachInPatientWithItsIPNoAndAdmissionDate(ByVal sType As String)
        Assert.Equal("{""d"":""success""}", PostJson("GenerateFeedBack", "{""sPtNo"":""P1*P2"",""sIpNo"":""IP1*IP2"",""sFormSlNo"":""7"",""sEmpNo"":""E1""," &
                                                      """sType"":""" & sType & """,""sAdmtDate"":""01/03/2025*02/03/2025""}"))
        Dim rows = Sql("SELECT PT_NO, IP_NO, PFD_ADMDATE, FB_SLNO, PFC_EMPCODE, PFC_TYPE FROM PATIENTFEEDBACK ORDER BY PT_NO")
        Assert.Equal(2, rows.Count)
        Assert.Equal(New Object() {"P1", "IP1", #3/1/2025#, 7L, "E1", "I"}, rows(0))
        Assert.Equal(New Object() {"P2", "IP2", #3/2/2025#, 7L, "E1", "I"}, rows(1))
    End Sub

    ''' <summary>
    ''' COALESCE makes the check hold whether the empty IP number is stored as empty or as NULL.
    ''' </summary>
    <Fact>
    Public Sub GenerateFeedBackStoresAnOutPatientWithNoIPNo()
        PostJson("GenerateFeedBack", "{""sPtNo"":""P9"",""sIpNo"":"""",""sFormSlNo"":""7"",""sEmpNo"":""E1"",""sType"":""O"",""sAdmtDate"":""""}")
        Dim rows = Sql("SELECT PT_NO, COALESCE(IP_NO, ''), PFC_TYPE FROM PATIENTFEEDBACK")
        Assert.Equal(New Object() {"P9", "", "O"}, Assert.Single(rows))
    End Sub

End Class
