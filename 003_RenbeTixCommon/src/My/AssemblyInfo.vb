' cProgram.Version reads this assembly's version (Major.Minor.Build.Revision as "3.09.2.04"); the data
' version a company file carries (cConst.MINIMUM_VERSION and up) is checked against it when it opens.
<Assembly: System.Reflection.AssemblyVersion("3.9.2.4")>
