Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>Whether e-authorization applies: each flag "Y" or "N", for the clinic, the insurer and the TPA.</summary>
    Public Class InsEAuthorsation
        Public Property ClinicFlag As String = "N"
        Public Property InsuranceFlag As String = "N"
        Public Property TPAFlag As String = "N"
    End Class

    ''' <summary>The hospital's FTP store of patient documents and the web address it is served from.</summary>
    Public Class HospitalSettingsDto
        Public Property FtpImagePath As String
        Public Property FtpUserName As String
        Public Property FtpPassword As String
        Public Property WebImagePath As String
    End Class

    ''' <summary>The hospital's sender identities on the e-claim post office.</summary>
    Public Class HospitalDto
        Public Property HospitalSenderID As String
        Public Property HospitalPhSenderID As String
    End Class

    ''' <summary>An out-patient visit, with the e-authorization sent for it.</summary>
    Public Class OpConsultDto
        Public Property VisitSlNo As String
        Public Property PatientNo As String
        Public Property DoctorCode As String
        Public Property UserCode As String
        Public Property VisitDate As Date
        Public Property eAuthID As String
        Public Property eAuthFileName As String
    End Class

    ''' <summary>One mail or SMS waiting in the send queue; EmailSend and SmsFlag stay "N" until it is sent.</summary>
    Public Class SendMailsSmsDetails
        Public Property EmailTo As String
        Public Property EmailCc As String
        Public Property EmailBcc As String
        Public Property EmailFrom As String
        Public Property EmailSubject As String
        Public Property EmailBody As String
        Public Property EmailSend As String
        Public Property Attachement As String
        Public Property MobileNo As String
        Public Property Message As String
        Public Property Remarks As String
        Public Property SendDate As Date
        Public Property SmsFlag As String
        Public Property CreatedDate As Date
    End Class

    Public Class CeedDto
    End Class
End Namespace
