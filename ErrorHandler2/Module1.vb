''' <summary>
''' Declares an STA-marked Main entry point that does nothing when run.
''' </summary>
Module Module1

    <STAThread()> _
    Sub Main()

    End Sub

End Module
