Imports CS3000.Utilities
Imports System.Text.RegularExpressions
Imports System.Text

Namespace Configuration

    ''' <summary>
    ''' A configuration parameter of the scanner
    ''' </summary>
    ''' <remarks>
    ''' In the dictionary built by <see cref="ConfigParser"/>, the key of a <code>ScanParam</code>
    ''' entry is a concatenation of its fields separated by <see cref="Parameter.ParameterSeparator"/>.
    ''' </remarks>
    Public Class Parameter

        ''' <summary>
        ''' The separator used in the keys used for the config parameter dictionary
        ''' </summary>
        Public Const ParameterSeparator As String = "|"
        Protected NameValue As String
        Protected ValueValue As String
        Protected PrefixValue As String
        Protected SuffixValue As String

        Public ReadOnly Property Name() As String
            Get
                Return NameValue
            End Get
        End Property

        Public Property Value() As String
            Get
                Return ValueValue
            End Get
            Set(ByVal value As String)
                ValueValue = value
            End Set
        End Property

        Public ReadOnly Property Prefix() As String
            Get
                Return PrefixValue
            End Get
        End Property

        Public ReadOnly Property Suffix() As String
            Get
                Return SuffixValue
            End Get
        End Property

        Public Sub New(name As String, value As String)
            Me.New(name, value, Nothing, Nothing)
        End Sub

        Public Sub New(name As String, value As String, prefix As String)
            Me.New(name, value, prefix, Nothing)
        End Sub

        Public Sub New(name As String, value As String, prefix As String, suffix As String)
            NameValue = name
            ValueValue = value
            PrefixValue = prefix
            SuffixValue = suffix
        End Sub

        Public Overrides Function Equals(obj As Object) As Boolean
            If obj Is Nothing Then Return False
            Dim o As Parameter = TryCast(obj, Parameter)
            If o Is Nothing Then Return False
            ' Suffix is not compared, so two parameters that differ only in suffix are equal.
            If Name = o.Name And Value = o.Value And Prefix = o.Prefix Then
                Return True
            End If
            Return False
        End Function

    End Class


    Public Class Matcher
        Dim values As List(Of String)
        Dim rg As Regex
        Dim matchFlag As Boolean
        Public Sub New(match As Boolean)
            matchFlag = match
        End Sub
        Public Sub New(ParamArray values As String())
            Me.New(False)
            Me.values = New List(Of String)(values)
        End Sub
        Public Sub New(rg As Regex)
            Me.New(False)
            Me.rg = rg
        End Sub
        ''' <summary>
        ''' The list is tested first, then the pattern, then the constant. A matcher built with no
        ''' strings holds an empty list and never matches.
        ''' </summary>
        Public Function Match(value As String) As Boolean
            If values IsNot Nothing Then Return values.Contains(value)
            If rg IsNot Nothing Then Return rg.IsMatch(value)
            Return matchFlag
        End Function
    End Class

    ''' <summary>
    ''' Reads the scanner configuration from the scanner and stores it in a dictionary.
    ''' </summary>
    Public Class ConfigParser

        Private reader As LineReader

        ''' <param name="reader">
        ''' A <see cref="LineReader">LineReader</see> that wraps the stream from which the 
        ''' configuration will be read. 
        ''' </param>
        Public Sub New(reader As LineReader)
            Me.reader = reader
        End Sub

        ''' <summary>
        ''' Parses the scanner configuration
        ''' </summary>
        ''' <returns>A dictionary containing the configuration parameters as key/value pairs</returns>
        ''' <remarks>The data stream is read synchronously</remarks>
        Public Function Parse() As IDictionary(Of String, Parameter)
            Dim line As String
            Dim v(), w() As String
            Dim key, verstring As String
            Dim c As New Dictionary(Of String, Parameter)

            For Each line In reader.Read()
                ' Each line must contain "=", otherwise v(1) is out of range; any text after a
                ' second "=" is dropped.
                v = line.Split("="c)
                If v(0) = "ScanParam" Then
                    ' The last comma field is the value and the earlier fields form both key and
                    ' prefix. For "ScanParam=A,B,C" the key is "A|B", the prefix "A,B," and the
                    ' value "C", so writing it back gives the same line.
                    w = v(1).Split(","c)
                    key = ""
                    verstring = ""
                    ' With a single field the loop does not run, leaving key and prefix empty.
                    For i As Integer = 0 To w.Length - 2
                        key += w(i)
                        If i < w.Length - 2 Then
                            key += Parameter.ParameterSeparator
                        End If
                        verstring += w(i) + ","
                    Next
                    ' Dictionary.Add throws ArgumentException on a duplicate key, so two ScanParam
                    ' lines with the same leading fields, or a repeated name, stop the parse.
                    c.Add(key, New Parameter(v(0), w(w.Length - 1), verstring))
                Else
                    If v(0) = "Separator" Then
                        ' Every leading and trailing quote is trimmed from the value, and the
                        ' quote prefix and suffix put one back on each side when written.
                        c.Add(v(0), New Parameter(v(0), v(1).Trim("'"c), "'", "'"))
                    Else
                        c.Add(v(0), New Parameter(v(0), v(1)))
                    End If
                End If
            Next
            Return c
        End Function

    End Class

    ''' <summary>
    ''' Iterates over the configuration dictionary, creates a parameter string for each one 
    ''' and writes them to the output stream.
    ''' </summary>
    ''' <remarks>If the <code>Prefix</code> field is <code>null</code>, it will not be output.</remarks>
    Public Class ConfigWriter

        Private config As ICollection(Of Parameter)
        Private writer As LineWriter
        Public Property Configuration() As ICollection(Of Parameter)
            Get
                Return config
            End Get
            Set(value As ICollection(Of Parameter))
                config = value
            End Set
        End Property

        ''' <param name="writer">
        ''' A <see cref="LineWriter"/> that wraps the stream to which the
        ''' configuration will be written.
        ''' </param>
        Public Sub New(writer As LineWriter)
            Me.writer = writer
        End Sub

        ''' <summary>
        ''' Writes the configuration to the output stream
        ''' </summary>
        Public Sub WriteConfig()
            Dim sb As New StringBuilder
            Dim lst As New List(Of String)

            ' Configuration must be set before this call, since a Nothing collection cannot be
            ' enumerated. Lines are written in the collection's enumeration order.
            For Each p As Parameter In Configuration
                ' The builder is reused, so it is cleared for each parameter.
                sb.Length = 0
                sb.Append(p.Name)
                sb.Append("=")
                If p.Prefix IsNot Nothing Then sb.Append(p.Prefix)
                sb.Append(p.Value)
                If p.Suffix IsNot Nothing Then sb.Append(p.Suffix)
                lst.Add(sb.ToString)
            Next
            writer.Write(lst)
        End Sub
    End Class

End Namespace
