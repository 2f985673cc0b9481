Option Strict On
Option Explicit On 

Public Enum Responses
    Unrecognized
    Incomplete
    Ack
    Nak
    Over
    Nofile
End Enum
''' <summary>
''' Recognises one scanner reply at a time, fed one byte per call: ACK, NAK, OVER or NOFILE, each
''' closed by a carriage return.
''' </summary>
Public Class ByteParser

    Private state As Integer = 0
    ''' <summary>
    ''' Only state 4 reads prev: ACK and NAK both reach it, after "AC" or "NA", and prev tells them
    ''' apart.
    ''' </summary>
    Private prev As Integer = -1
    Private _Response As Responses = Responses.Incomplete

    Public ReadOnly Property Response() As Responses
        Get
            Return _Response
        End Get
    End Property

    ''' <summary>
    ''' Returns True once a reply is finished, either by its closing carriage return or by an
    ''' unexpected byte, and Response then holds the outcome; returns False while more bytes are
    ''' needed.
    ''' </summary>
    Public Function ParseByte(ByVal data As Byte) As Boolean

        Select Case state
            Case 0 ' looking for first char
                Select Case data
                    Case 65 ' "A"
                        state = 1
                        prev = 0
                        ' Response goes back to Incomplete only when a new reply starts, so a
                        ' finished result stays readable until the next first letter arrives.
                        _Response = Responses.Incomplete
                        Return False
                    Case 78 ' "N"
                        state = 2
                        prev = 0
                        _Response = Responses.Incomplete
                        Return False
                    Case 79 ' "O"
                        state = 3
                        prev = 0
                        _Response = Responses.Incomplete
                        Return False
                    ' Any byte other than A, N or O, including a stray carriage return, gives
                    ' Unrecognized at once.
                    Case Else ' out of sequence, unrecognized input, reset
                        Reset()
                        _Response = Responses.Unrecognized
                        Return True
                End Select
            Case 1 ' "AC", for ACK (end of data in R command) (must be "K" for success)
                Select Case data
                    Case 67 ' "C"
                        state = 4
                        prev = 1
                        _Response = Responses.Incomplete
                        Return False
                    ' The byte that breaks a sequence is dropped, not re-read as a new first
                    ' letter, so "AN" gives Unrecognized and the N is lost.
                    Case Else ' out of sequence, unrecognized input, reset
                        Reset()
                        _Response = Responses.Unrecognized
                        Return True
                End Select
            Case 2 ' "NA" for NAK (unsuccessful D command) and "NO" for NOFILE (unsuccessful L command)
                Select Case data
                    Case 65 ' "A"
                        state = 4
                        prev = 2
                        _Response = Responses.Incomplete
                        Return False
                    Case 79 '"O"
                        state = 7
                        prev = 2
                        _Response = Responses.Incomplete
                        Return False
                    Case Else ' out of sequence, unrecognized input, reset
                        Reset()
                        _Response = Responses.Unrecognized
                        Return True
                End Select
            Case 3 ' "OV" for OVER (end of R command)
                Select Case data
                    Case 86 '"V"
                        state = 8
                        prev = 3
                        _Response = Responses.Incomplete
                        Return False
                    Case Else ' out of sequence, unrecognized input, reset
                        Reset()
                        _Response = Responses.Unrecognized
                        Return True
                End Select
            Case 4 ' "K" for ACK (successful D command) and NAK (successful L command)
                Select Case data
                    Case 75 '"K"
                        Select Case prev
                            Case 1 ' ACK
                                ' The full word sets the result but still returns False; the reply
                                ' counts as finished only when state 16 sees the carriage return.
                                state = 16
                                _Response = Responses.Ack
                                Return False
                            Case 2 ' NAK
                                state = 16
                                _Response = Responses.Nak
                                Return False
                        End Select
                    Case Else ' out of sequence, unrecognized input, reset
                        Reset()
                        _Response = Responses.Unrecognized
                        Return True
                End Select
            Case 7 ' "OF" for NOFILE (unsuccessful L command)
                Select Case data
                    Case 70 ' "F"
                        state = 10
                        prev = 7
                        _Response = Responses.Incomplete
                        Return False
                    Case Else
                        Reset()
                        _Response = Responses.Unrecognized
                        Return True
                End Select
            Case 8 ' "OVE" for OVER (end of R command)
                Select Case data
                    Case 69 '"E"
                        state = 14
                        prev = 8
                        _Response = Responses.Incomplete
                        Return False
                    Case Else ' out of sequence, unrecognized input, reset
                        Reset()
                        _Response = Responses.Unrecognized
                        Return True
                End Select
            Case 10 ' "OFI" for NOFILE (unsuccessful L command)
                Select Case data
                    Case 73 '"I"
                        state = 11
                        prev = 10
                        _Response = Responses.Incomplete
                        Return False
                    Case Else ' out of sequence, unrecognized input, reset
                        Reset()
                        _Response = Responses.Unrecognized
                        Return True
                End Select
            Case 11 ' "OFIL" for NOFILE (unsuccessful L command)
                Select Case data
                    Case 76 '"L"
                        state = 12
                        prev = 11
                        _Response = Responses.Incomplete
                        Return False
                    Case Else ' out of sequence, unrecognized input, reset
                        Reset()
                        _Response = Responses.Unrecognized
                        Return True
                End Select
            Case 12 ' "OFILE" for NOFILE (unsuccessful L command)
                Select Case data
                    Case 69 '"E"
                        state = 16
                        _Response = Responses.Nofile
                        Return False
                    Case Else ' out of sequence, unrecognized input, reset
                        Reset()
                        _Response = Responses.Unrecognized
                        Return True
                End Select
            Case 14 ' "OVER" for OVER (end of R command)
                Select Case data
                    Case 82 '"R"
                        state = 16
                        _Response = Responses.Over
                        Return False
                    Case Else ' out of sequence, unrecognized input, reset
                        Reset()
                        _Response = Responses.Unrecognized
                        Return True
                End Select
            Case 16 ' possible carriage return at end of above responses
                Select Case data
                    ' Reset clears state and prev but not _Response, so the Ack, Nak, Over or
                    ' Nofile result survives for the caller.
                    Case 13 ' carriage return
                        Reset()
                        Return True
                    ' A complete word followed by anything but a carriage return turns the whole
                    ' reply into Unrecognized.
                    Case Else ' out of sequence, unrecognized input, reset
                        Reset()
                        _Response = Responses.Unrecognized
                        Return True
                End Select
        End Select
    End Function
    ''' <summary>
    ''' Leaves Response as it is, so after a reset mid-reply it still reads Incomplete until the
    ''' next byte.
    ''' </summary>
    Public Sub Reset()
        state = 0
        prev = -1
    End Sub

End Class
