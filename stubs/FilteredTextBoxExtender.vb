' Stand-in for AjaxControlToolkit's FilteredTextBoxExtender, which no package here serves:
' the target box takes only the characters that FilterType allows, as the browser types them.
Namespace AjaxControlToolkit

    Public Enum FilterTypes
        Numbers
    End Enum

    Public Class FilteredTextBoxExtender
        Inherits System.Web.UI.Control

        Public Property TargetControlID As String
        Public Property FilterType As FilterTypes

        Protected Overrides Sub OnPreRender(e As System.EventArgs)
            MyBase.OnPreRender(e)
            Dim box As System.Web.UI.WebControls.WebControl = NamingContainer.FindControl(TargetControlID)
            box.Attributes("oninput") = "this.value=this.value.replace(/\D/g,'')"
        End Sub

    End Class

End Namespace
