Namespace Cylaza.Mediware.CAS.Domain
    Public Class HospitalBLL
    End Class

    Public Class EclaimResubmissionBLL
    End Class
End Namespace
