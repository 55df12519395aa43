Partial Class ReportStatistics
    Partial Public Class vwStatsDataTable

    End Class
End Class
