<Assembly: System.Reflection.AssemblyTitle("ComControl")>
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Tests")>
