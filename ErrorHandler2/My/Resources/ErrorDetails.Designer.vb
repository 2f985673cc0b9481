Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class ErrorDetails
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ErrorHandler2.ErrorDetails", GetType(ErrorDetails).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property ApplicationAssemblyBuildDate() As String
            Get
                Return ResourceManager.GetString("ApplicationAssemblyBuildDate", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ApplicationAssemblyVersion() As String
            Get
                Return ResourceManager.GetString("ApplicationAssemblyVersion", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ApplicationDomain() As String
            Get
                Return ResourceManager.GetString("ApplicationDomain", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ApplicationInformation() As String
            Get
                Return ResourceManager.GetString("ApplicationInformation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ApplicationName() As String
            Get
                Return ResourceManager.GetString("ApplicationName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ApplicationVersion() As String
            Get
                Return ResourceManager.GetString("ApplicationVersion", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CustomerInformation() As String
            Get
                Return ResourceManager.GetString("CustomerInformation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ErrorDialogTitle() As String
            Get
                Return ResourceManager.GetString("ErrorDialogTitle", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ErrorMailFailure() As String
            Get
                Return ResourceManager.GetString("ErrorMailFailure", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ErrorMailSuccessful() As String
            Get
                Return ResourceManager.GetString("ErrorMailSuccessful", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ErrorMessage() As String
            Get
                Return ResourceManager.GetString("ErrorMessage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ExceptionInformation() As String
            Get
                Return ResourceManager.GetString("ExceptionInformation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ExceptionInnerException() As String
            Get
                Return ResourceManager.GetString("ExceptionInnerException", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ExceptionMessage() As String
            Get
                Return ResourceManager.GetString("ExceptionMessage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ExceptionSource() As String
            Get
                Return ResourceManager.GetString("ExceptionSource", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ExceptionTargetSite() As String
            Get
                Return ResourceManager.GetString("ExceptionTargetSite", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ExceptionType() As String
            Get
                Return ResourceManager.GetString("ExceptionType", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Shared ReadOnly Property ImageExclamation() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ImageExclamation", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Shared ReadOnly Property ImageStop() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ImageStop", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property License() As String
            Get
                Return ResourceManager.GetString("License", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RetailerName() As String
            Get
                Return ResourceManager.GetString("RetailerName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property StackTrace() As String
            Get
                Return ResourceManager.GetString("StackTrace", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SystemTime() As String
            Get
                Return ResourceManager.GetString("SystemTime", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property UnhandledExceptionAction() As String
            Get
                Return ResourceManager.GetString("UnhandledExceptionAction", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property UnhandledExceptionMeaning() As String
            Get
                Return ResourceManager.GetString("UnhandledExceptionMeaning", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property UnhandledExceptionMessage() As String
            Get
                Return ResourceManager.GetString("UnhandledExceptionMessage", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
