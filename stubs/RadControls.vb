' Stand-in for the two controls of the outside UI control suite that the page uses; no registry
' serves that suite. RadScriptManager is the framework's ScriptManager, which does the real work
' for the members the page sets. RadAjaxPanel is a plain Panel: it renders its content, without
' partial updates.
Namespace Telerik.Web.UI

    Public Class RadScriptManager
        Inherits System.Web.UI.ScriptManager
    End Class

    Public Class RadAjaxPanel
        Inherits System.Web.UI.WebControls.Panel
    End Class

End Namespace
