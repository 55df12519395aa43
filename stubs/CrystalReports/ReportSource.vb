' Stand-in for the Crystal Reports report-source types (namespace CrystalDecisions.ReportSource):
' the cached-report interface a typed report's cache wrapper implements, and its default timeout.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.ReportSource

	Public Interface ICachedReport
		Property IsCacheable() As Boolean
		Property ShareDBLogonInfo() As Boolean
		Property CacheTimeOut() As TimeSpan
		Function CreateReport() As ReportDocument
		Function GetCustomizedCacheKey(ByVal request As RequestContext) As String
	End Interface

	Public NotInheritable Class CachedReportConstants
		Public Shared ReadOnly DEFAULT_TIMEOUT As TimeSpan = TimeSpan.FromMinutes(5)
	End Class

End Namespace
