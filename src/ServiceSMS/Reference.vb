' Declares the data contract and the client used to call the ServiceSMS web service.
' KundenNotifizierung carries one notification request: addresses, subject, text and which
' channels to use, and in the reply, whether each channel succeeded. Each property setter stores a
' value and raises PropertyChanged only when the value differs. ServiceSMSClient derives from
' WCF's ClientBase and forwards Send and GetData to its channel, so a request is serialized and
' sent, and a new instance is deserialized from the reply.
Option Strict On
Option Explicit On


Namespace ServiceSMS
    
    ''' <summary>
    ''' The DataContract name and namespace must match the service's contract, or the service cannot
    ''' map the incoming members to this type. Serializable with OptionalField lets binary
    ''' serialization read streams that lack a field, leaving that field at its default.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/IntraSell_Net_WebExt", Name:="KundenNotifizierung")>  _
    Public Class KundenNotifizierung
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds members received from the service that this class does not declare, so they
        ''' survive a round trip. NonSerialized keeps it out of binary serialization, while the data
        ''' contract serializer handles it through IExtensibleDataObject.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField marks each field as possibly absent in a serialized stream. A missing
        ''' string stays Nothing and a missing Boolean stays False.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DebugTextField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EmailAdresseAbsenderField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EmailAdresseEmpfaengerField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EmailBetreffField As String
        
        ''' <summary>
        ''' Both mobile number fields serve SMS delivery. The mail functions in ModuleMails never
        ''' set them, so they travel as Nothing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MobileNummerAbsenderField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MobileNummerEmpfaengerField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NachrichtField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SendEmailField As Boolean
        
        ''' <summary>
        ''' SendEmailOK and SendSMSOK are outcome flags. Callers read them from the object Send
        ''' returns, not from the one they passed in.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SendEmailOKField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SendSMSField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SendSMSOKField As Boolean
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DebugText() As String
            Get
                Return Me.DebugTextField
            End Get
            Set
                ' String setters compare by reference. Assigning an equal string held in a
                ' different instance still raises PropertyChanged, while assigning the very same
                ' instance does not.
                If (Object.ReferenceEquals(Me.DebugTextField, value) <> true) Then
                    Me.DebugTextField = value
                    Me.RaisePropertyChanged("DebugText")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property EmailAdresseAbsender() As String
            Get
                Return Me.EmailAdresseAbsenderField
            End Get
            Set
                If (Object.ReferenceEquals(Me.EmailAdresseAbsenderField, value) <> true) Then
                    Me.EmailAdresseAbsenderField = value
                    Me.RaisePropertyChanged("EmailAdresseAbsender")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property EmailAdresseEmpfaenger() As String
            Get
                Return Me.EmailAdresseEmpfaengerField
            End Get
            Set
                If (Object.ReferenceEquals(Me.EmailAdresseEmpfaengerField, value) <> true) Then
                    Me.EmailAdresseEmpfaengerField = value
                    Me.RaisePropertyChanged("EmailAdresseEmpfaenger")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property EmailBetreff() As String
            Get
                Return Me.EmailBetreffField
            End Get
            Set
                If (Object.ReferenceEquals(Me.EmailBetreffField, value) <> true) Then
                    Me.EmailBetreffField = value
                    Me.RaisePropertyChanged("EmailBetreff")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property MobileNummerAbsender() As String
            Get
                Return Me.MobileNummerAbsenderField
            End Get
            Set
                If (Object.ReferenceEquals(Me.MobileNummerAbsenderField, value) <> true) Then
                    Me.MobileNummerAbsenderField = value
                    Me.RaisePropertyChanged("MobileNummerAbsender")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property MobileNummerEmpfaenger() As String
            Get
                Return Me.MobileNummerEmpfaengerField
            End Get
            Set
                If (Object.ReferenceEquals(Me.MobileNummerEmpfaengerField, value) <> true) Then
                    Me.MobileNummerEmpfaengerField = value
                    Me.RaisePropertyChanged("MobileNummerEmpfaenger")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Nachricht() As String
            Get
                Return Me.NachrichtField
            End Get
            Set
                ' ModuleMails builds the body with repeated &=. Each step produces a new string
                ' instance, so every step raises PropertyChanged.
                If (Object.ReferenceEquals(Me.NachrichtField, value) <> true) Then
                    Me.NachrichtField = value
                    Me.RaisePropertyChanged("Nachricht")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SendEmail() As Boolean
            Get
                Return Me.SendEmailField
            End Get
            Set
                ' Boolean setters compare by value with Equals. Setting False on a new object,
                ' whose field already defaults to False, raises nothing.
                If (Me.SendEmailField.Equals(value) <> true) Then
                    Me.SendEmailField = value
                    Me.RaisePropertyChanged("SendEmail")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SendEmailOK() As Boolean
            Get
                Return Me.SendEmailOKField
            End Get
            Set
                If (Me.SendEmailOKField.Equals(value) <> true) Then
                    Me.SendEmailOKField = value
                    Me.RaisePropertyChanged("SendEmailOK")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SendSMS() As Boolean
            Get
                Return Me.SendSMSField
            End Get
            Set
                If (Me.SendSMSField.Equals(value) <> true) Then
                    Me.SendSMSField = value
                    Me.RaisePropertyChanged("SendSMS")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SendSMSOK() As Boolean
            Get
                Return Me.SendSMSOKField
            End Get
            Set
                If (Me.SendSMSOKField.Equals(value) <> true) Then
                    Me.SendSMSOKField = value
                    Me.RaisePropertyChanged("SendSMSOK")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached, so objects used only for
            ' transport carry no listeners.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class ServiceSMSClient
        Inherits System.ServiceModel.ClientBase(Of IntraSell_Steuerberater.ServiceSMS.IServiceSMS)
        Implements IntraSell_Steuerberater.ServiceSMS.IServiceSMS
        
        ''' <summary>
        ''' Reads binding and address from the application's configuration for this contract, which
        ''' needs exactly one matching endpoint or construction throws. SendSync uses this
        ''' constructor and then overrides the binding security and the address.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects a named endpoint from configuration. The overloads that take a remote address
        ''' replace only the address and keep the named binding.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the client entirely from code, with no configuration entry needed.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Forwards to the channel unchanged. ClientBase creates and opens the channel on the first
        ''' call made through Channel.
        ''' </summary>
        Public Function GetData(ByVal value As Integer) As String Implements IntraSell_Steuerberater.ServiceSMS.IServiceSMS.GetData
            Return MyBase.Channel.GetData(value)
        End Function
        
        ''' <summary>
        ''' Serializes kundenNoti through the data contract, waits for the reply and returns a new
        ''' object built from it. Faults and communication errors are thrown as exceptions, which
        ''' SendSync passes on after aborting the client.
        ''' </summary>
        Public Function [Send](ByVal kundenNoti As IntraSell_Steuerberater.ServiceSMS.KundenNotifizierung) As IntraSell_Steuerberater.ServiceSMS.KundenNotifizierung Implements IntraSell_Steuerberater.ServiceSMS.IServiceSMS.Send
            Return MyBase.Channel.Send(kundenNoti)
        End Function
    End Class
End Namespace
