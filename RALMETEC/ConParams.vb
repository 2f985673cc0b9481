''' <summary>
''' ein einfaches Container-Objekt, welches die möglichen 
''' Parameter zur Konnektierung einer Datenbank enthält
''' </summary>
''' <remarks></remarks>
Public Class ConParams
   
    ''' <summary>
    ''' Values kept for the connection. Each string field behind a guarded setter stays Nothing
    ''' unless the matching flag passed to the constructor is True.
    ''' </summary>
    Private serverS, fileS, userS, passwordS, databaseS, storedProcS As String
    Private useServer As Boolean
    Private useIntegratesSec As Boolean
    Private SQLdelimiterChar As String
    Private portS As String
    ''' <summary>
    ''' Flags that record which settings the connection needs. The constructor sets server, port,
    ''' file, user, password, database and intergratedSecurity. storedProc and parameters are set
    ''' later through CanStoredProcedure and CanParameters.
    ''' </summary>
    Private server, port, file, user, password, database, intergratedSecurity, storedProc, parameters As Boolean

    ''' <summary>
    ''' getParamObject builds these flags from the keys it finds in the configured connection
    ''' string. They decide which of the string properties below accept values.
    ''' </summary>
    Public Sub New(ByVal server As Boolean, ByVal port As Boolean, ByVal file As Boolean, _
                   ByVal user As Boolean, ByVal password As Boolean, ByVal database As Boolean, ByVal intergratedSecurity As Boolean)
        Me.server = server
        Me.port = port
        Me.file = file
        Me.user = user
        Me.password = password
        Me.database = database
        Me.intergratedSecurity = intergratedSecurity
        
    End Sub
 
            
    ''' <summary>
    ''' Text placed around string and date values when writeData builds literal SQL. It is Nothing
    ''' when CustomInfo has no SQLdelimiter entry, and then values are written without delimiters.
    ''' </summary>
    Public Property SQLDelmiter() As String
        Get
            Return SQLdelimiterChar
        End Get
        Set(ByVal Value As String)
            SQLdelimiterChar = Value
        End Set
    End Property

    ''' <summary>
    ''' The user's choice to log on with integrated security, kept apart from
    ''' NeedsIntergratedSecurity. When True, initConnection removes the user and password keys; when
    ''' False, it removes the integrated-security keys.
    ''' </summary>
    Public Property UseIntergratedSec() As Boolean
        Get
            Return useIntegratesSec
        End Get
        Set(ByVal Value As Boolean)
            useIntegratesSec = Value
        End Set
    End Property

    ''' <summary>
    ''' When True, initConnection writes ServerAdress under the Server key. When False, it writes
    ''' FilePath under Data Source instead.
    ''' </summary>
    Public Property UseServerAdress() As Boolean
        Get
            Return useServer
        End Get
        Set(ByVal Value As Boolean)
            useServer = Value
        End Set
    End Property

    Public Property StoredProcedure() As String
        Get
            Return storedProcS
        End Get
        Set(ByVal Value As String)
            storedProcS = Value
        End Set
    End Property

    Public Property ServerAdress() As String

        Get
            Return serverS

        End Get

        Set(ByVal Value As String)

            ' A value is kept only if the connection string needs a server; otherwise it becomes
            ' Nothing, so initConnection leaves that key untouched. The port, file, user, password
            ' and database setters below follow the same rule with their own flags.
            If Me.server Then
                serverS = Value
            Else
                serverS = Nothing
            End If

        End Set

    End Property

    Public Property ServerPort() As String

        Get
            Return portS
        End Get

        Set(ByVal Value As String)
            If Me.port Then
                portS = Value
            Else
                portS = Nothing
            End If
        End Set

    End Property

    Public Property FilePath() As String

        Get
            Return fileS
        End Get

        Set(ByVal Value As String)
            If Me.file Then
                fileS = Value
            Else
                fileS = Nothing
            End If
        End Set

    End Property

    Public Property UserName() As String

        Get
            Return userS
        End Get

        Set(ByVal Value As String)
            If Me.user Then
                userS = Value
            Else
                userS = Nothing
            End If
        End Set

    End Property

    Public Property UserPassword() As String

        Get
            Return passwordS
        End Get

        Set(ByVal Value As String)
            If Me.password Then
                passwordS = Value
            Else
                passwordS = Nothing
            End If
        End Set

    End Property

    Public Property DatabaseName() As String

        Get
            Return databaseS
        End Get

        Set(ByVal Value As String)
            If Me.database Then
                databaseS = Value
            Else
                databaseS = Nothing
            End If
        End Set

    End Property

    ''' <summary>
    ''' getParamObject sets this from the storedProcedure entry of CustomInfo. NeedsStoredProcedure
    ''' returns this same flag.
    ''' </summary>
    Public Property CanStoredProcedure() As Boolean

        Get
            Return storedProc
        End Get

        Set(ByVal Value As Boolean)
            storedProc = Value
        End Set

    End Property

    ''' <summary>
    ''' When True, writeData sends values as command parameters. When False, it writes them into the
    ''' SQL text as literals.
    ''' </summary>
    Public Property CanParameters() As Boolean
        Get
            Return parameters
        End Get
        Set(ByVal Value As Boolean)
            Me.parameters = value
        End Set
    End Property


    ''' <summary>
    ''' The Needs properties report the flags given to the constructor. The port flag has no such
    ''' property and only acts through the ServerPort setter.
    ''' </summary>
    Public ReadOnly Property NeedsServerAdress() As Boolean
        Get
            Return server
        End Get
    End Property

    Public ReadOnly Property NeedsFilePath() As Boolean
        Get
            Return file
        End Get
    End Property

    Public ReadOnly Property NeedsUserName() As Boolean

        Get

            Return user
        End Get

    End Property

    Public ReadOnly Property NeedsUserPassword() As Boolean
        Get
            Return password
        End Get
    End Property

    Public ReadOnly Property NeedsDatabaseName() As Boolean
        Get
            Return database
        End Get
    End Property

    Public ReadOnly Property NeedsIntergratedSecurity() As Boolean
        Get
            Return intergratedSecurity
        End Get
    End Property

    Public ReadOnly Property NeedsStoredProcedure() As Boolean
        Get
            Return storedProc
        End Get
    End Property


End Class
