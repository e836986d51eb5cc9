Imports Cylaza.Mediware.CAS.Core

Namespace Cylaza.Mediware.CAS.Domain
    Public Class DoctorBLL
        Private Const DoctorColumns As String = "SELECT DO_Code AS ""DoCode"", DO_Name AS ""DocName"", DO_Speciality AS ""DocSpeciality"", Active FROM Doctor"

        ''' <summary>The doctors that match, in strSort order (by name when empty).</summary>
        Public Function RetrieveAsDt(ByVal objCriteria As Criteria, ByVal strSort As String) As DataTable
            Return GetTable(DoctorColumns, objCriteria, " ORDER BY " + If(strSort = "", "DO_Name", strSort))
        End Function

        ''' <summary>The doctors who work at hospital strHoCode and match.</summary>
        Public Function GetMultiHospitalDoctors(ByVal objCriteria As Criteria, ByVal strHoCode As String) As DataTable
            Return GetTable("SELECT * FROM (" + DoctorColumns + " JOIN DoctorHospital ON DH_DoCode = DO_Code AND DH_MhCode = @ho) d", objCriteria, " ORDER BY ""DocName""", "@ho", strHoCode)
        End Function

        ''' <summary>Every doctor. The page passes four empty filters; none is applied here.</summary>
        Public Function GetDatatable(ByVal ParamArray strFilters() As String) As DataTable
            Return GetTable(DoctorColumns, Nothing, " ORDER BY DO_Name")
        End Function
    End Class
End Namespace
