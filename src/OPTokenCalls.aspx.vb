' Code-behind page that, on first load only, reads the "QMSTokenGenerateType" configuration value
' and writes it into a hidden input so it is rendered with the page; postbacks skip the lookup.
Imports System.Data
Imports System.Web
Imports Cylaza.Sysatro.CAS.Domain
Imports System.Web.Script.Serialization

Public Class TV_OPTokenCalls
    Inherits System.Web.UI.Page
    Protected WithEvents titName As System.Web.UI.HtmlControls.HtmlTitle
    Protected WithEvents ScriptMgr1 As System.Web.UI.ScriptManager
    Protected WithEvents hdnTokengenType As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents TokenSelect As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents UpdPnl1 As System.Web.UI.UpdatePanel
    Protected WithEvents form1 As System.Web.UI.HtmlControls.HtmlForm
    Dim _genFun As New GenFunction
    Dim _dt As New System.Data.DataTable
    Dim _TVDisplayBll As New TVDisplaySystemBLL
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' On postbacks the hidden input keeps whatever value the form posted back, so the
        ' configuration is not read again.
        If Not IsPostBack Then
            Try
                Dim strTokengenType As String = _genFun.GetConfiguration("QMSTokenGenerateType")
                hdnTokengenType.Value = strTokengenType
            Catch ex As Exception
                ' A failed lookup is logged with the method name and requested URL and then
                ' swallowed, so the page still renders without the value being set.
                _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            End Try
        End If
    End Sub
End Class
