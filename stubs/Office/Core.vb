' Stand-in for Office's ribbon interfaces (Microsoft.Office.Core), which can't be had here.
' The host program in stubs/Outlook implements IRibbonUI and IRibbonControl and calls the add-in's
' IRibbonExtensibility.
Namespace Microsoft.Office.Core

    Public Interface IRibbonExtensibility
        Function GetCustomUI(ByVal RibbonID As String) As String
    End Interface

    Public Interface IRibbonUI
    End Interface

    Public Interface IRibbonControl
        ReadOnly Property Id As String
        ReadOnly Property Tag As String
    End Interface

End Namespace
