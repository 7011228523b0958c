' Stand-in for the hospital's sign-in, which is outside this code: ~/SignIn.aspx puts the values of its query string
' into Session, as the real sign-in would after checking the user, and goes to the doctor home. It checks nothing.

Namespace ASP
    Public Class signin_aspx
        Inherits System.Web.UI.Page
        Implements IRequiresSessionState

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            For Each Key In {"UserCode", "UserName", "UserRealName", "Designation", "HoCode", "DoCode", "OutletCode"}
                Session(Key) = If(Request.QueryString(Key), "")
            Next
            Response.Redirect("~/EMR/DoctorHome.aspx")
        End Sub
    End Class
End Namespace
