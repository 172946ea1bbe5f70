Option Strict On
Option Explicit On

Imports System
Imports System.Runtime.Serialization

Namespace ServiceSMS
    
    ''' <summary>
    ''' KundenNotifizierung travels in both directions. The caller fills the addresses, subject,
    ''' text and send flags, and the service returns a copy with SendEmailOK and SendSMSOK set. The
    ''' Name and Namespace in DataContractAttribute set the XML names on the wire, so they must
    ''' match the service's type for members to map.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="KundenNotifizierung", [Namespace]:="http://schemas.datacontract.org/2004/07/IntraSell_Net_WebExt"),  _
     System.SerializableAttribute()>  _
    Public Class KundenNotifizierung
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' extensionDataField keeps data members received from the service that this class does not
        ''' declare, so they are sent back on a later round trip. NonSerialized keeps it out of
        ''' binary serialization, which SerializableAttribute enables.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets binary deserialization accept data without this field. The field is
        ''' then left as Nothing, or False for the Boolean fields.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DebugTextField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EmailAdresseAbsenderField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EmailAdresseEmpfaengerField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EmailBetreffField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MobileNummerAbsenderField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MobileNummerEmpfaengerField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NachrichtField As String
        
        ''' <summary>
        ''' SendEmail and SendSMS are request flags set by the caller. The service reports results
        ''' in SendEmailOK and SendSMSOK on the object it returns.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SendEmailField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SendEmailOKField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SendSMSField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SendSMSOKField As Boolean
        
        ''' <summary>
        ''' Browsable False hides this member from property grids. It still takes part in the round
        ''' trip through IExtensibleDataObject.
        ''' </summary>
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
                ' The comparison is by reference. Assigning an equal string held in a different
                ' instance still raises PropertyChanged, while assigning Nothing over Nothing does
                ' not.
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
                ' This uses the same reference test as DebugText, so the sender address in the
                ' mail helpers raises a change only when a new instance is assigned.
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
                ' This reference test fires when the mail helpers switch the recipient to the
                ' company address for the copy.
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
                ' Every append in the mail builders creates a new string, so this check passes and
                ' raises the event once per append.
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
                ' Booleans compare by value, so the event is raised only on a real change from
                ' True to False or back.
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
                ' The service sets this flag in the response copy, and SendSync returns it as the
                ' send result.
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
        
        ''' <summary>
        ''' PropertyChanged is raised only from the property setters. Writing the backing fields
        ''' directly does not raise it.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached, so setting properties costs little
        ''' when nothing listens.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace

Namespace ServiceSMS
    
    ''' <summary>
    ''' ServiceSMSClient is a proxy over the IServiceSMS contract. Each operation forwards to the
    ''' channel that ClientBase creates and opens on first use.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class ServiceSMSClient
        Inherits System.ServiceModel.ClientBase(Of IntraSell_Steuerberater.ServiceSMS.IServiceSMS)
        Implements IntraSell_Steuerberater.ServiceSMS.IServiceSMS
        
        ''' <summary>
        ''' The parameterless constructor takes the endpoint for IServiceSMS from configuration.
        ''' SendSync then replaces only its address.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' This constructor picks a named endpoint configuration and overrides its address with the
        ''' given string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' This constructor needs no configuration file, because binding and address are both
        ''' supplied in code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' GetData is a direct pass-through to the service. The mail helpers do not call it.
        ''' </summary>
        Public Function GetData(ByVal value As Integer) As String Implements IntraSell_Steuerberater.ServiceSMS.IServiceSMS.GetData
            Return MyBase.Channel.GetData(value)
        End Function
        
        ''' <summary>
        ''' Send returns a separately deserialized object and leaves the kundenNoti argument
        ''' unchanged. Any SendEmailOK or SendSMSOK result must therefore be read from the return
        ''' value.
        ''' </summary>
        Public Function Send(ByVal kundenNoti As IntraSell_Steuerberater.ServiceSMS.KundenNotifizierung) As IntraSell_Steuerberater.ServiceSMS.KundenNotifizierung Implements IntraSell_Steuerberater.ServiceSMS.IServiceSMS.Send
            Return MyBase.Channel.Send(kundenNoti)
        End Function
    End Class
End Namespace
