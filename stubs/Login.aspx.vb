Imports System.Web.UI

' Stand-in for the hospital system's sign-in, which is not part of this project. It sets the
' session values that the housekeeping page reads, UserCode and HoCode, with no password, and
' goes to the page. Served at ~/Login.aspx (the build copies Login.aspx into the web root).
Public Class LoginStandIn
    Inherits Page

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        If Request.HttpMethod = "POST" AndAlso Request.Form("UserCode") <> "" Then
            Session("UserCode") = Request.Form("UserCode")
            Session("HoCode") = Request.Form("HoCode")
            Response.Redirect("~/HK/HouseKeepingHome.aspx")
        End If
    End Sub
End Class
