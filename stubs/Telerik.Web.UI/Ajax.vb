' Stand-in for Telerik's AJAX controls. No AJAX request ever runs: the settings are kept, the
' panels render their children in a div, and every postback is an ordinary full postback.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class RadScriptManager
    Inherits Control

    Public Property AsyncPostBackTimeout As Integer
End Class

Public Class RadAjaxManager
    Inherits WebControl

    Public ReadOnly Property AjaxSettings As New AjaxSettingsCollection

    Protected Overrides Sub Render(writer As HtmlTextWriter)
    End Sub
End Class

Public Class AjaxSetting
    Public Property AjaxControlID As String
    Public ReadOnly Property UpdatedControls As New AjaxUpdatedControlsCollection
End Class

Public Class AjaxSettingsCollection
    Inherits List(Of AjaxSetting)
End Class

Public Class AjaxUpdatedControl
    Public Property ControlID As String
    Public Property UpdatePanelRenderMode As UpdatePanelRenderMode
End Class

Public Class AjaxUpdatedControlsCollection
    Inherits List(Of AjaxUpdatedControl)
End Class

Public Class RadAjaxPanel
    Inherits Panel
End Class

''' <summary>
''' Shown only while an AJAX request runs, so it never renders.
''' </summary>
Public Class RadAjaxLoadingPanel
    Inherits Panel

    Protected Overrides Sub Render(writer As HtmlTextWriter)
    End Sub
End Class

''' <summary>
''' Its render method delegate, set by the compiled page, writes the block's text.
''' </summary>
Public Class RadCodeBlock
    Inherits Control
End Class
