' AppState, clsCMain.OpenCompany and clsPMain.SetProgramMode are Friend; the tests reach them by name.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("RenbeTix.Tests")>
