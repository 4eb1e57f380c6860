Imports System.Reflection
Imports System.Runtime.InteropServices

' General information about the assembly. Product is also the program's name in messages and the
' root of its registry settings (ApplicationTitle); the splash, logon and About windows show the
' copyright and version.

<Assembly: AssemblyTitle("SoilMate")>
<Assembly: AssemblyDescription("Soil and plant tests, sample orders, evaluations and fertiliser recommendations")>
<Assembly: AssemblyCompany("JalraNia")>
<Assembly: AssemblyProduct("SoilMate")>
<Assembly: AssemblyCopyright("Copyright © JalraNia")>
<Assembly: AssemblyTrademark("")>

<Assembly: ComVisible(False)>

<Assembly: AssemblyVersion("1.0.0.0")>
<Assembly: AssemblyFileVersion("1.0.0.0")>
