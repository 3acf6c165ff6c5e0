' The title and version the licence information shows (My.Application.Info).
<Assembly: System.Reflection.AssemblyTitle("IPRORevisionMgr")>
<Assembly: System.Reflection.AssemblyVersion("1.0.0.0")>
