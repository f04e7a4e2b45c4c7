' Stand-in for Telerik.Web.UI: the page's plain controls and the skin registrar, only what the page calls.
Namespace Telerik.Web.UI

    Public Class RadCodeBlock
        Inherits Control
    End Class

    Public Class RadScriptManager
        Inherits Control
        Public Property AsyncPostBackTimeout As Integer
    End Class

    Public Class RadAjaxManager
        Inherits Control
        Public Property AsyncPostBackTimeout As Integer
    End Class

    Public Class RadAjaxPanel
        Inherits Panel
    End Class

    <ParseChildren(False)>
    Public Class RadToolTip
        Inherits WebControl
        Public Property TargetControlID As String

        Protected Overrides Sub OnPreRender(e As EventArgs)
            MyBase.OnPreRender(e)
            Dim content As New IO.StringWriter()
            RenderChildren(New HtmlTextWriter(content))
            CType(NamingContainer.FindControl(TargetControlID), WebControl).ToolTip = HttpUtility.HtmlDecode(content.ToString()).Trim()
        End Sub

        ''' <summary>
        ''' Unlike Telerik's popup, this stub renders nothing and instead copies its decoded text
        ''' into the target control's ToolTip.
        ''' </summary>
        Protected Overrides Sub Render(writer As HtmlTextWriter)
        End Sub
    End Class

End Namespace

Namespace Telerik.Web

    Public Class SkinRegistrar
        Public Shared Function GetWebResourceUrl(page As Page, type As Type, name As String) As String
            Return page.ClientScript.GetWebResourceUrl(type, name)
        End Function
    End Class

End Namespace
