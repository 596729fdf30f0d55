' The Payroll classes and AppSession are Friend; the tests reach them by name.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("RenbeTix.Tests")>
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("N09P")>
