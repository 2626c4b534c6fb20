' The report classes that CrystalReportsCode.GenerateCrystalReports fills and previews. Their
' .rpt layouts are not in the sources, so each is the bare class over ReportClass; the viewer
' shows the report's name and the tables it was given.
Imports CrystalDecisions.CrystalReports.Engine

Public Class GasAnalysis
    Inherits ReportClass
End Class

Public Class LubeSheet
    Inherits ReportClass
End Class

Public Class LubeSheet2Stage
    Inherits ReportClass
End Class

Public Class FlowCurve
    Inherits ReportClass
End Class

Public Class FlowCurveSpanish
    Inherits ReportClass
End Class

Public Class FlowCurveRussian
    Inherits ReportClass
End Class

Public Class FlowCurveChinese
    Inherits ReportClass
End Class

Public Class SizingSpecSheet
    Inherits ReportClass
End Class

Public Class SizingSpecSheetSpanish
    Inherits ReportClass
End Class

Public Class SizingSpecSheetRussian
    Inherits ReportClass
End Class

Public Class SizingSpecSheetChinese
    Inherits ReportClass
End Class

Public Class SizingSpecSheet2Stage
    Inherits ReportClass
End Class

Public Class SizingSpecSheet2StageSpanish
    Inherits ReportClass
End Class

Public Class SizingSpecSheet2StageRussian
    Inherits ReportClass
End Class

Public Class SizingSpecSheet2StageChinese
    Inherits ReportClass
End Class

Public Class TorqueCurve
    Inherits ReportClass
End Class
