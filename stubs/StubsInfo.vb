' Stand-ins for third-party products that no registry serves; README.md names each one.
<Assembly: System.Reflection.AssemblyTitle("Stubs")>
