' Stand-in for the maker's notification service ServiceSMS, which can't be had. Run as
' "mono ServiceSMS.exe ADDRESS OUTBOX": it answers Send at ADDRESS (https, BasicHttpBinding in
' Transport mode, as the program's client asks) and writes each mail as one file into OUTBOX.

<DataContract([Namespace]:="http://schemas.datacontract.org/2004/07/IntraSell_Net_WebExt")>
Public Class KundenNotifizierung
    <DataMember> Public Property EmailAdresseAbsender As String
    <DataMember> Public Property EmailAdresseEmpfaenger As String
    <DataMember> Public Property EmailBetreff As String
    <DataMember> Public Property Nachricht As String
    <DataMember> Public Property SendEmail As Boolean
    <DataMember> Public Property SendEmailOK As Boolean
End Class

<ServiceContract>
Public Interface IServiceSMS
    <OperationContract>
    Function Send(kundenNoti As KundenNotifizierung) As KundenNotifizierung
End Interface

<ServiceBehavior(InstanceContextMode:=InstanceContextMode.Single, ConcurrencyMode:=ConcurrencyMode.Single)>
Public Class ServiceSMS
    Implements IServiceSMS

    Private ReadOnly outbox As String
    Private count As Integer

    Public Sub New(outbox As String)
        Me.outbox = outbox
    End Sub

    ''' <summary>A mail with a recipient lands in the outbox; SendEmailOK tells whether it did.</summary>
    Public Function Send(kundenNoti As KundenNotifizierung) As KundenNotifizierung Implements IServiceSMS.Send
        If kundenNoti.SendEmail Then
            kundenNoti.SendEmailOK = Not String.IsNullOrEmpty(kundenNoti.EmailAdresseEmpfaenger)
            If kundenNoti.SendEmailOK Then
                count += 1
                System.IO.File.WriteAllText(System.IO.Path.Combine(outbox, Date.Now.ToString("yyyyMMddHHmmssfff") & "-" & count.ToString("D6") & ".eml"),
                    "From: " & kundenNoti.EmailAdresseAbsender & vbCrLf & "To: " & kundenNoti.EmailAdresseEmpfaenger & vbCrLf &
                    "Subject: " & kundenNoti.EmailBetreff & vbCrLf & vbCrLf & kundenNoti.Nachricht)
            End If
        End If
        Return kundenNoti
    End Function

    Public Shared Sub Main(args As String())
        Dim binding As New BasicHttpBinding(BasicHttpSecurityMode.Transport)
        Dim host As New ServiceHost(New ServiceSMS(args(1)))
        host.AddServiceEndpoint(GetType(IServiceSMS), binding, args(0))
        host.Open()
        Console.WriteLine("ServiceSMS listening on " & args(0))
        System.Threading.Thread.Sleep(System.Threading.Timeout.Infinite)
    End Sub
End Class
