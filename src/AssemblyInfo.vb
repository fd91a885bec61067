' The tests drive the program's forms and modules, which are Friend.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Selvotro.Tests")>
' The version the About box shows; Help > Check Online for Update compares the published one with it.
<Assembly: System.Reflection.AssemblyVersion("5.0.9.1")>
