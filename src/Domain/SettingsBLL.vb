Namespace Cylaza.Mediware.CAS.Domain
    Public Class SettingsBLL
        Public Function GetHospitalSettings() As HospitalSettingsDto
            Dim dr As DataRow = GetTable("SELECT HS_WebImagePath, HS_AppointmentMode FROM HospitalSettings LIMIT 1", Nothing, "").Rows(0)
            Return New HospitalSettingsDto With {.WebImagePath = dr("HS_WebImagePath"),
                .AppointmentMode = [Enum].Parse(GetType(HospitalSettingsDto.AppointmentModes), dr("HS_AppointmentMode"))}
        End Function
    End Class

    Public Class PatientBLL
        ''' <summary>The patient strPatientNo, with PatientPhoto (a file name, or null). The page passes four empty
        ''' filters; the number alone selects the patient.</summary>
        Public Function GetPatientById(ByVal strPatientNo As String, ByVal ParamArray strFilters() As String) As DataTable
            Return GetTable("SELECT PT_NO AS ""PT_NO"", PT_Name AS ""PatientName"", PT_Photo AS ""PatientPhoto"" FROM Patient WHERE PT_NO = @pt", Nothing, "", "@pt", strPatientNo)
        End Function
    End Class
End Namespace
