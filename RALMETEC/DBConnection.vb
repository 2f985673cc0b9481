Imports System.Data.Common
Imports System.Configuration
''' <summary>
''' Objekt zur Statuation einer Verbindung zu jedweder Datenbank
''' Das Objekt liest die entspechenden Daten aus der User-Konfiguration (App.Config / User.Config)
''' Spezielle Einstellungen neben jenen welche in einer .Net-config-app-file explizit angebeben werden
''' können, wie "is it intergratedSecurity in use", "useServer instead of File" etc. werden in das Feld
''' "creatorInfo()" in dieser Weise notiert:
''' Die Information ist innerhalb von Klammer "(" ")" eingefasst. Jede Information befindet sich innerhalb ihrer
''' spezifischen Klammer. Jeder Block für sich ist durch ein Semikolon, wobei das ";" nach dem ")" erfolgt. 
''' (storedProcedure:false;SQLdelimiter:"ì") also where true = java and false = .net
''' An end is needed
''' </summary>
''' <remarks></remarks>
Public Class DBConnection

    ''' <summary>
    ''' getConnections fills this field and getParamObject reads it, so getConnections must run
    ''' first or the lookup in getParamObject works on Nothing.
    ''' </summary>
    Private connectionStrings As ConnectionStringSettingsCollection = Nothing
    ''' <summary>
    ''' The chosen entry's connection string with any CustomInfo part cut off. containsKey searches
    ''' this original text, not the builder, even after initConnection has changed the builder.
    ''' </summary>
    Private inputConnectioString As String = Nothing
    Private configConnectionString As ConnectionStringSettings
    Private providerFactory As DbProviderFactory
    ''' <summary>
    ''' Holds the working connection string. Each initConnection call edits it in place, so changes
    ''' made by one call remain for the next.
    ''' </summary>
    Private connStringBuilder As DbConnectionStringBuilder
    ''' <summary>
    ''' Shared by all operations. testConnection, writeData and execStoredProcedure each create a
    ''' new one and close it, while openConn leaves it open for readData until closeConn is called.
    ''' </summary>
    Private connection As System.Data.Common.DbConnection

    Private errorMessage As String

    ''' <summary>
    ''' Everything from the last "CustomInfo=" to the end of the configured string, or Nothing when
    ''' that marker is absent.
    ''' </summary>
    Private extendedDBInfo As String

    Private Const SERVER = "Server"
    Private Const PORT = "Port"
    Private Const DATASOURCE = "Data Source"
    Private Const UID = "UID"
    Private Const USERID = "User ID"
    Private Const USER = "User"
    Private Const PWD = "PWD"
    Private Const PASSWORD = "Password"
    Private Const DATABASE = "Database"
    Private Const INITIALCATALOG = "Initial Catalog"
    Private Const INTEGRATEDSEC = "Integrated Security"
    Private Const TRUSTED = "Trusted_Connection"

    ''' <summary>
    ''' the error message if there are any
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property getErrorMessage() As String
        Get            
            ' Returns "" instead of Nothing, so callers can test for an empty message after a
            ' successful call.
            If Not errorMessage Is Nothing Then
                Return errorMessage
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' get a list of the connections, if more than the default connection was set.
    ''' </summary>
    ''' <returns>all connections found in the user.config or the default connectionname if no other found</returns>
    ''' <remarks></remarks>
    Public Function getConnections() As String()

        connectionStrings = ConfigurationManager.ConnectionStrings

        ' The upper bound is Count - 1, so an empty collection gives an empty array rather than an
        ' error. The loop copies the entry names in configuration order.
        Dim conList(connectionStrings.Count() - 1) As String

        For i As Integer = 1 To connectionStrings.Count() Step 1
            conList(i - 1) = connectionStrings.Item(i - 1).Name
        Next

        Return conList

    End Function

    ''' <summary>
    ''' get a containerObject which contains basic infos how to setup the connection 
    ''' for a specific database 
    ''' </summary>
    ''' <param name="dbType">"the database type, -> SQLServer, oracle, etc</param>
    ''' <returns>a ConParams object</returns>
    ''' <remarks></remarks>
    Public Function getParamObject(ByVal dbType As String) As ConParams

        configConnectionString = connectionStrings.Item(dbType)
        ' The factory chosen by the entry's providerName creates the builder, connections,
        ' commands and parameters for every later call on this object.
        providerFactory = DbProviderFactories.GetFactory(configConnectionString.ProviderName)

        inputConnectioString = connectionStrings.Item(dbType).ConnectionString

        'extended DB-Info
        Dim startExtendedDBlInfo = inputConnectioString.LastIndexOf("CustomInfo=")
        ' Example: "Server=db1;Database=sales;CustomInfo=(storedProcedure:true;SQLdelimiter:';)"
        ' is split so the builder gets only "Server=db1;Database=sales;" and extendedDBInfo keeps
        ' the rest. LastIndexOf picks the final marker if it appears more than once.
        If Not startExtendedDBlInfo = -1 Then
            extendedDBInfo = inputConnectioString.Substring(startExtendedDBlInfo)
            inputConnectioString = inputConnectioString.Substring(0, startExtendedDBlInfo)
        Else
            extendedDBInfo = Nothing
        End If

        connStringBuilder = providerFactory.CreateConnectionStringBuilder()
        ' Only the text before CustomInfo reaches the provider's builder, so that extra key is
        ' never parsed as a connection setting.
        connStringBuilder.ConnectionString = inputConnectioString

        'determine what exactly we need in all cases
        Dim needsServer As Boolean = containsKey(SERVER)
        ' Each flag comes from a plain text search in the original string, not from the builder's
        ' parsed keys.
        Dim needsPort As Boolean = containsKey(PORT)
        Dim needsFile As Boolean = containsKey(DATASOURCE)
        ' A match anywhere counts. For example, "User ID=sa" sets needsUser through both "User ID"
        ' and "User".
        Dim needsUser As Boolean = containsKey(UID) Or containsKey(USERID) Or containsKey(USER)
        Dim needsPassword As Boolean = containsKey(PWD) Or containsKey(PASSWORD)
        Dim needsDatabase As Boolean = containsKey(DATABASE) Or containsKey(INITIALCATALOG)
        ' Integrated security counts if its key appears at all, whatever its value.
        ' Trusted_Connection counts only when its builder value compares equal to "true".
        Dim intrSec As Boolean = containsKey(INTEGRATEDSEC) Or (containsKey(TRUSTED) AndAlso connStringBuilder(TRUSTED) = "true")

        ' The new object accepts values only for the settings found above. storedProc and
        ' parameters start False and are filled from CustomInfo below.
        Dim conParam As New ConParams(needsServer, needsPort, needsFile, needsUser, needsPassword, needsDatabase, intrSec)

        If Not extendedDBInfo Is Nothing Then

            Dim valueStart As Integer
            Dim valueEnd As Integer
            Dim searchString As String

            ' Each CustomInfo entry is located by its name, then read from just after "name:" up
            ' to the next semicolon. In "(storedProcedure:true;parameters:false;)" the
            ' 16-character skip lands on "true". If no semicolon follows the value, IndexOf
            ' returns -1 and Substring throws.
            valueStart = extendedDBInfo.IndexOf("storedProcedure")

            If Not valueStart = -1 Then
                searchString = extendedDBInfo.Substring(valueStart + "storedProcesure:".Length())
                valueEnd = searchString.IndexOf(";")
                searchString = searchString.Substring(0, valueEnd)
                ' Boolean.Parse accepts only "true" or "false" in any letter case, with optional
                ' surrounding white space. Any other text throws out of getParamObject.
                conParam.CanStoredProcedure = Boolean.Parse(searchString)
            End If

            valueStart = extendedDBInfo.IndexOf("SQLdelimiter")

            If Not valueStart = -1 Then
                searchString = extendedDBInfo.Substring(valueStart + "SQLdelimiter:".Length())
                valueEnd = searchString.IndexOf(";")
                searchString = searchString.Substring(0, valueEnd)
                ' The delimiter is taken exactly as written between the colon and the semicolon,
                ' so any quote characters written around it become part of the delimiter.
                conParam.SQLDelmiter = searchString
            End If

            valueStart = extendedDBInfo.IndexOf("parameters")

            If Not valueStart = -1 Then
                searchString = extendedDBInfo.Substring(valueStart + "parameters:".Length())
                valueEnd = searchString.IndexOf(";")
                searchString = searchString.Substring(0, valueEnd)
                conParam.CanParameters = Boolean.Parse(searchString)
            End If

        End If

        Return conParam

    End Function

    ''' <summary>
    ''' A case-sensitive substring test on the original connection string. A key also matches when
    ''' it is only part of another key or appears inside a value.
    ''' </summary>
    Private Function containsKey(ByVal key As String) As Boolean

        If inputConnectioString.Contains(key) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Maps a DataTable column type to the DbType set on each parameter in writeData. Any type not
    ''' listed falls through and returns DbType's default value 0, which is DbType.AnsiString.
    ''' </summary>
    Private Function getDBType(ByVal typ As Type) As DbType

        If typ Is GetType(String) Then
            Return DbType.String
        ElseIf typ Is GetType(Integer) Then
            Return DbType.Int32
        ElseIf typ Is GetType(Date) Then
            ' VB's Date is DateTime: DbType.Date would drop the time of day.
            Return DbType.DateTime
        ElseIf typ Is GetType(DateTime) Then
            Return DbType.DateTime
        ElseIf typ Is GetType(Decimal) Then
            Return DbType.Decimal
        ElseIf typ Is GetType(Double) Then
            Return DbType.Double
        ElseIf typ Is GetType(Boolean) Then
            Return DbType.Boolean
        End If

    End Function

    ''' <summary>
    ''' Writes the caller's entries into connStringBuilder before a connection is created. Only
    ''' non-Nothing properties are written, and properties whose constructor flag was False are
    ''' already Nothing.
    ''' </summary>
    Private Sub initConnection(ByRef cp As ConParams)

        ' Server and Data Source are removed first so only one host key remains. With
        ' UseServerAdress True and ServerAdress "db2", a string holding "Data Source=x" ends with
        ' just "Server=db2".
        If cp.UseServerAdress AndAlso Not cp.ServerAdress Is Nothing Then
            If containsKey(DATASOURCE) Then
                connStringBuilder.Remove(DATASOURCE)
            End If
            If containsKey(SERVER) Then
                connStringBuilder.Remove(SERVER)
            End If
            connStringBuilder.Add(SERVER, cp.ServerAdress)
        End If

        ' The port is replaced whenever a value was accepted, whether or not a server address is
        ' used.
        If Not cp.ServerPort Is Nothing Then
            If containsKey(PORT) Then
                connStringBuilder.Remove(PORT)
            End If
            connStringBuilder.Add(PORT, cp.ServerPort)
        End If

        ' The file path is written only when the server address is switched off, and it replaces
        ' any Server or Data Source key.
        If Not cp.UseServerAdress AndAlso Not cp.FilePath Is Nothing Then
            If containsKey(SERVER) Then
                connStringBuilder.Remove(SERVER)
            End If
            If containsKey(DATASOURCE) Then
                connStringBuilder.Remove(DATASOURCE)
            End If
            connStringBuilder.Add(DATASOURCE, cp.FilePath)
        End If

        ' The user name overwrites whichever of UID, User ID or User the builder already holds,
        ' checked in that order. If none is present, no key is added. Password (Password before
        ' PWD) and database (Database before Initial Catalog) below follow the same pattern.
        If Not cp.UserName Is Nothing Then
            If connStringBuilder.ContainsKey(UID) Then
                connStringBuilder(UID) = cp.UserName
            ElseIf connStringBuilder.ContainsKey(USERID) Then
                connStringBuilder(USERID) = cp.UserName
            ElseIf connStringBuilder.ContainsKey(USER) Then
                connStringBuilder(USER) = cp.UserName
            End If
        End If

        If Not cp.UserPassword Is Nothing Then
            If connStringBuilder.ContainsKey(PASSWORD) Then
                connStringBuilder(PASSWORD) = cp.UserPassword
            ElseIf connStringBuilder.ContainsKey(PWD) Then
                connStringBuilder(PWD) = cp.UserPassword
            End If
        End If

        If Not cp.DatabaseName Is Nothing Then
            If connStringBuilder.ContainsKey(DATABASE) Then
                connStringBuilder(DATABASE) = cp.DatabaseName
            ElseIf connStringBuilder.ContainsKey(INITIALCATALOG) Then
                connStringBuilder(INITIALCATALOG) = cp.DatabaseName
            End If
        End If

        ' With integrated security, every user and password key is removed; without it, the
        ' Integrated Security and Trusted_Connection keys are removed. Either way, the two ways of
        ' logging on do not remain together in the builder.
        If cp.UseIntergratedSec Then
            If connStringBuilder.ContainsKey(USERID) Then
                connStringBuilder.Remove(USERID)
            End If
            If connStringBuilder.ContainsKey(UID) Then
                connStringBuilder.Remove(UID)
            End If
            If connStringBuilder.ContainsKey(USER) Then
                connStringBuilder.Remove(USER)
            End If
            If connStringBuilder.ContainsKey(PASSWORD) Then
                connStringBuilder.Remove(PASSWORD)
            End If
            If connStringBuilder.ContainsKey(PWD) Then
                connStringBuilder.Remove(PWD)
            End If
        Else
            If connStringBuilder.ContainsKey(INTEGRATEDSEC) Then
                connStringBuilder.Remove(INTEGRATEDSEC)
            End If
            If connStringBuilder.ContainsKey(TRUSTED) Then
                connStringBuilder.Remove(TRUSTED)
            End If
        End If

    End Sub

    ''' <summary>
    ''' determines if the connection to the database works or not.
    ''' </summary>
    ''' <param name="cp">a complete con-Params object</param>
    ''' <returns>true if the connection works, false if not</returns>
    ''' <remarks>in case of false te error message can be read from getErrorMessage</remarks>
    Public Function testConnection(ByRef cp As ConParams) As Boolean

        ' Builds the final string, then opens a fresh connection and closes it again. On failure
        ' the exception message is kept for getErrorMessage; on success it is cleared.
        initConnection(cp)
        connection = providerFactory.CreateConnection()

        Try

            connection.ConnectionString = connStringBuilder.ConnectionString
            connection.Open()
            errorMessage = Nothing

            Return True

        Catch exc As Exception

            errorMessage = exc.Message
            Return False

        Finally

            ' Runs on both paths, including when Open failed, because closing a connection that is
            ' not open is allowed by DbConnection.
            connection.Close()

        End Try

    End Function

    ''' <summary>
    ''' Inserts each row of sDatensatz into dbTable, using the DataTable column names as the table's
    ''' column names. Depending on CanParameters, it uses one parameterized command or literal SQL
    ''' per row, then optionally runs the configured stored procedure. An empty dbTable skips the
    ''' inserts. Rows are sent one at a time without a transaction, so rows inserted before a
    ''' failure stay in the table.
    ''' </summary>
    Public Function writeData(ByVal dbTable As String, ByRef sDatensatz As DataTable, ByRef connectionParams As ConParams) As Boolean

        ' Collects the last SQL text, and in the parameter branch the values sent, for the error
        ' message.
        Dim lastSql As String = ""

        initConnection(connectionParams)
        connection = providerFactory.CreateConnection()

        Try
            connection.ConnectionString = connStringBuilder.ConnectionString
            connection.Open()
            errorMessage = Nothing

            If Not dbTable = String.Empty Then
                Dim strSql As New System.Text.StringBuilder
                If connectionParams.CanParameters Then

                    Dim parameterCollection As New Collections.Generic.List(Of DbParameter)
                    Dim dpm As DbParameter

                    With strSql

                        .Append("INSERT INTO ")
                        .Append(dbTable)
                        .Append(" (")

                        For i As Integer = 0 To sDatensatz.Columns.Count - 1 Step 1
                            .Append(sDatensatz.Columns(i).ColumnName)
                            .Append(", ")
                        Next

                        'removing last comma
                        .Remove(strSql.Length - 2, 2)

                        ' The column list has lost its trailing ", " by now; columns Name and Qty
                        ' give "INSERT INTO T (Name, Qty". With no columns, that removal would cut
                        ' " (" instead, so at least one column is expected.
                        .Append(") VALUES (")

                        'this can be done better with intrefaces (DbCommand) instead of the Microsoft base Classes
                        Select Case configConnectionString.ProviderName

                            ' Placeholder syntax depends on the provider. SqlClient uses named
                            ' "@col", OracleClient uses ":col", and OleDb and Odbc bind positional
                            ' "?" in column order. Only these four provider names create
                            ' placeholders and parameters, and the loop further down expects one
                            ' parameter per column.
                            Case "System.Data.SqlClient"
                                For i As Integer = 0 To sDatensatz.Columns.Count - 1 Step 1
                                    .Append("@")
                                    .Append(sDatensatz.Columns(i).ColumnName)
                                    .Append(", ")

                                    dpm = providerFactory.CreateParameter()
                                    dpm.ParameterName = "@" & sDatensatz.Columns(i).ColumnName
                                    parameterCollection.Add(dpm)
                                Next

                            Case "System.Data.OracleClient"
                                For i As Integer = 0 To sDatensatz.Columns.Count - 1 Step 1
                                    .Append(":")
                                    .Append(sDatensatz.Columns(i).ColumnName)
                                    .Append(", ")

                                    dpm = providerFactory.CreateParameter()
                                    dpm.ParameterName = ":" & sDatensatz.Columns(i).ColumnName
                                    parameterCollection.Add(dpm)
                                Next

                            Case "System.Data.OleDb"
                                For i As Integer = 0 To sDatensatz.Columns.Count - 1 Step 1
                                    .Append("?")
                                    .Append(", ")

                                    dpm = providerFactory.CreateParameter()
                                    parameterCollection.Add(dpm)
                                Next

                            Case "System.Data.Odbc"
                                For i As Integer = 0 To sDatensatz.Columns.Count - 1 Step 1
                                    .Append("?")
                                    .Append(", ")

                                    dpm = providerFactory.CreateParameter()                                    
                                    parameterCollection.Add(dpm)
                                Next

                        End Select

                        'removing last comma
                        .Remove(strSql.Length - 2, 2)

                        .Append(")")

                    End With

                    Dim command As DbCommand = providerFactory.CreateCommand()
                    command.CommandText = strSql.ToString()
                    command.Connection = connection

                    lastSql = command.CommandText() & vbCrLf

                    ' The parameters are added in column order, so parameter o always belongs to
                    ' column o.
                    For i As Integer = 0 To sDatensatz.Columns.Count - 1 Step 1                        
                        command.Parameters.Add(parameterCollection.Item(i))
                    Next

                    ' For each row only Value and DbType change. For SqlClient and the row ("A",
                    ' 5), the command INSERT INTO T (Name, Qty) VALUES (@Name, @Qty) runs with
                    ' @Name="A" and @Qty=5.
                    For i As Integer = 0 To sDatensatz.Rows.Count - 1 Step 1

                        For o As Integer = 0 To sDatensatz.Columns.Count - 1 Step 1

                            command.Parameters.Item(o).Value = sDatensatz.Rows.Item(i).Item(o)
                            ' DbType is set after Value, so the type from getDBType replaces
                            ' whatever type the provider inferred from the value.
                            command.Parameters.Item(o).DbType = getDBType(sDatensatz.Columns(o).DataType)

                            lastSql = lastSql & command.Parameters.Item(o).ParameterName() & "=" & command.Parameters.Item(o).Value() & vbCrLf

                        Next

                        Dim result As Integer = command.ExecuteNonQuery()

                        ' A row count below 1 is treated as a failed insert. The throw skips the
                        ' remaining rows and goes to the Catch below.
                        If result < 1 Then
                            Throw New DataException(translate.GetString("DBConnection1") & vbCrLf & command.CommandText)
                        End If

                    Next

                Else

                    With strSql

                        .Append("INSERT INTO ")
                        .Append(dbTable)
                        .Append(" (")

                        For i As Integer = 0 To sDatensatz.Columns.Count - 1 Step 1
                            .Append(sDatensatz.Columns(i).ColumnName)
                            .Append(", ")
                        Next

                        'removing last comma
                        .Remove(strSql.Length - 2, 2)

                        .Append(") VALUES (")

                        ' Each placeholder is "?" plus the column index, wrapped in the delimiter
                        ' for string and date columns. Columns Name (String) and Qty (Integer)
                        ' with delimiter ' give "VALUES ('?0', ?1)".
                        For i As Integer = 0 To sDatensatz.Columns.Count - 1 Step 1
                            .Append(getSQLDelimiter(sDatensatz.Columns(i).DataType, connectionParams))
                            .Append("?")
                            .Append(i)
                            .Append(getSQLDelimiter(sDatensatz.Columns(i).DataType, connectionParams))
                            .Append(", ")
                        Next

                        'removing last comma
                        .Remove(strSql.Length - 2, 2)

                        .Append(")")

                    End With

                    For i As Integer = 0 To sDatensatz.Rows.Count - 1 Step 1

                        ' Each row starts from a fresh copy of the template, so every placeholder
                        ' is present again.
                        Dim stmt As New System.Text.StringBuilder(strSql.ToString())

                        'replace the highest placeholders first, so "?1" does not hit "?10"
                        For o As Integer = sDatensatz.Columns.Count - 1 To 0 Step -1
                            Dim sDelim As String = getSQLDelimiter(sDatensatz.Columns(o).DataType, connectionParams)
                            If Not IsDBNull(sDatensatz.Rows.Item(i).Item(o)) Then
                                Dim sWert As String
                                ' In VB a Nothing delimiter compares equal to "", so when no
                                ' SQLdelimiter is configured every value goes through the
                                ' invariant-culture branch.
                                If sDelim = "" Then
                                    'a value written without delimiters is a number or flag, written with a decimal point
                                    sWert = Convert.ToString(sDatensatz.Rows.Item(i).Item(o), Globalization.CultureInfo.InvariantCulture)
                                Else
                                    'the delimiter inside a value is doubled, so it cannot end the literal
                                    sWert = Replace(CStr(sDatensatz.Rows.Item(i).Item(o)), sDelim, sDelim & sDelim)
                                End If
                                ' For the row ("it's", 7), the template becomes "VALUES ('it''s',
                                ' 7)". A DBNull in Name gives "VALUES (NULL, 7)" instead.
                                stmt.Replace("?" & o, sWert)
                            Else
                                'an empty cell is NULL, without the delimiters around its placeholder
                                stmt.Replace(sDelim & "?" & o & sDelim, "NULL")
                            End If
                        Next

                        ' Each row gets its own command, and lastSql holds only the statement of
                        ' the current row.
                        Dim command As DbCommand = providerFactory.CreateCommand()
                        command.CommandText = stmt.ToString()
                        command.Connection = connection
                        lastSql = command.CommandText
                        Dim result As Integer = command.ExecuteNonQuery()

                        If result < 1 Then
                            Throw New DataException(translate.GetString("DBConnection1") & vbCrLf & command.CommandText)
                        End If

                    Next

                End If

            End If

            'this part makes it possible to call a storedProcedure (for pre/post/intermediate-processing of data) 
            'after writing the data to the database. because we have not implemented a generic System.Data.SqlClient independent caller
            'for procedures you have to make shure that the procedure does not accept any parameters and that it can 
            'handle the expected sDatensatz to process.
            If connectionParams.NeedsStoredProcedure AndAlso Not String.IsNullOrEmpty(connectionParams.StoredProcedure) Then

                ' Runs on the same open connection after all inserts. NeedsStoredProcedure is the
                ' flag read from CustomInfo, and the name is sent as plain command text with no
                ' parameters.
                Dim command As DbCommand = providerFactory.CreateCommand()
                command.CommandText = connectionParams.StoredProcedure
                command.Connection = connection

                lastSql = command.CommandText
                Dim result As Integer = command.ExecuteNonQuery()

                ' Only a count of exactly 0 counts as failure; a negative count passes.
                If result = 0 Then
                    Throw New DataException(translate.GetString("DBConnection2"))
                End If

            End If

            Return True

        Catch exc As Exception

            ' The message is followed by the last SQL text. In the parameter branch, that text
            ' also lists the parameter values of every row sent up to the failing one.
            errorMessage = exc.Message & vbCrLf & lastSql
            Return False

        Finally

            ' The connection is closed whether the write succeeded or failed; any stored procedure
            ' has already run by this point.
            connection.Close()

        End Try

    End Function

    ''' <summary>
    ''' Repeats the open, execute, check and close cycle of writeData's stored-procedure step, for a
    ''' procedure name or statement given by the caller.
    ''' </summary>
    Public Function execStoredProcedure(ByVal sProcedure As String, ByRef connectionParams As ConParams) As Boolean
        Dim lastSql As String = ""

        initConnection(connectionParams)
        connection = providerFactory.CreateConnection()

        Try
            connection.ConnectionString = connStringBuilder.ConnectionString
            connection.Open()
            errorMessage = Nothing

            Dim command As DbCommand = providerFactory.CreateCommand()
            command.CommandText = sProcedure
            command.Connection = connection

            lastSql = command.CommandText
            Dim result As Integer = command.ExecuteNonQuery()

            If result = 0 Then
                Throw New DataException(translate.GetString("DBConnection2"))
            End If

            Return True

        Catch exc As Exception

            errorMessage = exc.Message & vbCrLf & lastSql
            Return False

        Finally

            connection.Close()

        End Try

    End Function

    ''' <summary>
    ''' Opens the shared connection and leaves it open for readData. Nothing here closes it, so
    ''' closeConn must follow.
    ''' </summary>
    Public Function openConn(ByVal connectionParams As ConParams) As Boolean

        initConnection(connectionParams)
        connection = providerFactory.CreateConnection()

        Try

            connection.ConnectionString = connStringBuilder.ConnectionString
            connection.Open()
            errorMessage = Nothing

        Catch exc As Exception

            errorMessage = exc.Message
            Return False

        End Try

        Return True

    End Function

    ''' <summary>
    ''' If openConn was never called, connection is Nothing; the resulting exception is reported as
    ''' False with its message.
    ''' </summary>
    Public Function closeConn() As Boolean

        Try
            connection.Close()
            errorMessage = Nothing

        Catch exc As Exception

            errorMessage = exc.Message
            Return False

        End Try

        Return True

    End Function

    ''' <summary>
    ''' Runs a SELECT on the connection opened by openConn; readData neither opens nor closes it.
    ''' sFields and dbTable go into the SQL unchanged, while sValue is quoted with its apostrophes
    ''' doubled. It returns Nothing both for no rows and for an error, so only getErrorMessage tells
    ''' the two apart.
    ''' </summary>
    Public Function readData(ByVal dbTable As String, ByVal sKey As String, ByVal sValue As String, ByVal sFields As String) As DataTable

        Dim reader As DbDataReader = Nothing

        Try

            errorMessage = Nothing
            Dim strSql As New System.Text.StringBuilder
            Dim parameterCollection As New Collections.Generic.List(Of DbParameter)

            With strSql
                .Append("SELECT " & sFields & " FROM ")
                .Append(dbTable)

                ' Example: dbTable "Items", sKey "Id", sValue "42" and sFields "*" give "SELECT *
                ' FROM Items WHERE Id = '42'". With an empty sKey, no WHERE clause is added.
                If Not sKey = String.Empty Then
                    .Append(" WHERE ")
                    .Append(sKey & " = '" & Replace(sValue, "'", "''") & "'")
                End If

            End With

            Dim command As DbCommand = providerFactory.CreateCommand()
            command.CommandText = strSql.ToString()
            command.Connection = connection

            'some databases like infoflexx need the " ' "
            'this part makes sure that both posibilities are handled well.
            Try
                ' If the quoted form fails, the query is retried once with every apostrophe
                ' removed from the whole statement. This happens only when sValue is a plain
                ' number or no key was given, so "WHERE Id = '42'" becomes "WHERE Id = 42".
                ' Otherwise the first exception is rethrown to the outer Catch.
                reader = command.ExecuteReader()
            Catch exc As Exception
                'we try again without the "'" (only for numeric values)
                If Not sKey = String.Empty AndAlso Not isPlainNumber(sValue) Then
                    Throw
                End If
                command.CommandText = strSql.ToString().Replace("'", "")
                reader = command.ExecuteReader()
            End Try

            ' Columns are created from the reader's field names while the first row is read, all
            ' typed String, so numbers and dates come back as text.
            If reader.HasRows Then
                Dim dtm As New DataTable
                While reader.Read()
                    Dim row As DataRow = dtm.NewRow()
                    For i As Integer = 0 To reader.FieldCount - 1 Step 1
                        If dtm.Columns.Count - 1 < i Then
                            dtm.Columns.Add(reader.GetName(i), GetType(String))
                        End If
                        row(i) = reader.Item(i)
                    Next
                    dtm.Rows.Add(row)
                End While
                reader.Close()
                Return dtm
            Else
                ' An empty result gives Nothing rather than an empty table, and errorMessage stays
                ' empty.
                Return Nothing
            End If

        Catch exc As Exception

            errorMessage = exc.Message
            Return Nothing

        Finally

            ' The reader is closed and disposed on every path; if ExecuteReader failed both times,
            ' reader is still Nothing and this is skipped.
            If Not reader Is Nothing Then
                If Not reader.IsClosed() Then
                    reader.Close()
                End If
                reader.Dispose()
            End If

        End Try

    End Function

    ''' <summary>
    ''' Accepts only an optional leading sign, digits and a point as the decimal separator. "-12.5"
    ''' gives True; "1,000", "1e3", " 5" and "" give False.
    ''' </summary>
    Private Function isPlainNumber(ByVal sValue As String) As Boolean

        Dim dValue As Decimal
        Return Not String.IsNullOrEmpty(sValue) AndAlso _
            Decimal.TryParse(sValue, System.Globalization.NumberStyles.AllowLeadingSign Or System.Globalization.NumberStyles.AllowDecimalPoint, _
                             System.Globalization.CultureInfo.InvariantCulture, dValue)

    End Function

    ''' <summary>
    ''' Returns the delimiter placed around a column's values in literal SQL: the configured
    ''' SQLDelmiter for String and Date columns, and "" for all others, so numbers and flags are
    ''' written bare.
    ''' </summary>
    Public Function getSQLDelimiter(ByVal typ As Type, ByRef connectionParams As ConParams) As String

        If typ Is GetType(String) Then
            Return connectionParams.SQLDelmiter
        ElseIf typ Is GetType(Date) Then
            Return connectionParams.SQLDelmiter
        ElseIf typ Is GetType(DateTime) Then
            Return connectionParams.SQLDelmiter
        End If

        Return ""

    End Function

End Class
