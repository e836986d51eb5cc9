Namespace Cylaza.Mediware.CAS.Domain

    Public Class PortalUserDto
        ''' <summary>
        ''' Stays 0 when ValidateAndInsertUser finds no match, and the sign-in handler reads 0 as a
        ''' failed sign-in.
        ''' </summary>
        Public Property PunCode As Integer
        Public Property UserName As String
        Public Property PatientNo As String
        Public Property DisplayName As String
        Public Property Balance As Decimal
    End Class

    Public Class HospitalDto
        Public Property HospitalCode As String
    End Class

    ''' <summary>
    ''' Retrieve fills the key pair ApBk_SLNO and ApBk_LocalHospitalCode, and Cancel matches on it.
    ''' </summary>
    Public Class AppointmentDto
        Public Property ApBk_SLNO As String
        Public Property ApBk_LocalHospitalCode As String
        Public Property ApBk_AppCancel As String
        Public Property ApBk_AppCancelRemark As String
        ''' <summary>The user who cancels.</summary>
        Public Property UserCode As String
    End Class

    Public Class HospitalSettingsDto
        ''' <summary>
        ''' SettingsBLL parses HS_AppointmentMode into this by name, so the stored text must be SLOT
        ''' or TOKEN in exactly this case.
        ''' </summary>
        Public Enum AppointmentModes
            SLOT
            TOKEN
        End Enum

        Public Property WebImagePath As String
        Public Property AppointmentMode As AppointmentModes
    End Class

End Namespace
