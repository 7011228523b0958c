''' <summary>A button of the tool bar: it opens ButtonUrl in the page's frame, as its menu item does.</summary>
Public Class ToolBarButton
    Public Property ButtonCaption As String
    Public Property ButtonUrl As String
    Public Property ButtonId As String
    Public Property ButtonTooltip As String
End Class

Namespace ASP

    ''' <summary>~/UIComponents/Alerts.ascx: every PingInterval minutes the browser asks the page whether the session
    ''' still holds, and goes to the error page when it does not.</summary>
    Public Class uicomponents_alerts_ascx
        Inherits UserControl

        Public Property CurrentModule As String
        Public Property PingInterval As Integer

        Protected Overrides Sub OnInit(ByVal e As EventArgs)
            If Request.QueryString("AlertPing") IsNot Nothing Then
                Response.Write(If(Len(Session("UserCode")) > 0, "Y", "N"))
                Response.End()
            End If
            MyBase.OnInit(e)
        End Sub

        Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
            If PingInterval <= 0 Then Return
            writer.Write("<script type='text/javascript'>setInterval(function () { $.get(location.pathname + '?AlertPing=1&Module=" & CurrentModule &
                         "', function (r) { if (r != 'Y') location.href = 'ErrorForm.aspx?Message=Session Expired.'; }); }, " & PingInterval * 60000 & ");</script>")
        End Sub
    End Class

    ''' <summary>~/UIComponents/ToolBar.ascx: the tool buttons as links, with their captions when ShowCaption, hidden
    ''' until the bar is hovered when Autohide.</summary>
    Public Class uicomponents_toolbar_ascx
        Inherits UserControl

        Public Property Autohide As Boolean
        Public Property ShowCaption As Boolean
        Public Property ToolButtonList As New List(Of ToolBarButton)

        Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
            If Autohide Then
                writer.Write("<style>#" & ClientID & " a{display:none}#" & ClientID & ":hover a{display:inline}</style>")
            End If
            writer.Write("<div id='" & ClientID & "' class='ToolBar'>Tools ")
            For Each Button In ToolButtonList
                writer.Write("<a href='#' id='tb" & Button.ButtonId & "' class='SMenu' data-url='" & HttpUtility.HtmlAttributeEncode(Button.ButtonUrl) &
                             "' title='" & HttpUtility.HtmlAttributeEncode(Button.ButtonTooltip) & "'>" & If(ShowCaption, HttpUtility.HtmlEncode(Button.ButtonCaption), "&#9679;") & "</a> ")
            Next
            writer.Write("</div>")
        End Sub
    End Class

End Namespace
