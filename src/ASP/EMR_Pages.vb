Namespace ASP

    ''' <summary>~/EMR/DoctorHome.aspx, the start page: the doctor home master with no content of its own.</summary>
    Public Class emr_doctorhome_aspx
        Inherits Page
        Implements IRequiresSessionState

        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            MasterPageFile = "~/EMR/DoctorHome.master"
        End Sub
    End Class

    ''' <summary>~/EMR/ErrorForm.aspx: shows the Message it is given.</summary>
    Public Class emr_errorform_aspx
        Inherits Page

        Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
            writer.Write("<!DOCTYPE html>" & vbCrLf & "<html><head><title>EMR</title></head><body><p class='Error'>" &
                         HttpUtility.HtmlEncode(Request("Message")) & "</p></body></html>")
        End Sub
    End Class

End Namespace
