Imports System.Reflection
Imports System.Runtime.InteropServices

' The DataRecorder's identity, from the constants of AssemblyVersion.vb. The test assembly may
' reach the program's Friend members.
<Assembly: AssemblyTitle(AssemblyVersion.ApplicationName)>
<Assembly: AssemblyDescription(AssemblyVersion.ApplicationName)>
<Assembly: AssemblyCompany(AssemblyVersion.CompanyFull)>
<Assembly: AssemblyProduct(AssemblyVersion.ApplicationName)>
<Assembly: AssemblyCopyright(AssemblyVersion.Copyright)>
<Assembly: Guid(AssemblyVersion.GUID)>
<Assembly: AssemblyVersion(AssemblyVersion.Version)>
<Assembly: AssemblyFileVersion(AssemblyVersion.Version)>
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("DR.Tests")>
