Imports System.Reflection

' The program's name and version. Application.ProductName names the program in its texts, window title,
' single-instance mutex and log; the file version is the version main_Start shows and the update check sends.
<Assembly: AssemblyTitle("RALMETEC")>
<Assembly: AssemblyProduct("RALMETEC")>
<Assembly: AssemblyVersion("8.0.0.0")>
<Assembly: AssemblyFileVersion("8.0.0.0")>
