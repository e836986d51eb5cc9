Imports Cylaza.Mediware.CAS.Core

Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Reads and cancels AppointmentBooking rows through the GetTable and Execute helpers. A dto
    ''' from Retrieve carries the serial and hospital code pair that the UPDATE in Cancel matches
    ''' on.
    ''' </summary>
    Public Class AppointmentBLL

        ''' <summary>The bookings that strWhere selects; it may name BK_SLNO and MH_CODE.</summary>
        Public Function GetAppDtls(ByVal strWhere As String) As DataTable
            ' The subquery renames ApBk_SLNO and ApBk_LocalHospitalCode to BK_SLNO and MH_CODE.
            ' The caller's strWhere is appended after alias b as the tail, so it can filter on
            ' those names, and it is the only filter.
            Return GetTable("SELECT ApBk_PtName AS ""ApBk_PtName"", ApBk_DoctorCode AS ""ApBk_DoctorCode"", to_char(ApBk_AppDate, 'DD/MM/YYYY') AS ""ApBk_CAppDate"", " &
                            "ApBk_AppFrom AS ""ApBk_AppFrom"", ApBk_AppToken AS ""ApBk_AppToken"" " &
                            "FROM (SELECT *, ApBk_SLNO AS BK_SLNO, ApBk_LocalHospitalCode AS MH_CODE FROM AppointmentBooking) b ", Nothing, strWhere)
        End Function

        Public Function Retrieve(ByVal objCriteria As Criteria) As List(Of AppointmentDto)
            ' The criteria's WHERE clause follows the table name directly. Remark and cancel user
            ' go through ToString, so a null there becomes an empty string.
            Return (From dr As DataRow In GetTable("SELECT ApBk_SLNO, ApBk_LocalHospitalCode, ApBk_AppCancel, ApBk_AppCancelRemark, ApBk_AppCancelUser FROM AppointmentBooking", objCriteria, "").Rows
                    Select New AppointmentDto With {.ApBk_SLNO = dr("ApBk_SLNO"), .ApBk_LocalHospitalCode = dr("ApBk_LocalHospitalCode"), .ApBk_AppCancel = dr("ApBk_AppCancel"),
                                                    .ApBk_AppCancelRemark = dr("ApBk_AppCancelRemark").ToString(), .UserCode = dr("ApBk_AppCancelUser").ToString()}).ToList()
        End Function

        ''' <summary>Writes the dto's cancel flag, remark and user onto its booking; True when it did.
        ''' strFromPortal is "Y" for a cancel made in the patient portal.</summary>
        Public Function Cancel(ByVal objDto As AppointmentDto, ByVal strFromPortal As String) As Boolean
            ' Matches on both serial and hospital code, because one serial can exist at two
            ' hospitals. strFromPortal does not enter the statement. A key with no row updates 0
            ' rows and gives False.
            Return Execute("UPDATE AppointmentBooking SET ApBk_AppCancel = @cancel, ApBk_AppCancelRemark = @remark, ApBk_AppCancelUser = @user " &
                           "WHERE ApBk_SLNO = @slno AND ApBk_LocalHospitalCode = @ho", "@cancel", objDto.ApBk_AppCancel, "@remark", objDto.ApBk_AppCancelRemark,
                           "@user", objDto.UserCode, "@slno", objDto.ApBk_SLNO, "@ho", objDto.ApBk_LocalHospitalCode) > 0
        End Function

    End Class
End Namespace
