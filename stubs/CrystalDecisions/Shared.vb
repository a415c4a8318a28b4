' Stands in for the report engine's CrystalDecisions.Shared (ExportOptions, RequestContext), which
' cannot be had off Windows. The program only names these types; it sets no member of them.

Namespace Global.CrystalDecisions.Shared

    Public Class ExportOptions
    End Class

    Public Class RequestContext
    End Class

End Namespace
