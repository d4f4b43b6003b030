<Assembly: System.Reflection.AssemblyTitle("ComControl")>
