' Declares the WCF contract a client uses to call two remote operations: one maps an integer to a
' string, and the other sends a notification object and receives one back.
Option Strict On
Option Explicit On

Imports System


Namespace ServiceSMS
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    <System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServiceSMS.IServiceSMS")>  _
    Public Interface IServiceSMS
        
        ''' <summary>
        ''' Each operation's Action and ReplyAction must match the service's SOAP actions, or calls
        ''' are not dispatched.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceSMS/GetData", ReplyAction:="http://tempuri.org/IServiceSMS/GetDataResponse")>  _
        Function GetData(ByVal value As Integer) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceSMS/Send", ReplyAction:="http://tempuri.org/IServiceSMS/SendResponse")>  _
        Function Send(ByVal kundenNoti As KundenNotifizierung) As KundenNotifizierung
    End Interface

End Namespace
