Imports Cylaza.Mediware.CAS.Core

Namespace Cylaza.Mediware.CAS.Domain
    Public Class HospitalBLL
        ''' <summary>This installation's own hospital.</summary>
        Public Function Retrieve(ByVal objCriteria As Criteria) As List(Of HospitalDto)
            ' Rows are ordered by HO_Code. The sign-in handler takes element 0 as the session's
            ' HoCode, which is the lowest code.
            Return (From dr As DataRow In GetTable("SELECT HO_Code FROM Hospital", objCriteria, " ORDER BY HO_Code").Rows
                    Select New HospitalDto With {.HospitalCode = dr("HO_Code")}).ToList()
        End Function
    End Class

    Public Class MultiHospitalBLL
        ''' <summary>The group's hospitals that match.</summary>
        Public Function RetrieveAsDt(ByVal objCriteria As Criteria) As DataTable
            ' Quoted aliases keep the DataTable column names in this case instead of the lower
            ' case that PostgreSQL gives unquoted names.
            Return GetTable("SELECT MH_Code AS ""MH_Code"", MH_Name AS ""MultiHospitalName"" FROM MultiHospital", objCriteria, " ORDER BY MH_Name")
        End Function
    End Class
End Namespace
