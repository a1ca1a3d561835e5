' Creates a new instance of the page class on each call and returns it typed only as Object.
Option Strict On
Option Explicit On


Namespace __ASP
Friend Class FastObjectFactory_app_web_proceduredetailsviewtoapprove_aspx_9c164dc4
    ''' <summary>
    ''' The private constructor blocks instances, so only the shared method is used.
    ''' </summary>
    Private Sub New()
    End Sub

    Public Shared Function Create_ASP_insurance_proceduredetailsviewtoapprove_aspx() As Object
        Return New Global.ASP.insurance_proceduredetailsviewtoapprove_aspx()
    End Function
End Class
End Namespace
