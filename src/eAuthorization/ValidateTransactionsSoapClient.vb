' Client for the e-claim post office's ValidateTransactions web service (SOAP 1.1,
' document/literal, namespace http://tempuri.org/), as a service reference would generate it.
' The endpoint (basicHttpBinding) is configured in web.config under the name passed to New.

Namespace eAuthorization

    <System.ServiceModel.ServiceContractAttribute([Namespace]:="http://tempuri.org/", ConfigurationName:="eAuthorization.ValidateTransactionsSoap")>
    Public Interface ValidateTransactionsSoap

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UploadTransaction", ReplyAction:="*")>
        <System.ServiceModel.XmlSerializerFormatAttribute(Style:=System.ServiceModel.OperationFormatStyle.Document, Use:=System.ServiceModel.OperationFormatUse.Literal)>
        Function UploadTransaction(ByVal login As String, ByVal pwd As String, ByVal fileContent As Byte(), ByVal fileName As String, ByRef errorMessage As String, ByRef errorReport As Byte()) As Integer

    End Interface

    Public Class ValidateTransactionsSoapClient
        Inherits System.ServiceModel.ClientBase(Of ValidateTransactionsSoap)
        Implements ValidateTransactionsSoap

        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub

        Public Function UploadTransaction(ByVal login As String, ByVal pwd As String, ByVal fileContent As Byte(), ByVal fileName As String, ByRef errorMessage As String, ByRef errorReport As Byte()) As Integer Implements ValidateTransactionsSoap.UploadTransaction
            Return MyBase.Channel.UploadTransaction(login, pwd, fileContent, fileName, errorMessage, errorReport)
        End Function

    End Class

End Namespace
