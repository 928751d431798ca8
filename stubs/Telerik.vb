' Stand-ins for the vendor's Telerik.Web.UI controls that the page declares, which no registry
' here serves. Without the vendor's Ajax, postbacks are full ones.
Namespace Telerik.Web.UI
    Public Class RadScriptManager
        Inherits System.Web.UI.ScriptManager
    End Class

    Public Class RadAjaxManager
        Inherits System.Web.UI.Control
    End Class

    ''' <summary>Renders its children.</summary>
    Public Class RadCodeBlock
        Inherits System.Web.UI.Control
    End Class
End Namespace
