Imports System.Configuration
Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Npgsql

''' <summary>One browser on the portal that test.sh serves (PORTAL_URL), and the database behind it (App.config).</summary>
Public Class Portal
    Private Shared ReadOnly BaseUrl As String = Environment.GetEnvironmentVariable("PORTAL_URL")
    Private Shared ReadOnly LogFile As String = Environment.GetEnvironmentVariable("PORTAL_LOG")
    Private ReadOnly _client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer(), .AllowAutoRedirect = False})

    ''' <summary>The last page that came back.</summary>
    Public Property Html As String
    Public Property Status As HttpStatusCode
    Public Property Location As String

    Public Sub Send(ByVal path As String, Optional ByVal form As Dictionary(Of String, String) = Nothing)
        Dim response As HttpResponseMessage = If(form Is Nothing, _client.GetAsync(BaseUrl & path).Result,
                                                 _client.PostAsync(BaseUrl & path, New FormUrlEncodedContent(form)).Result)
        Status = response.StatusCode
        Location = If(response.Headers.Location Is Nothing, "", response.Headers.Location.ToString())
        Html = response.Content.ReadAsStringAsync().Result
    End Sub

    ''' <summary>Signs in through the sign-in page and opens Future Appointments.</summary>
    Public Sub SignIn(ByVal user As String, ByVal password As String, Optional ByVal central As Boolean = False)
        Dim form As New Dictionary(Of String, String) From {{"UserName", user}, {"Password", password}}
        If central Then form("CentralHospital") = "Y"
        Send("/PP/Login.aspx", form)
        Send("/PP/FutureAppointments.aspx")
    End Sub

    ''' <summary>Posts the page's form back as the browser would, with eventTarget as __EVENTTARGET and the fields a user changed.</summary>
    Public Sub PostBack(ByVal eventTarget As String, ParamArray changes() As String)
        Dim form As New Dictionary(Of String, String)
        For Each input As Match In Regex.Matches(Html, "<input[^>]*type=""hidden""[^>]*>")
            form(Attribute(input.Value, "name")) = Attribute(input.Value, "value")
        Next
        For Each name As String In {"cmbPatient", "cmbDoctor", "cmbHospital"}
            form(name) = Selected(name)
        Next
        For i As Integer = 0 To changes.Length - 2 Step 2
            form(changes(i)) = changes(i + 1)
        Next
        form("__EVENTTARGET") = eventTarget
        form("__EVENTARGUMENT") = ""
        Send("/PP/FutureAppointments.aspx", form)
    End Sub

    Private Shared Function Attribute(ByVal tag As String, ByVal name As String) As String
        Dim m As Match = Regex.Match(tag, "\s" & name & "=""([^""]*)""")
        Return If(m.Success, WebUtility.HtmlDecode(m.Groups(1).Value), "")
    End Function

    ''' <summary>The options of a list, as "value=text", the selected one starred.</summary>
    Public Function Options(ByVal list As String) As String()
        Dim body As String = Regex.Match(Html, "<select name=""" & list & """.*?</select>", RegexOptions.Singleline).Value
        Return (From m As Match In Regex.Matches(body, "<option( selected=""selected"")? value=""([^""]*)"">([^<]*)</option>")
                Select If(m.Groups(1).Success, "*", "") & m.Groups(2).Value & "=" & m.Groups(3).Value).ToArray()
    End Function

    Public Function Selected(ByVal list As String) As String
        Return Options(list).Where(Function(o) o.StartsWith("*")).Select(Function(o) o.Substring(1, o.IndexOf("=") - 1)).FirstOrDefault()
    End Function

    ''' <summary>Each card's markup by its booking's serial number, in page order.</summary>
    Public Function Cards() As Dictionary(Of String, String)
        Return Html.Split({"<div class=""ViewCard"">"}, StringSplitOptions.None).Skip(1).
            ToDictionary(Function(card) Regex.Match(card, "\$hidbkslno""[^>]*value=""([^""]*)""").Groups(1).Value)
    End Function

    Public Function Text(ByVal id As String) As String
        Return WebUtility.HtmlDecode(Regex.Match(Html, "id=""" & id & """[^>]*>([^<]*)<").Groups(1).Value).Trim()
    End Function

    ''' <summary>The error log's length, 0 when there is none.</summary>
    Public Shared Function LogLength() As Long
        Return If(IO.File.Exists(LogFile), New IO.FileInfo(LogFile).Length, 0)
    End Function

    Public Shared Function Sql(ByVal command As String) As Object
        Using conn As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("CAS").ConnectionString)
            conn.Open()
            Using cmd As New NpgsqlCommand(command, conn)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>Empties the tables and seeds the rows every test starts from: user anna (password secret) with active
    ''' patients P1 and P2 and inactive P3; hospitals H1 (own), H2 (distributed) and inactive H3; future bookings
    ''' 101 (P1, Grey, H1), 102 (P2, House, H1), 103 (P1, House, H2), 104 (P3, H1) and a past one, 100.</summary>
    Public Shared Sub Reset()
        Sql("TRUNCATE AppointmentBooking, DoctorSession, DoctorHospital, Doctor, PortalUserPatient, PortalUser, Patient, PortalSettings, MultiHospital, Hospital RESTART IDENTITY;
            UPDATE HospitalSettings SET HS_WebImagePath = '/img', HS_AppointmentMode = 'SLOT';
            INSERT INTO Hospital VALUES ('H1', 'City Hospital');
            INSERT INTO MultiHospital VALUES ('H1', 'City Hospital', 'Y'), ('H2', 'Lake Clinic', 'Y'), ('H3', 'Old Wing', 'N');
            INSERT INTO PortalSettings VALUES ('H1', 'N'), ('H2', 'Y');
            INSERT INTO Patient VALUES ('P1', 'Anna Smith', 'anna.jpg'), ('P2', 'Ben Smith', NULL), ('P3', 'Carl Other', NULL);
            INSERT INTO PortalUser (PUN_UserName, PUN_Password, PUN_DisplayName, PUN_PatientNo) VALUES ('anna', 'secret', 'Anna S', 'P1');
            INSERT INTO PortalUserPatient VALUES (1, 'P1', 1), (1, 'P2', 1), (1, 'P3', 0);
            INSERT INTO Doctor VALUES (7, 'Grey', 'Cardiology', 'Y'), (8, 'House', 'Diagnostics', 'Y'), (9, 'Gone', 'Surgery', 'N');
            INSERT INTO DoctorHospital VALUES (7, 'H1'), (8, 'H1'), (8, 'H2'), (9, 'H1');
            INSERT INTO DoctorSession VALUES ('M', 'Morning'), ('E', 'Evening');
            INSERT INTO AppointmentBooking (ApBk_SLNO, ApBk_LocalHospitalCode, ApBk_PtNo, ApBk_PtName, ApBk_DoctorCode, ApBk_SessionCode, ApBk_AppDate, ApBk_AppFrom, ApBk_AppToken)
            VALUES ('100', 'H1', 'P1', 'Anna Smith', 7, 'M', current_date - 1, '10:00', 1),
                   ('101', 'H1', 'P1', 'Anna Smith', 7, 'M', current_date + 3, '10:30', 4),
                   ('102', 'H1', 'P2', 'Ben Smith', 8, 'E', current_date + 5, '17:00', 2),
                   ('103', 'H2', 'P1', 'Anna Smith', 8, 'M', current_date + 6, '09:15', 1),
                   ('104', 'H1', 'P3', 'Carl Other', 7, 'M', current_date + 2, '11:00', 5);")
    End Sub
End Class
