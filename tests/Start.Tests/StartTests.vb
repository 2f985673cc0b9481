Imports System.IO
Imports System.Reflection
Imports Xunit

Public Class StartTests

    ''' <summary>
    ''' The start loads the profile named in global.ini (Default) from the data folder, which the program
    ''' names with backslashes (%SystemDrive%\my Documents\Device Communicator\Profiles\): the shipped
    ''' Default profile loads through readConfigProfile as the main profile and the file stays as it was.
    ''' </summary>
    <Fact>
    Public Sub ShippedDefaultProfileLoadsAsMainProfileAndStaysIntact()
        Dim asm As Assembly = GetType(RALMETEC.fMain).Assembly
        Dim shipped As String = Path.Combine(Path.GetDirectoryName(asm.Location), "Profiles", "Default.ini")
        Dim dataDir As String = Path.Combine(Path.GetTempPath(), "ralmetec-start-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(dataDir, "Profiles"))
        Dim target As String = Path.Combine(dataDir, "Profiles", "Default.ini")
        File.Copy(shipped, target)
        Try
            ' The program's globals (module modDeclarations), set as main_Start and set_Culture set them.
            Dim decl As Type = asm.GetType("RALMETEC.modDeclarations")
            Dim ral As RALMETEC.ralmetec_structure = CType(decl.GetField("ralmetec").GetValue(Nothing), RALMETEC.ralmetec_structure)
            ral.sPathProfile = dataDir & "\Profiles\"
            ral.sPathMyDoc = dataDir
            decl.GetField("ralmetec").SetValue(Nothing, ral)
            ' A missing file would stop the test in readConfigProfile's message box (needs MONO_IOMAP=all).
            Assert.True(File.Exists(ral.sPathProfile & "Default.ini"))
            decl.GetField("translate").SetValue(Nothing, New Resources.ResourceManager("RALMETEC.Resources", asm))
            decl.GetField("profile").SetValue(Nothing, New RALMETEC.profile_structure With {.FieldPropertyString = New String() {}})

            Dim loaded As New RALMETEC.profile_structure
            Assert.True(RALMETEC.RalmetecV8.Allg.readConfigProfile("Default", True, loaded))

            Assert.Equal("FILE", loaded.sScanner)
            Assert.Equal(2, loaded.FieldCount)
            Assert.StartsWith("[import.1]|Barcode|", loaded.FieldPropertyString(0))
            Assert.Equal(File.ReadAllText(shipped), File.ReadAllText(target))
        Finally
            Directory.Delete(dataDir, True)
        End Try
    End Sub

End Class
