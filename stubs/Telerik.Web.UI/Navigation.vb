' Stand-in for Telerik's tab strip, multi page and button: plain HTML rendered on the server.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Enum TabStripOrientation
    HorizontalTop
End Enum

Public Class RadTab
    Inherits Control

    Public Property Text As String
End Class

Public Class RadTabCollection
    Inherits List(Of RadTab)
End Class

''' <summary>
''' Renders the tab captions, the selected one with the class rtsSelected.
''' </summary>
Public Class RadTabStrip
    Inherits WebControl

    Public Sub New()
        MyBase.New(HtmlTextWriterTag.Div)
    End Sub

    Public ReadOnly Property Tabs As New RadTabCollection
    Public Property Orientation As TabStripOrientation
    Public Property SelectedIndex As Integer
    Public Property MultiPageID As String
    Public Property Skin As String
    Public Property CausesValidation As Boolean

    Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
        For index As Integer = 0 To Tabs.Count - 1
            writer.AddAttribute(HtmlTextWriterAttribute.Class, If(index = SelectedIndex, "rtsSelected", "rtsTab"))
            writer.RenderBeginTag(HtmlTextWriterTag.Span)
            writer.WriteEncodedText(Tabs(index).Text)
            writer.RenderEndTag()
        Next
    End Sub
End Class

''' <summary>
''' Renders its selected page view and the markup around the views.
''' </summary>
Public Class RadMultiPage
    Inherits WebControl

    Public Sub New()
        MyBase.New(HtmlTextWriterTag.Div)
    End Sub

    Public Property SelectedIndex As Integer

    Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
        Dim pageViews As List(Of RadPageView) = Controls.OfType(Of RadPageView)().ToList()
        For Each child As Control In Controls
            If Not TypeOf child Is RadPageView OrElse pageViews.IndexOf(CType(child, RadPageView)) = SelectedIndex Then
                child.RenderControl(writer)
            End If
        Next
    End Sub
End Class

Public Class RadPageView
    Inherits Panel
End Class

''' <summary>
''' A submit button whose postback raises Click.
''' </summary>
Public Class RadButton
    Inherits Button

    Public Property Skin As String
End Class
