Imports System.Reflection
Imports System.Runtime.InteropServices

<Assembly: AssemblyTitle("Boomerang")>
<Assembly: AssemblyDescription("E-ticket and itinerary from the booking open in the Galileo terminal")>
<Assembly: AssemblyProduct("Boomerang")>
<Assembly: AssemblyCopyright("Copyright © Boomerang. E-ticket and itinerary printing for travel agents.")>
<Assembly: AssemblyTrademark("Boomerang")>
<Assembly: ComVisible(False)>
<Assembly: AssemblyVersion("1.0.0.0")>
<Assembly: AssemblyFileVersion("1.0.0.0")>
<Assembly: Runtime.CompilerServices.InternalsVisibleTo("Boomerang.Tests")>
