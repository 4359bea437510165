' Stand-in for the hospital system's shared dictionary lookup service, which is not part of this
' code. Served as ~/Dictionary.axd (registered in src/Web.config), it returns, as JSON, the code and
' name (and for components the expiry days) of the masters in db/schema.sql whose name contains the
' text typed so far: ?list=component|type|rack|technician&text=... stubs/dictionary.js shows them.
Imports System.Web
Imports System.Web.Script.Serialization
Imports Cylaza.Sysatro.CAS.Core

Public Class DictionaryStub
    Implements IHttpHandler

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim sql As String
        Select Case context.Request("list")
            Case "component"
                sql = "SELECT bcm_code AS code, bcm_name AS name, bcm_expirydays AS days FROM bb_component"
            Case "type"
                sql = "SELECT brt_code AS code, brt_name AS name, NULL AS days FROM bb_rbc_type"
            Case "rack"
                sql = "SELECT brk_code AS code, brk_name AS name, NULL AS days FROM bb_rack"
            Case "technician"
                sql = "SELECT lt_code AS code, ltc_desc AS name, NULL AS days FROM bb_lab_technician"
            Case Else
                context.Response.StatusCode = 400
                Return
        End Select
        Dim rows As DataTable = Database.Query("SELECT * FROM (" & sql & ") list WHERE strpos(lower(name), lower(@text)) > 0 ORDER BY name",
                                      Database.Param("text", If(context.Request("text"), "")))
        context.Response.ContentType = "application/json"
        context.Response.Write(New JavaScriptSerializer().Serialize(rows.Rows.Cast(Of DataRow).Select(
            Function(r) New With {.Code = r("code"), .Name = r("name"), .Days = If(IsDBNull(r("days")), Nothing, r("days"))})))
    End Sub
End Class
