''' <summary>A browser's session on the site that ../run starts: it signs in through the stand-in, follows
''' redirects, keeps the session cookie and posts back as the page's own script does.</summary>
Public Class Site
    Public Const Root As String = "http://127.0.0.1:8089"
    Private ReadOnly Cookies As New CookieContainer
    Public Property Html As String
    Public Property Url As String

    ''' <summary>Signs in through stubs/SignIn.vb with the given Session values and returns the doctor home.</summary>
    Public Shared Function SignIn(ByVal UserCode As String, ByVal HoCode As String, ByVal DoCode As String) As Site
        Dim Browser As New Site
        Browser.Open("/SignIn.aspx?UserCode=" & UserCode & "&UserName=" & UserCode.ToLower() & "&UserRealName=ANITA%20MENON" &
                     "&Designation=CONSULTANT&HoCode=" & HoCode & "&DoCode=" & DoCode & "&OutletCode=OU1")
        Return Browser
    End Function

    Public Function Open(ByVal Path As String, Optional ByVal Form As String = Nothing) As String
        Dim Request = CType(WebRequest.Create(Root & Path), HttpWebRequest)
        Request.CookieContainer = Cookies
        If Form IsNot Nothing Then
            Request.Method = "POST"
            Request.ContentType = "application/x-www-form-urlencoded"
            Using Writer As New IO.StreamWriter(Request.GetRequestStream())
                Writer.Write(Form)
            End Using
        End If
        Using Response = Request.GetResponse(), Reader As New IO.StreamReader(Response.GetResponseStream())
            Url = Response.ResponseUri.ToString()
            Html = Reader.ReadToEnd()
        End Using
        Return Html
    End Function

    ''' <summary>Posts the page's form back with Target (a control's UniqueID) as __EVENTTARGET: its hidden fields
    ''' as they are, but those named in Fields (by id), set to their values.</summary>
    Public Function PostBack(ByVal Target As String, ParamArray Fields() As String) As String
        Dim Values As New Dictionary(Of String, String)
        For Each Input As Match In Regex.Matches(Html, "<input[^>]*type=""hidden""[^>]*>")
            Dim Name = Regex.Match(Input.Value, "name=""([^""]*)""").Groups(1).Value
            If Name <> "" Then Values(Name) = WebUtility.HtmlDecode(Regex.Match(Input.Value, "value=""([^""]*)""").Groups(1).Value)
        Next
        Values("__EVENTTARGET") = Target
        For i = 0 To Fields.Length - 1 Step 2
            Values("ctl00$" & Fields(i)) = Fields(i + 1)
        Next
        Return Open("/EMR/DoctorHome.aspx", String.Join("&", Values.Select(Function(v) v.Key & "=" & Uri.EscapeDataString(v.Value))))
    End Function

    ''' <summary>The value of the hidden field with the id.</summary>
    Public Function Field(ByVal Id As String) As String
        Return Regex.Match(Html, "id=""" & Id & """ type=""hidden"" value=""([^""]*)""").Groups(1).Value
    End Function

    ''' <summary>Runs SQL on the site's database (to set the hospital up as central, say).</summary>
    Public Shared Sub Sql(ByVal Command As String)
        Using Conn As New Npgsql.NpgsqlConnection(Configuration.ConfigurationManager.ConnectionStrings("EMR").ConnectionString),
              Cmd As New Npgsql.NpgsqlCommand(Command, Conn)
            Conn.Open()
            Cmd.ExecuteNonQuery()
        End Using
    End Sub
End Class
