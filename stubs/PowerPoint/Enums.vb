' Stand-in for PowerPoint's object model (Microsoft.Office.Interop.PowerPoint), written for this project, in memory: enumerations.
Namespace Microsoft.Office.Interop.PowerPoint

    Public Enum PpSelectionType
        ppSelectionNone = 0
        ppSelectionShapes = 1
        ppSelectionText = 2
    End Enum

    Public Enum PpPlaceholderType
        ppPlaceholderSlideNumber = 1
    End Enum

End Namespace
