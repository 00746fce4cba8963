Imports System.Reflection

<Assembly: AssemblyTitle("MelvaRix Change EX")>
<Assembly: AssemblyProduct("MelvaRix Change EX")>
<Assembly: AssemblyVersion("1.0.0.0")>
<Assembly: AssemblyFileVersion("1.0.0.0")>
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Tests")>
