' The Payroll classes and AppSession are Friend: the payroll program (N09P), which uses the
' employee and recipient classes, and the tests reach them by name.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("N09P")>
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("RenbeTix.Tests")>
