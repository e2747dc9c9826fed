Imports System.Reflection

' What My.Application.Info tells of the program: the title of the splash screen and of the exit
' question, the about box. The version stays that of every part (the machine code of the licence
' check and of the registration wizard SelriZo includes it, so they must agree).
<Assembly: AssemblyTitle("TelriLio")>
<Assembly: AssemblyDescription("财务、进销存、工资与委外的记账、报表和功能设计。")>
<Assembly: AssemblyCompany("")>
<Assembly: AssemblyProduct("TelriLio")>
<Assembly: AssemblyCopyright("")>
