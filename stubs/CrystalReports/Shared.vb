' Stand-in for the shared Crystal Reports types the program names (namespace
' CrystalDecisions.Shared): the request context of a cached report and the export options type,
' which the program only uses as a type.
Namespace CrystalDecisions.Shared

	Public Class RequestContext
	End Class

	Public Class ExportOptions
	End Class

End Namespace
