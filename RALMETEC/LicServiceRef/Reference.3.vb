' Declares the client-side contract for a license service: three operations (update check, license
' retrieval and license deactivation), plus two enums for their return codes. Each operation
' appears twice, as a blocking method and as a Task-returning method. Both forms of a pair carry
' the same Action and ReplyAction, so WCF maps them to one request/reply exchange. The caller
' chooses whether to wait on the result or await it. The return types retUpdate, retLicenceData
' and retData are referenced here but declared elsewhere.
Option Strict On
Option Explicit On

Imports System

Namespace LicServiceRef
    
    ''' <summary>
    ''' ConfigurationName ties this contract to the client endpoint entry of the same name in the
    ''' application configuration, so renaming either side breaks the link.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="LicServiceRef.ILizenzService")>  _
    Public Interface ILizenzService
        
        ''' <summary>
        ''' All six arguments travel as strings. WCF uses the parameter names as message element
        ''' names, so renaming a parameter changes what the service receives.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ILizenzService/checkForUpdates", ReplyAction:="http://tempuri.org/ILizenzService/checkForUpdatesResponse")>  _
        Function checkForUpdates(ByVal App As String, ByVal Version As String, ByVal Licence As String, ByVal Fingerprint As String, ByVal Laendercode As String, ByVal Station As String) As RALMETEC.LicServiceRef.retUpdate
        
        ''' <summary>
        ''' Because it shares Action and ReplyAction with checkForUpdates, WCF treats this as the
        ''' same operation and sends an identical request; only the way the caller receives the
        ''' reply differs.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ILizenzService/checkForUpdates", ReplyAction:="http://tempuri.org/ILizenzService/checkForUpdatesResponse")>  _
        Function checkForUpdatesAsync(ByVal App As String, ByVal Version As String, ByVal Licence As String, ByVal Fingerprint As String, ByVal Laendercode As String, ByVal Station As String) As System.Threading.Tasks.Task(Of RALMETEC.LicServiceRef.retUpdate)
        
        ''' <summary>
        ''' The parameter order here differs from checkForUpdates: Seriennummer is second and
        ''' Version fourth, so positional calls must follow this exact order.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ILizenzService/getLicense", ReplyAction:="http://tempuri.org/ILizenzService/getLicenseResponse")>  _
        Function getLicense(ByVal App As String, ByVal Seriennummer As String, ByVal Fingerprint As String, ByVal Version As String, ByVal Laendercode As String, ByVal Station As String) As RALMETEC.LicServiceRef.retLicenceData
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ILizenzService/getLicense", ReplyAction:="http://tempuri.org/ILizenzService/getLicenseResponse")>  _
        Function getLicenseAsync(ByVal App As String, ByVal Seriennummer As String, ByVal Fingerprint As String, ByVal Version As String, ByVal Laendercode As String, ByVal Station As String) As System.Threading.Tasks.Task(Of RALMETEC.LicServiceRef.retLicenceData)
        
        ''' <summary>
        ''' Unlike the other two operations, deactivateLicense takes no Version argument.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ILizenzService/deactivateLicense", ReplyAction:="http://tempuri.org/ILizenzService/deactivateLicenseResponse")>  _
        Function deactivateLicense(ByVal App As String, ByVal Seriennummer As String, ByVal Fingerprint As String, ByVal Laendercode As String, ByVal Station As String) As RALMETEC.LicServiceRef.retData
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ILizenzService/deactivateLicense", ReplyAction:="http://tempuri.org/ILizenzService/deactivateLicenseResponse")>  _
        Function deactivateLicenseAsync(ByVal App As String, ByVal Seriennummer As String, ByVal Fingerprint As String, ByVal Laendercode As String, ByVal Station As String) As System.Threading.Tasks.Task(Of RALMETEC.LicServiceRef.retData)
    End Interface
    
    ''' <summary>
    ''' The data contract serializer sends these values by member name within the stated namespace,
    ''' not by number. A name the service returns that is not listed here fails deserialization.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="licenseRetCodes", [Namespace]:="http://schemas.datacontract.org/2004/07/LizenzService")>  _
    Public Enum licenseRetCodes
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Ok = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        InUse = 1
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Deaktiv = 2
        
        ''' <summary>
        ''' The brackets are needed because Error is a Visual Basic keyword; the member is still
        ''' serialized as Error.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        [Error] = 3
    End Enum
    
    ''' <summary>
    ''' These numbers do not match licenseRetCodes: Error is 1 here but 3 there. Casting between the
    ''' two enums through their integer values gives wrong meanings.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="updateRetCodes", [Namespace]:="http://schemas.datacontract.org/2004/07/LizenzService")>  _
    Public Enum updateRetCodes
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Ok = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        [Error] = 1
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Message = 2
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        UpdateAvailable = 3
    End Enum

End Namespace
