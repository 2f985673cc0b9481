' Defines the retData reply contract and a WCF client proxy, LizenzServiceClient, that calls the
' licence service's checkForUpdates, getLicense and deactivateLicense operations, each in a
' blocking and a Task-returning form. A constructor chooses the endpoint, either by configuration
' name or from an explicit binding and address. Each operation then passes its string arguments
' unchanged to the channel that ClientBase builds for that endpoint, and returns the deserialized
' reply. retData carries a Message string and a Retcode flag, keeps unrecognised XML members in
' ExtensionData so they survive re-serialisation, and raises PropertyChanged from its setters when
' the assigned value differs.
Imports System.Runtime.Serialization

Namespace LicServiceRef
    
    ''' <summary>
    ''' Serializable as well as DataContract, so fields marked OptionalField below may be absent
    ''' from an incoming stream and then keep their defaults of Nothing and False.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="retData", [Namespace]:="http://schemas.datacontract.org/2004/07/LizenzService"),  _
     System.SerializableAttribute()>  _
    Public Class retData
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' NonSerialized keeps unknown-member data out of classic serialization; only
        ''' DataContractSerializer round-trips it through the ExtensionData property.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MessageField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RetcodeField As Boolean
        
        ''' <summary>
        ''' Hidden from property grids; DataContractSerializer stores members it does not recognise
        ''' here and writes them back when this object is serialised again.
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
        Public Property Message() As String
            Get
                Return Me.MessageField
            End Get
            Set
                ' Compares references, not text, so assigning a different String instance with the
                ' same characters still counts as a change and raises PropertyChanged, while
                ' assigning Nothing over Nothing raises nothing.
                If (Object.ReferenceEquals(Me.MessageField, value) <> true) Then
                    Me.MessageField = value
                    Me.RaisePropertyChanged("Message")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Retcode() As Boolean
            Get
                Return Me.RetcodeField
            End Get
            Set
                ' Value comparison: setting True when Retcode is already True raises no event.
                If (Me.RetcodeField.Equals(value) <> true) Then
                    Me.RetcodeField = value
                    Me.RaisePropertyChanged("Retcode")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' PropertyChangedEvent is the event's hidden backing delegate; copying it to a local
            ' first means a handler removed on another thread between the test and the call cannot
            ' cause a null invocation.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Every operation is a thin pass-through to MyBase.Channel, so its behaviour comes from the
    ''' endpoint chosen in the constructor.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class LizenzServiceClient
        Inherits System.ServiceModel.ClientBase(Of RALMETEC.LicServiceRef.ILizenzService)
        Implements RALMETEC.LicServiceRef.ILizenzService
        
        ''' <summary>
        ''' Uses the configured endpoint for the ILizenzService contract; ClientBase throws if
        ''' configuration holds no matching endpoint or more than one.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' The address overrides the configured one while the binding and behaviours still come
        ''' from the named endpoint.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the endpoint purely in code, with no lookup in the configuration file.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Blocks until the service replies; transport and service faults reach the caller as
        ''' exceptions instead of a result.
        ''' </summary>
        Public Function checkForUpdates(ByVal App As String, ByVal Version As String, ByVal Licence As String, ByVal Fingerprint As String, ByVal Laendercode As String, ByVal Station As String) As RALMETEC.LicServiceRef.retUpdate Implements RALMETEC.LicServiceRef.ILizenzService.checkForUpdates
            Return MyBase.Channel.checkForUpdates(App, Version, Licence, Fingerprint, Laendercode, Station)
        End Function
        
        ''' <summary>
        ''' Result or fault appears only when the Task completes, so the client must stay open until
        ''' then.
        ''' </summary>
        Public Function checkForUpdatesAsync(ByVal App As String, ByVal Version As String, ByVal Licence As String, ByVal Fingerprint As String, ByVal Laendercode As String, ByVal Station As String) As System.Threading.Tasks.Task(Of RALMETEC.LicServiceRef.retUpdate) Implements RALMETEC.LicServiceRef.ILizenzService.checkForUpdatesAsync
            Return MyBase.Channel.checkForUpdatesAsync(App, Version, Licence, Fingerprint, Laendercode, Station)
        End Function
        
        ''' <summary>
        ''' Argument order here is Seriennummer, Fingerprint, Version, unlike checkForUpdates; all
        ''' are Strings, so swapped arguments still compile.
        ''' </summary>
        Public Function getLicense(ByVal App As String, ByVal Seriennummer As String, ByVal Fingerprint As String, ByVal Version As String, ByVal Laendercode As String, ByVal Station As String) As RALMETEC.LicServiceRef.retLicenceData Implements RALMETEC.LicServiceRef.ILizenzService.getLicense
            Return MyBase.Channel.getLicense(App, Seriennummer, Fingerprint, Version, Laendercode, Station)
        End Function
        
        Public Function getLicenseAsync(ByVal App As String, ByVal Seriennummer As String, ByVal Fingerprint As String, ByVal Version As String, ByVal Laendercode As String, ByVal Station As String) As System.Threading.Tasks.Task(Of RALMETEC.LicServiceRef.retLicenceData) Implements RALMETEC.LicServiceRef.ILizenzService.getLicenseAsync
            Return MyBase.Channel.getLicenseAsync(App, Seriennummer, Fingerprint, Version, Laendercode, Station)
        End Function
        
        ''' <summary>
        ''' Takes no Version; the caller reads Retcode and Message from the returned retData to
        ''' learn the outcome.
        ''' </summary>
        Public Function deactivateLicense(ByVal App As String, ByVal Seriennummer As String, ByVal Fingerprint As String, ByVal Laendercode As String, ByVal Station As String) As RALMETEC.LicServiceRef.retData Implements RALMETEC.LicServiceRef.ILizenzService.deactivateLicense
            Return MyBase.Channel.deactivateLicense(App, Seriennummer, Fingerprint, Laendercode, Station)
        End Function
        
        Public Function deactivateLicenseAsync(ByVal App As String, ByVal Seriennummer As String, ByVal Fingerprint As String, ByVal Laendercode As String, ByVal Station As String) As System.Threading.Tasks.Task(Of RALMETEC.LicServiceRef.retData) Implements RALMETEC.LicServiceRef.ILizenzService.deactivateLicenseAsync
            Return MyBase.Channel.deactivateLicenseAsync(App, Seriennummer, Fingerprint, Laendercode, Station)
        End Function
    End Class
    
End Namespace
