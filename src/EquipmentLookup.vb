''' <summary>
''' The page's equipment lookup: the equipment whose name holds the typed text (term), as JSON
''' [{"code", "name", "type"}], for the Equipments box in JSFormTemplate.js.
''' </summary>
Public Class Theatre_EquipmentLookup
    Implements IHttpHandler

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim equipments = (New TheaterBLL).GetEquipmentsByName(context.Request("term")).Rows.Cast(Of DataRow).
            Select(Function(row) New With {.code = row("EQ_CODE"), .name = row("EQ_NAME"), .type = row("EQ_TYPE")})
        context.Response.ContentType = "application/json"
        context.Response.Write(New Script.Serialization.JavaScriptSerializer().Serialize(equipments.ToList()))
    End Sub

End Class
