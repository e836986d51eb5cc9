Partial Public Class PPortal_FutureAppointments

    '''<summary>
    '''ScriptManager1 control.
    '''</summary>
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager

    '''<summary>
    '''UpdateProgress1 control.
    '''</summary>
    Protected WithEvents UpdateProgress1 As Global.System.Web.UI.UpdateProgress

    '''<summary>
    '''cmbPatient control.
    '''</summary>
    Protected WithEvents cmbPatient As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''cmbDoctor control.
    '''</summary>
    Protected WithEvents cmbDoctor As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''cmbHospital control.
    '''</summary>
    Protected WithEvents cmbHospital As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''divHospital control.
    '''</summary>
    Protected WithEvents divHospital As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''hidbkslno control.
    '''</summary>
    Protected WithEvents hidbkslno As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidsessioncode control.
    '''</summary>
    Protected WithEvents hidsessioncode As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidToken control.
    '''</summary>
    Protected WithEvents hidToken As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidPatientNumber control.
    '''</summary>
    Protected WithEvents hidPatientNumber As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''divNoData control.
    '''</summary>
    Protected WithEvents divNoData As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''rptList control.
    '''</summary>
    Protected WithEvents rptList As Global.System.Web.UI.WebControls.Repeater

    '''<summary>
    '''imgPhot control.
    '''</summary>
    Protected WithEvents imgPhot As Global.System.Web.UI.HtmlControls.HtmlImage

    '''<summary>
    '''lblAppPatient control.
    '''</summary>
    Protected WithEvents lblAppPatient As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblAppDoctor control.
    '''</summary>
    Protected WithEvents lblAppDoctor As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblAppSpeciality control.
    '''</summary>
    Protected WithEvents lblAppSpeciality As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblAppDate control.
    '''</summary>
    Protected WithEvents lblAppDate As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblAppTime control.
    '''</summary>
    Protected WithEvents lblAppTime As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''imgConfphoto control.
    '''</summary>
    Protected WithEvents imgConfphoto As Global.System.Web.UI.HtmlControls.HtmlImage

    '''<summary>
    '''lblConfptname control.
    '''</summary>
    Protected WithEvents lblConfptname As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblConfdoc control.
    '''</summary>
    Protected WithEvents lblConfdoc As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblConfspeciality control.
    '''</summary>
    Protected WithEvents lblConfspeciality As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''spnConfappDate control.
    '''</summary>
    Protected WithEvents spnConfappDate As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''spnConSlottime control.
    '''</summary>
    Protected WithEvents spnConSlottime As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''btndummy control.
    '''</summary>
    Protected WithEvents btndummy As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btndummy1 control.
    '''</summary>
    Protected WithEvents btndummy1 As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''UpdatePanel1 control.
    '''</summary>
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''frmFutureAppointments control.
    '''</summary>
    Protected WithEvents frmFutureAppointments As Global.System.Web.UI.HtmlControls.HtmlForm

End Class
