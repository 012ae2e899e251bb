' Declares the WCF contract a client uses to fetch a license, as a string, from a serial and an
' API key. The operation is offered once as a blocking call and once as a call that returns a
' Task.
Option Strict On
Option Explicit On

Imports System
Imports System.ServiceModel
Namespace ServicioSaint
    
    ''' <summary>
    ''' ConfigurationName ties this contract to the endpoint entries in the client configuration.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServicioSaint.IService")>  _
    Public Interface IService
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService/GetLicenseBySerial", ReplyAction:="http://tempuri.org/IService/GetLicenseBySerialResponse")>  _
        Function GetLicenseBySerial(ByVal serial As String, ByVal apikey As String) As String
        
        ''' <summary>
        ''' This method shares Action and ReplyAction with the blocking method, so WCF treats this
        ''' Task form as the same operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService/GetLicenseBySerial", ReplyAction:="http://tempuri.org/IService/GetLicenseBySerialResponse")>  _
        Function GetLicenseBySerialAsync(ByVal serial As String, ByVal apikey As String) As System.Threading.Tasks.Task(Of String)
    End Interface
End Namespace
