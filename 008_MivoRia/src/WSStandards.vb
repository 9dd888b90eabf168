Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WSStandards

    ''' <summary>SOAP client of the standards download service (StandardsDownload.asmx).</summary>
    <WebServiceBinding(Name:="StandardsDownloadSoap", [Namespace]:=StandardsDownload.ServiceNamespace)>
    Public Class StandardsDownload
        Inherits SoapHttpClientProtocol
        ''' <summary>
        ''' This namespace has to match the service's. It is used for the binding, the SOAP action
        ''' (namespace plus method name) and the request and response elements.
        ''' </summary>
        Public Const ServiceNamespace As String = "http://tempuri.org/"

        Public Sub New()
            ' The address comes from the application setting, so the host's config can point the
            ' client at another service without a rebuild.
            Me.Url = My.Settings.MivoRia_WSStandards_StandardsDownload
        End Sub

        ''' <summary>Every state the service offers, with its last update and download size.</summary>
        <SoapDocumentMethod(ServiceNamespace & "AvailableStandards", RequestNamespace:=ServiceNamespace, ResponseNamespace:=ServiceNamespace)>
        Public Function AvailableStandards() As TTStandardInfo()
            ' Invoke returns the method's output values as an array; element 0 is the return
            ' value, cast here to the array of TTStandardInfo.
            Return CType(Me.Invoke("AvailableStandards", New Object() {})(0), TTStandardInfo())
        End Function

        ''' <summary>The address of the state's standards zip.</summary>
        <SoapDocumentMethod(ServiceNamespace & "DownloadPath", RequestNamespace:=ServiceNamespace, ResponseNamespace:=ServiceNamespace)>
        Public Function DownloadPath(ByVal stateCode As String) As String
            ' The state code is sent as the only parameter, and element 0 of Invoke's result is
            ' the returned address.
            Return CStr(Me.Invoke("DownloadPath", New Object() {stateCode})(0))
        End Function
    End Class

    ''' <summary>
    ''' With XmlType in the service namespace, the serializer matches the response's elements when
    ''' it fills these properties.
    ''' </summary>
    <XmlType([Namespace]:=StandardsDownload.ServiceNamespace)>
    Public Class TTStandardInfo
        Public Property StateCode As String
        Public Property UpdateDate As Date
        Public Property Length As Long
    End Class

End Namespace
