Imports System.Reflection
Imports System.Runtime.InteropServices

<Assembly: AssemblyTitle("OneClickHelp")>
<Assembly: AssemblyDescription("Turns Word documents and folders of HTML pages into help files, decompiles them, joins them into collections and turns a CHM back into a Word document.")>
<Assembly: AssemblyCompany("LanvaVel")>
<Assembly: AssemblyProduct("OneClickHelp")>
<Assembly: AssemblyCopyright("Copyright © LanvaVel")>
<Assembly: AssemblyTrademark("OneClickHelp")>
<Assembly: ComVisible(False)>
<Assembly: Guid("5b0e7f2c-8d0a-4c47-9a55-3f1c2e6d9b71")>
<Assembly: AssemblyVersion("3.0.0.0")>
<Assembly: AssemblyFileVersion("3.0.0.0")>
<Assembly: Runtime.CompilerServices.InternalsVisibleTo("OneClickHelp.Tests")>
