' The VB tests reach the modules (Friend by default) of the program.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("MelveNix.Tests")>
