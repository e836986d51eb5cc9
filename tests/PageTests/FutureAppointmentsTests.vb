Imports System.Net
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The page's jobs, driven over HTTP through the sign-in stand-in, each from the same seeded rows.</summary>
Public Class FutureAppointmentsTests
    ''' <summary>
    ''' A new client per test instance with its own cookie jar. The session cookie from SignIn
    ''' carries through the later calls of the same test.
    ''' </summary>
    Private ReadOnly _portal As New Portal()

    Public Sub New()
        ' xUnit builds a new instance for every test, so each test starts from freshly seeded
        ' rows. Parallel runs are turned off above because all tests share one database.
        Portal.Reset()
    End Sub

    <Fact>
    Public Sub OpenSignedIn_ShowsListsAndTheFutureCardsOfTheOwnHospital()
        ' The log length is read before sign-in. An equal length afterwards shows the page logged
        ' nothing while loading.
        Dim logLength As Long = Portal.LogLength()
        _portal.SignIn("anna", "secret")
        Assert.Equal(HttpStatusCode.OK, _portal.Status)
        ' A star marks the selected option. The inactive H3 is missing, and the own hospital H1 is
        ' selected.
        Assert.Equal({"*H1=City Hospital", "H2=Lake Clinic"}, _portal.Options("cmbHospital"))
        ' P3 is linked but its link is inactive, so it is not offered.
        Assert.Equal({"*All=All", "P1=Anna Smith", "P2=Ben Smith"}, _portal.Options("cmbPatient"))
        ' Doctor 9 (inactive) is absent when the central box was not ticked.
        Assert.Equal({"*0=All", "7=Grey", "8=House"}, _portal.Options("cmbDoctor"))
        ' Looks at 60 characters around divHospital with spaces removed: with two active
        ' hospitals, its style must not hide it.
        Assert.DoesNotContain("display:none", _portal.Html.Substring(_portal.Html.IndexOf("id=""divHospital""") - 30, 60).Replace(" ", ""))
        ' Past bookings, other hospitals' and those of a patient whose link is not active are left out.
        Assert.Equal({"101", "102"}, _portal.Cards().Keys)
        ' Booking 101 is on today + 3 at 10:30, in session M (Morning), with doctor Grey.
        Dim card As String = _portal.Cards()("101")
        Dim day As Date = Date.Today.AddDays(3)
        For Each shown As String In {day.ToString("dd/MM/yyyy"), "10:30 AM", "Morning", "Dr." & vbCrLf & "                                Grey", "Anna Smith", "<b>Confirmed</b>", "ActionButton cancel", "data-serailno=""101"""}
            Assert.Contains(shown, card)
        Next
        Assert.DoesNotContain("No future appointments!", _portal.Html)
        Assert.Equal(logLength, Portal.LogLength())
    End Sub

    <Fact>
    Public Sub OneHospitalAndNoBookings_HideTheHospitalListAndSayNoAppointments()
        ' Leaves one active hospital, H1, and no bookings at all.
        Portal.Sql("UPDATE MultiHospital SET Active = 'N' WHERE MH_Code = 'H2'; DELETE FROM AppointmentBooking")
        _portal.SignIn("anna", "secret")
        Assert.Contains("id=""divHospital"" class=""option_box"" style=""display:none;""", _portal.Html)
        Assert.Empty(_portal.Cards())
        Assert.Contains("No future appointments!", _portal.Html)
    End Sub

    <Fact>
    Public Sub NotSignedIn_IsSentToSignIn_AndAWrongPasswordDoesNotSignIn()
        _portal.Send("/PP/FutureAppointments.aspx")
        ' Without a session cookie, the page answers 302 to the sign-in page.
        Assert.Equal(HttpStatusCode.Found, _portal.Status)
        Assert.EndsWith("/PP/Login.aspx", _portal.Location)

        _portal.SignIn("anna", "wrong")
        ' The stub shows its form again, and the second request of SignIn is then redirected
        ' because nothing is in the session.
        Assert.Equal(HttpStatusCode.Found, _portal.Status)
        Assert.EndsWith("/PP/Login.aspx", _portal.Location)
        _portal.Send("/PP/Login.aspx", New Dictionary(Of String, String) From {{"UserName", "anna"}, {"Password", "wrong"}})
        Assert.Contains("Invalid user name or password", _portal.Html)
    End Sub

    <Fact>
    Public Sub SignIn_CentralCheckChoosesTheDoctorList()
        ' Gone is inactive but works at H1: only the central hospital's list, by hospital, holds him.
        Portal.Sql("INSERT INTO AppointmentBooking (ApBk_SLNO, ApBk_LocalHospitalCode, ApBk_PtNo, ApBk_PtName, ApBk_DoctorCode, ApBk_AppDate) VALUES ('105', 'H1', 'P2', 'Ben Smith', 9, current_date + 1)")
        ' Booking 105 is for P2 with doctor 9, who works at H1 but is inactive.
        _portal.SignIn("anna", "secret")
        Assert.Equal({"*0=All", "7=Grey", "8=House"}, _portal.Options("cmbDoctor"))
        _portal.SignIn("anna", "secret", central:=True)
        Assert.Equal({"*0=All", "7=Grey", "8=House", "9=Gone"}, _portal.Options("cmbDoctor"))
    End Sub

    <Fact>
    Public Sub PickPatient_NarrowsTheCardsToThatPatient()
        _portal.SignIn("anna", "secret")
        ' The arguments after the event target are field and value pairs that overwrite the
        ' scraped form.
        _portal.PostBack("cmbPatient", "cmbPatient", "P2")
        Assert.Equal({"102"}, _portal.Cards().Keys)
        ' A doctor picked whom P2 has no booking with gives way to All.
        _portal.SignIn("anna", "secret")
        _portal.PostBack("cmbDoctor", "cmbDoctor", "7")
        _portal.PostBack("cmbPatient", "cmbPatient", "P2")
        ' Doctor 7 has no booking of P2, so the doctor filter falls back to 0 (All) and card 102
        ' shows.
        Assert.Equal({"102"}, _portal.Cards().Keys)
        Assert.Equal("0", _portal.Selected("cmbDoctor"))
    End Sub

    <Fact>
    Public Sub PickDoctor_NarrowsTheCardsToThatDoctor_AndAllShowsEvery()
        _portal.SignIn("anna", "secret")
        _portal.PostBack("cmbDoctor", "cmbDoctor", "8")
        Assert.Equal({"102"}, _portal.Cards().Keys)
        _portal.PostBack("cmbDoctor", "cmbDoctor", "0")
        Assert.Equal({"101", "102"}, _portal.Cards().Keys)
    End Sub

    <Fact>
    Public Sub PickHospital_CardsFollow_AndADistributedOneValidatesTheUserAgain()
        _portal.SignIn("anna", "secret", central:=True)
        _portal.PostBack("cmbHospital", "cmbHospital", "H2")
        ' At H2 only booking 103 exists, and only House (8) works there.
        Assert.Equal({"103"}, _portal.Cards().Keys)
        Assert.Equal({"*All=All", "P1=Anna Smith", "P2=Ben Smith"}, _portal.Options("cmbPatient"))
        Assert.Equal({"*0=All", "8=House"}, _portal.Options("cmbDoctor"))

        ' H2 is distributed: a user whose password has changed since sign-in is not let through to it.
        _portal.SignIn("anna", "secret")
        Portal.Sql("UPDATE PortalUser SET PUN_Password = 'changed'")
        ' H2 is distributed, so the user is validated again with the session's password, now
        ' stale. The switch fails and the H1 cards 101 and 102 remain.
        _portal.PostBack("cmbHospital", "cmbHospital", "H2")
        Assert.Equal({"101", "102"}, _portal.Cards().Keys)
        ' Where H2 is not distributed, the user is not validated again.
        _portal.SignIn("anna", "changed")
        ' H1 stays non-distributed and H2 becomes non-distributed, so the stale password no longer
        ' matters.
        Portal.Sql("UPDATE PortalSettings SET PSC_DISTRIBUTED = 'N'; UPDATE PortalUser SET PUN_Password = 'changed again'")
        _portal.PostBack("cmbHospital", "cmbHospital", "H2")
        Assert.Equal({"103"}, _portal.Cards().Keys)
    End Sub

    <Fact>
    Public Sub CardCancel_FillsTheDetailsPopup_WithTheSlotOrTheToken()
        _portal.SignIn("anna", "secret")
        ' Neither a booking nor a patient that is not among the user's cards is shown.
        Portal.Sql("UPDATE Patient SET PT_Photo = 'carl.jpg' WHERE PT_NO = 'P3'")
        ' Booking 104 belongs to P3, whose link is inactive, so Carl Other must not appear.
        _portal.PostBack("btndummy", "hidbkslno", "104", "hidPatientNumber", "P3")
        Assert.DoesNotContain("Carl Other", _portal.Html)
        ' The right booking with a wrong patient: P3's photo must not be shown.
        _portal.PostBack("btndummy", "hidbkslno", "101", "hidPatientNumber", "P3")
        Assert.DoesNotContain("carl.jpg", _portal.Html)
        ' In SLOT mode the time label shows the booking's start time, 10:30, not the token.
        _portal.PostBack("btndummy", "hidbkslno", "101", "hidPatientNumber", "P1", "hidsessioncode", "M", "hidToken", "4")
        Dim day As Date = Date.Today.AddDays(3)
        Assert.Equal("Anna Smith", _portal.Text("lblAppPatient"))
        Assert.Equal("Grey", _portal.Text("lblAppDoctor"))
        Assert.Equal("Cardiology", _portal.Text("lblAppSpeciality"))
        Assert.Equal(day.ToString("dd/MM/yyyy") & "," & day.ToString("dddd"), _portal.Text("lblAppDate"))
        Assert.Equal("10:30", _portal.Text("lblAppTime"))
        Assert.Equal("Anna Smith", _portal.Text("lblConfptname"))
        ' Either attribute order is accepted for the photo tag.
        Assert.Matches("id=""imgPhot""[^>]*anna\.jpg|anna\.jpg[^>]*id=""imgPhot""", _portal.Html)
        Assert.Contains("ShowDiv();", _portal.Html)

        Portal.Sql("UPDATE HospitalSettings SET HS_AppointmentMode = 'TOKEN'")
        ' In TOKEN mode the token 4 of booking 101 takes the place of the time in both labels.
        _portal.PostBack("btndummy", "hidbkslno", "101", "hidPatientNumber", "P1")
        Assert.Equal("4", _portal.Text("lblAppTime"))
        Assert.Equal("4", _portal.Text("spnConSlottime"))
    End Sub

    <Fact>
    Public Sub Confirm_CancelsThatHospitalsBooking_AndRefreshesTheCards()
        ' The same serial 101 at H2 for the same patient. The cancel must touch only H1's row, the
        ' hospital of the card.
        Portal.Sql("INSERT INTO AppointmentBooking (ApBk_SLNO, ApBk_LocalHospitalCode, ApBk_PtNo, ApBk_PtName, ApBk_DoctorCode, ApBk_AppDate) VALUES ('101', 'H2', 'P1', 'Anna Smith', 8, current_date + 1)")
        _portal.SignIn("anna", "secret")
        _portal.PostBack("btndummy", "hidbkslno", "101", "hidPatientNumber", "P1")
        ' The hidden fields scraped from the previous response still carry booking 101 and patient
        ' P1.
        _portal.PostBack("btndummy1")
        ' Flag Y, the remark with its trailing space, and the signed-in user name.
        Assert.Equal("Y|Cancelled From Patient Portal |anna", Portal.Sql("SELECT ApBk_AppCancel || '|' || ApBk_AppCancelRemark || '|' || ApBk_AppCancelUser FROM AppointmentBooking WHERE ApBk_SLNO = '101' AND ApBk_LocalHospitalCode = 'H1'"))
        Assert.Equal("N", Portal.Sql("SELECT ApBk_AppCancel FROM AppointmentBooking WHERE ApBk_SLNO = '101' AND ApBk_LocalHospitalCode = 'H2'"))
        Dim card As String = _portal.Cards()("101")
        Assert.Contains("<b>Cancelled</b>", card)
        Assert.DoesNotContain("ActionButton cancel", card)
        Assert.Contains("ShowConfirmationDiv();", _portal.Html)
        ' A booking that is not among the user's cards is not cancelled.
        _portal.PostBack("btndummy1", "hidbkslno", "104", "hidPatientNumber", "P3")
        Assert.Equal("N", Portal.Sql("SELECT ApBk_AppCancel FROM AppointmentBooking WHERE ApBk_SLNO = '104'"))
    End Sub

    <Fact>
    Public Sub CardPrint_CarriesThatBookingAndHospital()
        _portal.SignIn("anna", "secret")
        ' The print button carries serial and hospital code as data attributes, spelled as the
        ' page spells them.
        Assert.Matches("id=""[^""]*btnPrint[^""]*"" class=""ActionButton"" data-serailno=""102"" data-hopital=""H1""", _portal.Cards()("102"))
    End Sub

    <Fact>
    Public Sub Cards_ShowTheBadgesAndButtonsThatTheirStatusAllows()
        ' 101 is marked visited, and 102 gets a registration serial.
        Portal.Sql("UPDATE AppointmentBooking SET ApBk_Visited = 'Y' WHERE ApBk_SLNO = '101'; UPDATE AppointmentBooking SET ApBk_RegSlNo = 'R9' WHERE ApBk_SLNO = '102'")
        _portal.SignIn("anna", "secret")
        Dim visited As String = _portal.Cards()("101"), registered As String = _portal.Cards()("102")
        Assert.Contains("<b>Visited</b>", visited)
        Assert.DoesNotContain("ActionButton cancel", visited)
        Assert.Contains("btnPrint", visited)
        Assert.Contains("<b>Confirmed</b>", registered)
        ' A registered booking shows the P badge and loses its cancel button.
        Assert.Contains("<b>P</b>", registered)
        Assert.DoesNotContain("ActionButton cancel", registered)

        Portal.Sql("UPDATE AppointmentBooking SET ApBk_AppCancel = 'Y' WHERE ApBk_SLNO = '101'")
        ' A plain GET reload within the same session shows the cancelled booking without a print
        ' button.
        _portal.Send("/PP/FutureAppointments.aspx")
        Assert.DoesNotContain("btnPrint", _portal.Cards()("101"))
    End Sub

    <Fact>
    Public Sub AppointmentHistory_SplitsAtTheDate_AndCallsAPastUnvisitedBookingNotVisited()
        Dim history As New PortalUserBLL()
        ' User code 1 is anna, because RESTART IDENTITY renumbers PortalUser. Before today only
        ' 100 (yesterday) is left, and it is Not Visited.
        Assert.Equal({"100|Not Visited"}, From row As DataRow In history.GetAppointmentHistory(Date.Today, 0, 1, "All", False).Rows Select row("BK_SLNO") & "|" & row("Status"))
        ' From yesterday, future side: 100 is kept by >=. Rows come in date order: -1, +3, +5, +6.
        Assert.Equal({"100", "101", "102", "103"}, From row As DataRow In history.GetAppointmentHistory(Date.Today.AddDays(-1), 0, 1, "", True).Rows Select row("BK_SLNO"))
    End Sub

    <Fact>
    Public Sub AFailingHandler_IsLogged_AndThePageStaysUp()
        _portal.SignIn("anna", "secret")
        Dim logLength As Long = Portal.LogLength()
        ' No card has serial 999. The handler fails, the failure is logged, and the page still
        ' answers 200 with its cards.
        _portal.PostBack("btndummy1", "hidbkslno", "999")
        Assert.Equal(HttpStatusCode.OK, _portal.Status)
        Assert.True(Portal.LogLength() > logLength)
        Assert.Equal({"101", "102"}, _portal.Cards().Keys)
    End Sub

    <Fact>
    Public Sub ConvertToDate_TakesOnlyTheGivenFormat()
        Dim result As Date
        Assert.True(New GenFunction().ConvertToDate("17/12/2026", result, "dd/MM/yyyy"))
        Assert.Equal(New Date(2026, 12, 17), result)
        ' An ISO-ordered date does not fit dd/MM/yyyy, so it gives False.
        Assert.False(New GenFunction().ConvertToDate("2026-12-17", result, "dd/MM/yyyy"))
    End Sub
End Class
