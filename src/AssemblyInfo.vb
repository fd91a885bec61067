' The tests drive the program's forms and modules, which are Friend.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Selvotro.Tests")>
