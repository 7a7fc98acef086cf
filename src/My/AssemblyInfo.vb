' What My.Application.Info and Application.ProductVersion give the program: the trademark names
' its data folder, and the date in brackets at the end of the copyright is the release date.
<Assembly: System.Reflection.AssemblyTitle("SDRMemory")>
<Assembly: System.Reflection.AssemblyDescription("Memory channels, favorites and scans for PowerSDR")>
<Assembly: System.Reflection.AssemblyCompany("FENVEVIK")>
<Assembly: System.Reflection.AssemblyProduct("SDRMemory")>
<Assembly: System.Reflection.AssemblyCopyright("Copyright © 2026 FENVEVIK (2026-12-16)")>
<Assembly: System.Reflection.AssemblyTrademark("FENVEVIK")>
<Assembly: System.Reflection.AssemblyVersion("1.0.0.0")>
<Assembly: System.Reflection.AssemblyFileVersion("1.0.0.0")>
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("SDRMemory.Tests")>
