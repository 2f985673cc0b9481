' Defines two serializable data contracts that carry replies from a licence service. The first
' holds a return code, a message and two URL strings. The second holds a return code, a message
' and several licence and customer strings. Both classes follow one pattern: each value has a
' private backing field and a public property marked as a data member, and each setter stores the
' value and raises PropertyChanged only when it differs from the old one. Elements in an incoming
' payload that match no member are kept in ExtensionData, so they survive a read-and-write round
' trip.
Imports System.Runtime.Serialization

Namespace LicServiceRef
    
    ''' <summary>
    ''' The contract name and XML namespace must match what the service sends for the
    ''' DataContractSerializer to map incoming elements onto this class, so renaming the class or
    ''' namespace here does not change its wire name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="retUpdate", [Namespace]:="http://schemas.datacontract.org/2004/07/LizenzService")>  _
    Public Class retUpdate
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' NonSerialized keeps the unknown-element store out of formatter serialization enabled by
        ''' SerializableAttribute; it only takes part in data-contract reads and writes.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets formatter deserialization of a stream that lacks this field succeed,
        ''' leaving the field at Nothing or, for the enum, its default of 0.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MessageField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RetcodeField As updateRetCodes
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SetupUrlField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UpdateUrlField As String
        
        ''' <summary>
        ''' On read, the serializer puts elements it cannot map to a data member here and writes
        ''' them back on the next write; setting this raises no PropertyChanged.
        ''' </summary>
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Because the attribute sits on the property, the serializer reads and writes through the
        ''' getter and setter rather than the field, so deserialization also passes through the
        ''' change check below.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Message() As String
            Get
                Return Me.MessageField
            End Get
            Set
                ' ReferenceEquals compares string instances, not contents: assigning an equal
                ' string held in another instance still stores it and raises the event, while
                ' assigning the same instance, or Nothing over Nothing, does nothing.
                If (Object.ReferenceEquals(Me.MessageField, value) <> true) Then
                    Me.MessageField = value
                    Me.RaisePropertyChanged("Message")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Retcode() As updateRetCodes
            Get
                Return Me.RetcodeField
            End Get
            Set
                ' Equals on the enum compares values, so assigning the current code again is
                ' silent; if the payload has no Retcode element, the field keeps its default value
                ' 0.
                If (Me.RetcodeField.Equals(value) <> true) Then
                    Me.RetcodeField = value
                    Me.RaisePropertyChanged("Retcode")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SetupUrl() As String
            Get
                Return Me.SetupUrlField
            End Get
            Set
                If (Object.ReferenceEquals(Me.SetupUrlField, value) <> true) Then
                    Me.SetupUrlField = value
                    Me.RaisePropertyChanged("SetupUrl")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property UpdateUrl() As String
            Get
                Return Me.UpdateUrlField
            End Get
            Set
                If (Object.ReferenceEquals(Me.UpdateUrlField, value) <> true) Then
                    Me.UpdateUrlField = value
                    Me.RaisePropertyChanged("UpdateUrl")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Copying the handler into a local first means a subscriber removed on another thread
        ''' between the check and the call cannot turn the delegate into Nothing;
        ''' PropertyChangedEvent is the hidden backing field VB creates for the event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Mirrors retUpdate but carries licence details; its contract name and namespace must likewise
    ''' match the service's for elements to map onto these properties.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="retLicenceData", [Namespace]:="http://schemas.datacontract.org/2004/07/LizenzService")>  _
    Public Class retLicenceData
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ApplicationtypeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CityField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CompanyField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LicencecodeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LicencetypeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MessageField As String
        
        ''' <summary>
        ''' Uses licenseRetCodes, a different enum from the one in retUpdate, so codes from the two
        ''' replies are not interchangeable.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RetcodeField As licenseRetCodes
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ScannerField As String
        
        ''' <summary>
        ''' Same round-trip store as in retUpdate: unmapped elements are kept here and written back
        ''' out.
        ''' </summary>
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Applicationtype() As String
            Get
                Return Me.ApplicationtypeField
            End Get
            Set
                ' Like every string setter in this file, this compares by reference, so an equal
                ' but separate string instance still counts as a change and raises
                ' PropertyChanged.
                If (Object.ReferenceEquals(Me.ApplicationtypeField, value) <> true) Then
                    Me.ApplicationtypeField = value
                    Me.RaisePropertyChanged("Applicationtype")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property City() As String
            Get
                Return Me.CityField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CityField, value) <> true) Then
                    Me.CityField = value
                    Me.RaisePropertyChanged("City")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Company() As String
            Get
                Return Me.CompanyField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CompanyField, value) <> true) Then
                    Me.CompanyField = value
                    Me.RaisePropertyChanged("Company")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Licencecode() As String
            Get
                Return Me.LicencecodeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.LicencecodeField, value) <> true) Then
                    Me.LicencecodeField = value
                    Me.RaisePropertyChanged("Licencecode")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Licencetype() As String
            Get
                Return Me.LicencetypeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.LicencetypeField, value) <> true) Then
                    Me.LicencetypeField = value
                    Me.RaisePropertyChanged("Licencetype")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Message() As String
            Get
                Return Me.MessageField
            End Get
            Set
                If (Object.ReferenceEquals(Me.MessageField, value) <> true) Then
                    Me.MessageField = value
                    Me.RaisePropertyChanged("Message")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Retcode() As licenseRetCodes
            Get
                Return Me.RetcodeField
            End Get
            Set
                ' Value comparison for the enum; a missing element leaves 0.
                If (Me.RetcodeField.Equals(value) <> true) Then
                    Me.RetcodeField = value
                    Me.RaisePropertyChanged("Retcode")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Scanner() As String
            Get
                Return Me.ScannerField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ScannerField, value) <> true) Then
                    Me.ScannerField = value
                    Me.RaisePropertyChanged("Scanner")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Copies the handler to a local before the null check, so a concurrent unsubscribe cannot
        ''' cause a null call.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
