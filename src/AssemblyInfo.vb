''' <summary>What the header and the footer show of the product.</summary>
Public Class AssemblyInfo
    ''' <summary>The product logo's file name under /Img/ (a blank placeholder image).</summary>
    Public Shared Function GetProductLogo() As String
        Return "ProductLogo.png"
    End Function

    Public Shared Function GetApplicationFooterNote() As String
        Return "Hospital EMR - Doctor Home"
    End Function
End Class
