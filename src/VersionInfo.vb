Imports System.Reflection
' Following is version information (for automated version control).
<Assembly: AssemblyVersion("3.0.*")> 'have to change the .config version also
<Assembly: AssemblyDescription("Controls the automated Norridex IV Curve Tracer")> 
