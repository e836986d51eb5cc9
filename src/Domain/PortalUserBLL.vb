Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Portal-user queries, each a single parameterised GetTable call that passes no Criteria and
    ''' builds its whole WHERE itself.
    ''' </summary>
    Public Class PortalUserBLL

        Public Function GetPortalSettings(ByVal strHoCode As String) As DataTable
            ' Gives one row for a hospital code that has settings and an empty table for an
            ' unknown code. The test seed has H1 'N' and H2 'Y'.
            Return GetTable("SELECT PSC_DISTRIBUTED AS ""PSC_DISTRIBUTED"" FROM PortalSettings WHERE PSC_HoCode = @ho", Nothing, "", "@ho", strHoCode)
        End Function

        ''' <summary>The patients linked to the user, active (PPN_ACTIVE 1) or not.</summary>
        Public Function GetLinkedPatients(ByVal intPortalUserCode As Integer) As DataTable
            ' Sorted by patient name, so the seed gives Anna Smith, Ben Smith and then Carl Other
            ' (inactive, PPN_ACTIVE 0).
            Return GetTable("SELECT p.PT_NO AS ""PT_NO"", p.PT_Name AS ""PatientName"", l.PPN_ACTIVE AS ""PPN_ACTIVE"" " &
                            "FROM PortalUserPatient l JOIN Patient p ON p.PT_NO = l.PPN_PtNo WHERE l.PPN_PunCode = @user ORDER BY p.PT_Name", Nothing, "", "@user", intPortalUserCode)
        End Function

        ''' <summary>The bookings of the user's actively linked patients (strPatientNo "All" or empty: all of them),
        ''' from dtFrom on when blnFuture, else before it; intDoctorCode 0 is every doctor.</summary>
        Public Function GetAppointmentHistory(ByVal dtFrom As Date, ByVal intDoctorCode As Integer, ByVal intPortalUserCode As Integer, ByVal strPatientNo As String, ByVal blnFuture As Boolean) As DataTable
            ' The CASE checks in order: cancelled beats visited, and visited beats a past date. A
            ' past booking that is neither is 'Not Visited', and one today or later is 'Pending'.
            ' A null start time counts as midnight, and RPC_SLNO is 'N' without a registration
            ' serial. Comparing (date >= @from) to @future keeps one side of dtFrom's date; its
            ' time is dropped. A null date compares as null and is dropped from both sides.
            ' Example with the seed: from yesterday with future True gives 100 to 103, and 104 is
            ' left out because P3's link is inactive.
            Return GetTable("SELECT b.ApBk_SLNO AS ""BK_SLNO"", b.ApBk_DoctorCode AS ""DO_CODE"", d.DO_Name AS ""DOC_NAME"", " &
                            "b.ApBk_LocalHospitalCode AS ""MH_CODE"", b.ApBk_LocalHospitalCode AS ""LH_CODE"", b.ApBk_PtNo AS ""PT_NO"", p.PT_Name AS ""PatientName"", " &
                            "b.ApBk_AppDate + COALESCE(b.ApBk_AppFrom, '00:00') AS ""Ptd_datetime"", b.ApBk_SessionCode AS ""SESSIONCODE"", s.DS_Name AS ""SESSIONNAME"", " &
                            "b.ApBk_AppToken AS ""TOKEN"", CASE WHEN b.ApBk_AppCancel = 'Y' THEN 'Cancelled' WHEN b.ApBk_Visited = 'Y' THEN 'Visited' " &
                            "WHEN b.ApBk_AppDate < @today THEN 'Not Visited' ELSE 'Pending' END AS ""Status"", COALESCE(b.ApBk_RegSlNo, 'N') AS ""RPC_SLNO"" " &
                            "FROM AppointmentBooking b JOIN PortalUserPatient l ON l.PPN_PtNo = b.ApBk_PtNo AND l.PPN_PunCode = @user AND l.PPN_ACTIVE = 1 " &
                            "JOIN Patient p ON p.PT_NO = b.ApBk_PtNo JOIN Doctor d ON d.DO_Code = b.ApBk_DoctorCode LEFT JOIN DoctorSession s ON s.DS_Code = b.ApBk_SessionCode " &
                            "WHERE (@patient IN ('', 'All') OR b.ApBk_PtNo = @patient) AND (@doctor = 0 OR b.ApBk_DoctorCode = @doctor) " &
                            "AND (b.ApBk_AppDate >= @from) = @future ORDER BY b.ApBk_AppDate, b.ApBk_AppFrom, b.ApBk_AppToken", Nothing, "",
                            "@today", Date.Today, "@user", intPortalUserCode, "@patient", If(strPatientNo, ""), "@doctor", intDoctorCode, "@from", dtFrom.Date, "@future", blnFuture)
        End Function

        ''' <summary>The user whose name and password match; PunCode 0 when none does. The database here is one
        ''' for every hospital, so the user is already in it and nothing is inserted.</summary>
        Public Function ValidateAndInsertUser(ByVal strUserName As String, ByVal strPassword As String) As PortalUserDto
            Dim objUser As New PortalUserDto
            ' Exact equality on both name and password. Only the first matching row is read.
            Dim dt As DataTable = GetTable("SELECT PUN_Code, PUN_UserName, PUN_PatientNo, PUN_DisplayName, PUN_Balance FROM PortalUser " &
                                           "WHERE PUN_UserName = @name AND PUN_Password = @password", Nothing, "", "@name", strUserName, "@password", strPassword)
            If dt.Rows.Count > 0 Then
                ' Filled only on a match. Otherwise the dto keeps PunCode 0 and empty properties.
                objUser.PunCode = dt.Rows(0)("PUN_Code")
                objUser.UserName = dt.Rows(0)("PUN_UserName")
                ' Only the patient number goes through ToString, so a null number becomes "".
                objUser.PatientNo = dt.Rows(0)("PUN_PatientNo").ToString()
                objUser.DisplayName = dt.Rows(0)("PUN_DisplayName")
                objUser.Balance = dt.Rows(0)("PUN_Balance")
            End If
            Return objUser
        End Function

    End Class
End Namespace
