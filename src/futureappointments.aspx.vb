Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports System.IO
Imports System.Web
Imports System.Web.UI.WebControls

Partial Class PPortal_FutureAppointments
    Inherits System.Web.UI.Page

    Private _genFun As New GenFunction()

    ''' <summary>
    ''' Runs on every request. The portal session check comes first, then LoadSettings, so
    ''' ViewState("_DistributedDB") is set before any handler reads it. On the first request,
    ''' FillHospital runs before FillDoctor because FillDoctor reads cmbHospital.SelectedValue. The
    ''' three combos are filled before FillAppointments reads their selections.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objGeneralFunctions As New GenFunction
        objGeneralFunctions.CheckPotalSession()
        LoadSettings()
        If Not IsPostBack Then
            FillHospital()
            FillPatient()
            FillDoctor()
            FillAppointments(cmbPatient.SelectedValue, cmbDoctor.SelectedValue, cmbHospital.SelectedValue)
        End If
    End Sub


    ''' <summary>
    ''' Picks the hospital code for the settings lookup. When the hospital combo has items, both
    ''' branches end with its selected value. When the combo is still empty, which is the case on
    ''' the first request because Page_Load calls this before FillHospital, the code comes from
    ''' Session("HoCode"). Only PSC_DISTRIBUTED is kept, in ViewState, for
    ''' cmbHospital_SelectedIndexChanged. If no settings rows come back, the earlier ViewState value
    ''' stays in place.
    ''' </summary>
    Public Sub LoadSettings()
        Try

            Dim HoCode As String = ""
            If cmbHospital.Items.Count > 0 Then
                If Session("HoCode").Equals(cmbHospital.SelectedValue) = False Then
                    HoCode = cmbHospital.SelectedValue
                Else
                    HoCode = CType(Session("HoCode"), String)
                End If
            Else
                HoCode = CType(Session("HoCode"), String)
            End If

            Dim dtGen As System.Data.DataTable
            Dim objGen As New PortalUserBLL
            dtGen = objGen.GetPortalSettings(HoCode)
            If Not IsNothing(dtGen) Then
                If dtGen.Rows.Count > 0 Then
                    ' A Select with no filter returns every row, and only the first row's flag is
                    ' used.
                    Dim drGen As DataRow() = dtGen.Select
                    ViewState("_DistributedDB") = drGen(0)("PSC_DISTRIBUTED")
                End If
            End If
        Catch ex As Exception

            _genFun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try
    End Sub

    ''' <summary>
    ''' Binds the patients linked to the portal user, keeping only rows with PPN_ACTIVE=1. If the
    ''' user has no linked rows, the combo is left as it was. If rows exist but none are active,
    ''' CopyToDataTable throws on the empty set, and the exception is only logged.
    ''' </summary>
    Private Sub FillPatient()
        Try

            Dim dt As DataTable
            Dim objGen As New PortalUserBLL
            dt = New DataTable
            dt = objGen.GetLinkedPatients(Session("PortalUserCode"))
            If dt.Rows.Count > 0 Then
                Dim drGen3 = DataTableExtensions.CopyToDataTable(dt.Select("PPN_ACTIVE=1"))
                cmbPatient.DataSource = drGen3
                cmbPatient.DataTextField = "PatientName"
                cmbPatient.DataValueField = "PT_NO"
                cmbPatient.DataBind()
                ' The "All" entry is inserted after DataBind so the rebind does not remove it.
                ' Selecting it makes "All" the patient value passed on to GetAppointmentHistory.
                cmbPatient.Items.Insert(0, New ListItem("All", "All"))
                cmbPatient.SelectedIndex = 0
            End If
        Catch ex As Exception

            _genFun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try

    End Sub


    ''' <summary>
    ''' The first Retrieve runs before the Active filter is added to the shared criteria, so the
    ''' default hospital comes from an unfiltered query. The combo itself lists only active
    ''' hospitals. If the default code is not among the bound items, setting SelectedValue throws,
    ''' and the visibility step below is skipped because the catch only logs.
    ''' </summary>
    Private Sub FillHospital()
        Try

            Dim objHospital As New HospitalBLL
            Dim objMultiHosp As New MultiHospitalBLL
            Dim objCriteria As New Criteria
            Dim objHospitalDto As New HospitalDto
            objHospitalDto = objHospital.Retrieve(objCriteria).ElementAtOrDefault(0)
            objCriteria.Add("Active", "=", "Y", "")
            cmbHospital.DataSource = objMultiHosp.RetrieveAsDt(objCriteria)
            cmbHospital.DataTextField = "MultiHospitalName"
            cmbHospital.DataValueField = "MH_Code"
            cmbHospital.DataBind()
            cmbHospital.SelectedValue = objHospitalDto.HospitalCode
            ' When there is exactly one active hospital, the selector is hidden since there is
            ' nothing to choose. The query is run a second time here to get the count.
            If objMultiHosp.RetrieveAsDt(objCriteria).Rows.Count = 1 Then
                divHospital.Style.Add("display", "none")
            Else
                divHospital.Style.Remove("display")
            End If

        Catch ex As Exception

            _genFun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try

    End Sub


    ''' <summary>
    ''' Loads the user's appointments from today onward, narrows the doctor combo to doctors who
    ''' appear in them, and then filters the rows by doctor and hospital. A DoCode of "0" means all
    ''' doctors. When a hospital code is given, rows are matched on MH_CODE.
    ''' </summary>
    Private Sub FillAppointments(ByVal PatientId As String, Optional ByVal DoCode As String = "", Optional ByVal HoCode As String = "")
        Dim strListDO As String = ""
        Try
            Dim dt As New DataTable
            Dim objPortal As New PortalUserBLL
            dt = objPortal.GetAppointmentHistory(Date.Today, 0, Session("PortalUserCode"), PatientId, True)

            ' Builds a quoted, comma-separated list for FillDoctor's IN filter. For example, rows
            ' with D1, D2, D1 give the distinct values D1 and D2, which become "'D1','D2'," and
            ' then "'D1','D2'" after TrimEnd.
            Dim distinctDO As DataTable = New DataView(dt).ToTable(True, "DO_CODE")
            If distinctDO.Rows.Count > 0 Then
                For Each dr As DataRow In distinctDO.Rows
                    strListDO = strListDO + "'" & dr("DO_CODE") & "',"
                Next
                Dim arDo As Char() = {","c}
                strListDO = strListDO.TrimEnd(arDo)
                ' FillDoctor resets the combo to "All", so the previous choice is saved here and
                ' restored if it is still listed. If it is gone, DoCode is forced to "0" so the
                ' filter below shows all doctors.
                Dim OldDoctor As String
                OldDoctor = cmbDoctor.SelectedValue
                FillDoctor(strListDO)
                If IsNothing(cmbDoctor.Items.FindByValue(OldDoctor)) Then DoCode = "0" Else cmbDoctor.SelectedValue = OldDoctor
            End If

            ' The no-data panel is hidden at the start of every call and shown again only when the
            ' chosen filter matches nothing.
            divNoData.Visible = False
            If DoCode = "0" Then
                If HoCode <> "" Then
                    Dim dr_Ho As DataRow() = dt.Select("[MH_CODE]='" & HoCode & "'")
                    If Not IsNothing(dr_Ho) Then
                        If dr_Ho.Count > 0 Then
                            rptList.DataSource = DataTableExtensions.CopyToDataTable(dr_Ho)
                            rptList.DataBind()
                        Else
                            ' Binding the empty row array clears any appointments left in the
                            ' repeater from the previous filter.
                            rptList.DataSource = dr_Ho
                            rptList.DataBind()
                            divNoData.Visible = True

                        End If
                    End If

                Else

                    rptList.DataSource = dt
                    rptList.DataBind()
                    If dt.Rows.Count <= 0 Then
                        divNoData.Visible = True
                    End If
                End If

            ElseIf HoCode <> "" Then
                ' A specific doctor combined with a hospital: both columns must match. For
                ' example, DoCode D1 and HoCode H1 keep only rows with DO_CODE 'D1' and MH_CODE
                ' 'H1'.
                Dim dr As DataRow() = dt.Select("[DO_CODE]='" + DoCode + "' AND [MH_CODE]='" & HoCode & "'")
                If Not IsNothing(dr) Then
                    If dr.Count > 0 Then
                        rptList.DataSource = DataTableExtensions.CopyToDataTable(dr)
                        rptList.DataBind()
                    Else
                        rptList.DataSource = dr
                        rptList.DataBind()
                        divNoData.Visible = True
                    End If
                End If
            Else
                ' A specific doctor with no hospital code: only DO_CODE is matched.
                Dim dr As DataRow() = dt.Select("[DO_CODE]='" + DoCode + "'")
                If Not IsNothing(dr) Then
                    If dr.Count > 0 Then
                        rptList.DataSource = DataTableExtensions.CopyToDataTable(dr)
                        rptList.DataBind()
                    Else
                        rptList.DataSource = dr
                        rptList.DataBind()
                        divNoData.Visible = True
                    End If
                End If
            End If
        Catch ex As Exception

            _genFun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try

    End Sub


    ''' <summary>
    ''' Re-runs the listing with the current selections of all three combos.
    ''' </summary>
    Protected Sub cmbPatient_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPatient.SelectedIndexChanged
        FillAppointments(cmbPatient.SelectedValue, cmbDoctor.SelectedValue, cmbHospital.SelectedValue)
    End Sub

    ''' <summary>
    ''' DoCode here is not a single code. It is the quoted list built by FillAppointments, such as
    ''' "'D1','D2'", which becomes "[DoCode] IN ('D1','D2')". When Session("CentralHospital") is
    ''' "Y", doctors come from the selected hospital; otherwise active doctors are retrieved. If the
    ''' list matches no doctor, DataSource is not reassigned before DataBind.
    ''' </summary>
    Private Sub FillDoctor(Optional DoCode As String = "")
        Try

            Dim objDoctor As New DoctorBLL
            Dim objCriteria As New Criteria
            objCriteria.Clear()

            If Session("CentralHospital") = "Y" Then
                Dim dt As DataTable = objDoctor.GetMultiHospitalDoctors(objCriteria, cmbHospital.SelectedValue)
                If DoCode.Trim.Length > 0 Then
                    Dim dr As DataRow() = dt.Select("[DoCode] IN (" + DoCode + ")")
                    If dr.Count > 0 Then
                        cmbDoctor.DataSource = DataTableExtensions.CopyToDataTable(dr)
                    End If
                Else
                    cmbDoctor.DataSource = dt
                End If

            Else

                objCriteria.Add("Active", "=", "Y", " ")
                Dim dt As DataTable = objDoctor.RetrieveAsDt(objCriteria, "")
                If DoCode.Trim.Length > 0 Then
                    Dim dr As DataRow() = dt.Select("[DoCode] IN (" + DoCode + ")")
                    If dr.Count > 0 Then
                        cmbDoctor.DataSource = DataTableExtensions.CopyToDataTable(dr)
                    End If
                Else
                    cmbDoctor.DataSource = dt
                End If
            End If


            cmbDoctor.DataTextField = "DocName"
            cmbDoctor.DataValueField = "DoCode"
            cmbDoctor.DataBind()
            ' The "All" entry has the value 0, which FillAppointments treats as "no doctor
            ' filter". Selecting index 0 means every refill starts at "All".
            cmbDoctor.Items.Insert(0, New ListItem("All", 0))
            cmbDoctor.SelectedIndex = 0
        Catch ex As Exception

            _genFun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try

    End Sub

    ''' <summary>
    ''' Handles a doctor change the same way as a patient change: the appointments are reloaded with
    ''' all three selections.
    ''' </summary>
    Protected Sub cmbDoctor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDoctor.SelectedIndexChanged
        FillAppointments(cmbPatient.SelectedValue, cmbDoctor.SelectedValue, cmbHospital.SelectedValue)
    End Sub

    ''' <summary>
    ''' In distributed mode, a hospital change switches Session("HoCode") and validates the stored
    ''' user name and password again against the new hospital. A non-zero PunCode counts as success:
    ''' the session user data is refreshed and settings, patients, doctors and appointments are
    ''' reloaded, in that order. Otherwise the previous hospital is restored in both the session and
    ''' the combo. When the flag is absent or not "Y", the lists are simply refilled.
    ''' </summary>
    Protected Sub cmbHospital_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbHospital.SelectedIndexChanged
        Try

            If Not IsNothing(ViewState("_DistributedDB")) Then

                If ViewState("_DistributedDB") = "Y" Then
                    Dim _oldHospital As String = Session("HoCode")
                    Session("HoCode") = cmbHospital.SelectedValue
                    Dim objPo As New Cylaza.Mediware.CAS.Domain.PortalUserBLL
                    Dim objportalUserInfo As PortalUserDto = objPo.ValidateAndInsertUser(Session("Uname").ToString.Trim, Session("Pwd").ToString.Trim)
                    If Not objportalUserInfo.PunCode = 0 Then

                        Session.Add("PortalUserCode", objportalUserInfo.PunCode)
                        Session.Add("PortalUserCode", objportalUserInfo.PunCode)
                        Session.Add("PortalUserName", objportalUserInfo.UserName)
                        Session.Add("PortalPatient", objportalUserInfo.PatientNo)
                        Session.Add("PortalDispName", objportalUserInfo.DisplayName)
                        Session("Balance") = objportalUserInfo.Balance
                        ' Settings are reloaded after the switch so that
                        ' ViewState("_DistributedDB") reflects the newly selected hospital.
                        LoadSettings()
                        FillPatient()
                        FillDoctor()
                        FillAppointments(cmbPatient.SelectedValue, cmbDoctor.SelectedValue, cmbHospital.SelectedValue)

                    Else
                        Session("HoCode") = _oldHospital
                        cmbHospital.SelectedValue = _oldHospital
                    End If
                Else
                    FillPatient()
                    FillDoctor()
                    FillAppointments(cmbPatient.SelectedValue, cmbDoctor.SelectedValue, cmbHospital.SelectedValue)
                End If

            Else
                FillPatient()
                FillDoctor()
                FillAppointments(cmbPatient.SelectedValue, cmbDoctor.SelectedValue, cmbHospital.SelectedValue)
            End If
        Catch ex As Exception

            _genFun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try

    End Sub

    ''' <summary>
    ''' Fills the appointment detail and confirmation labels for the booking serial in hidbkslno,
    ''' then runs ShowDiv() on the client. Nothing happens when the booking is not among the user's
    ''' own future appointments. Single quotes are doubled inside the WHERE literals, so a serial of
    ''' O'1 becomes 'O''1'.
    ''' </summary>
    Protected Sub btndummy_ServerClick(sender As Object, e As EventArgs) Handles btndummy.ServerClick
        Try
            If Not IsOwnBooking() Then Exit Sub

            Dim dt As DataTable
            Dim dtPat As New DataTable
            Dim objGen As New GenFunction
            Dim sSql As String
            Dim _docname As String
            Dim _docSpec As String
            sSql = ""
            sSql = "WHERE BK_SLNO = '" + hidbkslno.Value.Replace("'", "''") + "' "
            sSql = sSql + " AND MH_CODE='" + cmbHospital.SelectedValue.Replace("'", "''") + "' "
            Dim objAppointMentBll As New AppointmentBLL

            dt = objAppointMentBll.GetAppDtls(sSql)
            Dim _Settings As HospitalSettingsDto
            _Settings = New SettingsBLL().GetHospitalSettings()


            If hidPatientNumber.Value.Trim.Length > 0 Then
                dtPat = New PatientBLL().GetPatientById(hidPatientNumber.Value.Trim, "", "", "", "")

            End If
            If dtPat.Rows.Count > 0 Then

                If Not IsDBNull(dtPat.Rows(0)("PatientPhoto")) Then
                    ' The web image path has its forward slashes turned into backslashes and the
                    ' photo folder appended. For example, "img/site" becomes
                    ' "img\site\PatientPhoto\" followed by the stored file name.
                    imgPhot.Src = _Settings.WebImagePath.Replace("/", "\") + "\" + "PatientPhoto\" & dtPat.Rows(0)("PatientPhoto")
                    imgConfphoto.Src = imgPhot.Src
                End If
            End If
            If Not IsNothing(dt) Then
                If (dt.Rows.Count > 0) Then
                    lblAppPatient.InnerText = dt.Rows(0)("ApBk_PtName")

                    lblConfptname.InnerText = lblAppPatient.InnerText

                    _docSpec = ""
                    _docname = ""
                    ' The doctor name and speciality are looked up in the full doctor table by
                    ' ApBk_DoctorCode. They stay blank if no doctor matches.
                    Dim _doctor = New DoctorBLL().GetDatatable("", "", "", "")
                    Dim Docarr As DataRow() = _doctor.Select("DoCode='" & dt.Rows(0)("ApBk_DoctorCode") & "'")

                    If Not IsNothing(Docarr) Then
                        If (Docarr.Count > 0) Then
                            _docSpec = Docarr(0)("DocSpeciality").ToString()
                            _docname = Docarr(0)("DocName").ToString()
                        End If
                    End If

                    lblAppDoctor.InnerText = _docname
                    lblConfdoc.InnerText = lblAppDoctor.InnerText
                    lblAppSpeciality.InnerText = _docSpec
                    lblConfspeciality.InnerText = _docSpec

                    Dim dtStrtDate As Date
                    ' The date text is parsed with the dd/MM/yyyy pattern only to get the weekday
                    ' name, which is appended after a comma to the stored date text.
                    objGen.ConvertToDate(dt.Rows(0)("ApBk_CAppDate").ToString, dtStrtDate, "dd/MM/yyyy")
                    lblAppDate.InnerText = dt.Rows(0)("ApBk_CAppDate") & "," & dtStrtDate.ToString("dddd")
                    spnConfappDate.InnerText = lblAppDate.InnerText
                    ' In slot mode the label shows the slot start as HH:mm. In any other mode it
                    ' shows the booking's token number instead.
                    If _Settings.AppointmentMode = HospitalSettingsDto.AppointmentModes.SLOT Then
                        lblAppTime.InnerText = CType(dt.Rows(0)("ApBk_AppFrom").ToString(), Date).ToString("HH:mm", System.Globalization.CultureInfo.InvariantCulture)
                        spnConSlottime.InnerText = lblAppTime.InnerText
                    Else
                        lblAppTime.InnerText = dt.Rows(0)("ApBk_AppToken")
                        spnConSlottime.InnerText = lblAppTime.InnerText
                    End If

                End If
            End If

            ' This runs whenever no exception occurs, even if no booking row was found.
            objGen.RunScript(Me, "ShowDiv();", False)
        Catch ex As Exception

            _genFun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try
    End Sub

    ''' <summary>
    ''' Cancels the booking in hidbkslno at the selected hospital by setting the cancel flag and
    ''' remark on the retrieved DTO. If no booking matches, the DTO is Nothing, the first assignment
    ''' throws, and the exception is only logged.
    ''' </summary>
    Protected Sub btndummy1_ServerClick(sender As Object, e As EventArgs) Handles btndummy1.ServerClick
        Try

            Dim objcriteria As New Criteria
            objcriteria.Clear()
            objcriteria.Add("ApBk_SLNO", "=", hidbkslno.Value.Trim, "And")
            objcriteria.Add("ApBk_LocalHospitalCode", "=", cmbHospital.SelectedValue, "")
            Dim dto As AppointmentDto
            dto = New AppointmentBLL().Retrieve(objcriteria).ElementAtOrDefault(0)
            dto.ApBk_AppCancel = "Y"
            dto.ApBk_AppCancelRemark = "Cancelled From Patient Portal "
            dto.UserCode = Session("PortalUser")
            Dim objAppointMentBll As New AppointmentBLL
            ' AndAlso short-circuits, so Cancel is called only after IsOwnBooking succeeds. The
            ' DTO changes above are not persisted unless Cancel runs. On success the list is
            ' reloaded before the confirmation panel is shown.
            Dim _result As Boolean = IsOwnBooking() AndAlso objAppointMentBll.Cancel(dto, "Y")
            If _result = True Then
                FillAppointments(cmbPatient.SelectedValue, cmbDoctor.SelectedValue, cmbHospital.SelectedValue)
                _genFun.RunScript(Me, "ShowConfirmationDiv();", False)
            End If
        Catch ex As Exception

            _genFun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try

    End Sub

    ''' <summary>True when the booking in hidbkslno, at the selected hospital, is one of the user's future appointments,
    ''' and of the patient in hidPatientNumber when it is set.</summary>
    Private Function IsOwnBooking() As Boolean
        ' Uses the same future-appointment query as FillAppointments. A booking dated before
        ' today, or belonging to another portal user, finds no row. Quotes are doubled in both
        ' literals of the filter.
        Dim dt As DataTable = New PortalUserBLL().GetAppointmentHistory(Date.Today, 0, Session("PortalUserCode"), hidPatientNumber.Value.Trim, True)
        Return dt.Select("[BK_SLNO]='" + hidbkslno.Value.Trim.Replace("'", "''") + "' AND [MH_CODE]='" + cmbHospital.SelectedValue.Replace("'", "''") + "'").Count > 0
    End Function
End Class
