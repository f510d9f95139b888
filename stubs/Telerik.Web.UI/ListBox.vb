' Stand-in for Telerik's RadListBox and RadComboBox: each renders an HTML select, keeps its items
' in view state, and a list box reads the browser's selection back from the posted form.
Imports System.Collections.ObjectModel
Imports System.Collections.Specialized
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Enum ListBoxSelectionMode
    [Single]
    Multiple
End Enum

''' <summary>
''' Lacks the None member that Telerik's RadListBoxSort has, so a new list box's Sort is Ascending
''' here rather than None.
''' </summary>
Public Enum RadListBoxSort
    Ascending
    Descending
End Enum

Public Class RadListBoxItem

    Public Sub New(text As String)
        Me.New(text, "")
    End Sub

    Public Sub New(text As String, value As String)
        Me.Text = text
        Me.Value = value
    End Sub

    Public Property Text As String
    Public Property Value As String
    Public Property ImageUrl As String = ""
    Public Property ToolTip As String = ""
    Public Property Selected As Boolean
    Public ReadOnly Property Attributes As New AttributeCollection(New StateBag())

    Friend ListBox As RadListBox

End Class

''' <summary>
''' Adding an item that belongs to another list box moves it: it leaves its old list.
''' </summary>
Public Class RadListBoxItemCollection
    Inherits Collection(Of RadListBoxItem)

    Private ReadOnly owner As RadListBox

    Friend Sub New(owner As RadListBox)
        Me.owner = owner
    End Sub

    Protected Overrides Sub InsertItem(index As Integer, item As RadListBoxItem)
        If item.ListBox IsNot Nothing AndAlso item.ListBox IsNot owner Then item.ListBox.Items.Remove(item)
        item.ListBox = owner
        MyBase.InsertItem(index, item)
    End Sub

    Protected Overrides Sub RemoveItem(index As Integer)
        Items(index).ListBox = Nothing
        MyBase.RemoveItem(index)
    End Sub

    Protected Overrides Sub ClearItems()
        For Each item As RadListBoxItem In Items
            item.ListBox = Nothing
        Next
        MyBase.ClearItems()
    End Sub

    Friend Sub Sort(comparison As Comparison(Of RadListBoxItem))
        CType(Items, List(Of RadListBoxItem)).Sort(comparison)
    End Sub

End Class

''' <summary>
''' A select whose options are posted by index, so items with equal values stay apart.
''' </summary>
Public Class RadListBox
    Inherits WebControl
    Implements IPostBackDataHandler

    Public Sub New()
        MyBase.New(HtmlTextWriterTag.Select)
        Items = New RadListBoxItemCollection(Me)
    End Sub

    Public ReadOnly Property Items As RadListBoxItemCollection
    Public Property SelectionMode As ListBoxSelectionMode
    Public Property Sort As RadListBoxSort
    Public Property AutoPostBack As Boolean
    Public Property CausesValidation As Boolean
    Public Property Skin As String

    ''' <summary>
    ''' The first selected item, or Nothing.
    ''' </summary>
    Public ReadOnly Property SelectedItem As RadListBoxItem
        Get
            Return Items.FirstOrDefault(Function(item) item.Selected)
        End Get
    End Property

    Public Sub ClearSelection()
        For Each item As RadListBoxItem In Items
            item.Selected = False
        Next
    End Sub

    Public Sub SortItems()
        Dim direction As Integer = If(Sort = RadListBoxSort.Descending, -1, 1)
        Items.Sort(Function(a, b) direction * String.Compare(a.Text, b.Text, StringComparison.CurrentCulture))
    End Sub

    Protected Overrides Function SaveViewState() As Object
        Dim savedItems As New List(Of Object)
        For Each item As RadListBoxItem In Items
            Dim attributes As New List(Of String)
            For Each key As String In item.Attributes.Keys
                attributes.Add(key)
                attributes.Add(item.Attributes(key))
            Next
            savedItems.Add(New Object() {item.Text, item.Value, item.ImageUrl, item.ToolTip, item.Selected, attributes.ToArray()})
        Next
        Return New Pair(MyBase.SaveViewState(), savedItems.ToArray())
    End Function

    Protected Overrides Sub LoadViewState(savedState As Object)
        Dim state As Pair = CType(savedState, Pair)
        MyBase.LoadViewState(state.First)
        Items.Clear()
        For Each fields As Object() In CType(state.Second, Object())
            Dim item As New RadListBoxItem(CStr(fields(0)), CStr(fields(1))) With {
                .ImageUrl = CStr(fields(2)), .ToolTip = CStr(fields(3)), .Selected = CBool(fields(4))}
            Dim attributes As String() = CType(fields(5), String())
            For index As Integer = 0 To attributes.Length - 1 Step 2
                item.Attributes.Add(attributes(index), attributes(index + 1))
            Next
            Items.Add(item)
        Next
    End Sub

    ''' <summary>
    ''' Registered on every render, so that a selection emptied in the browser is read back too.
    ''' </summary>
    Protected Overrides Sub OnPreRender(e As EventArgs)
        MyBase.OnPreRender(e)
        Page.RegisterRequiresPostBack(Me)
    End Sub

    Protected Overrides Sub AddAttributesToRender(writer As HtmlTextWriter)
        ' Renders an HTML select fixed at 10 rows whose option values are item indexes, while
        ' Telerik's RadListBox renders its own list markup with client script rather than a
        ' select.
        writer.AddAttribute(HtmlTextWriterAttribute.Name, UniqueID)
        writer.AddAttribute(HtmlTextWriterAttribute.Size, "10")
        If SelectionMode = ListBoxSelectionMode.Multiple Then writer.AddAttribute(HtmlTextWriterAttribute.Multiple, "multiple")
        If AutoPostBack Then writer.AddAttribute(HtmlTextWriterAttribute.Onchange, Page.ClientScript.GetPostBackEventReference(Me, ""))
        MyBase.AddAttributesToRender(writer)
    End Sub

    Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
        For index As Integer = 0 To Items.Count - 1
            Dim item As RadListBoxItem = Items(index)
            writer.AddAttribute(HtmlTextWriterAttribute.Value, index.ToString())
            If item.Selected Then writer.AddAttribute(HtmlTextWriterAttribute.Selected, "selected")
            If item.ToolTip <> "" Then writer.AddAttribute(HtmlTextWriterAttribute.Title, item.ToolTip)
            If item.ImageUrl <> "" Then
                writer.AddStyleAttribute("background", "url(" & ResolveClientUrl(item.ImageUrl) & ") no-repeat left center")
                writer.AddStyleAttribute("padding-left", "16px")
            End If
            writer.RenderBeginTag(HtmlTextWriterTag.Option)
            writer.WriteEncodedText(item.Text)
            writer.RenderEndTag()
        Next
    End Sub

    ''' <summary>
    ''' Returns False, so RaisePostDataChangedEvent never runs and nothing is raised when the
    ''' selection changes, unlike Telerik's RadListBox, which raises SelectedIndexChanged.
    ''' </summary>
    Public Function LoadPostData(postDataKey As String, postCollection As NameValueCollection) As Boolean Implements IPostBackDataHandler.LoadPostData
        Dim posted As String() = If(postCollection.GetValues(postDataKey), New String() {})
        For index As Integer = 0 To Items.Count - 1
            Items(index).Selected = posted.Contains(index.ToString())
        Next
        Return False
    End Function

    Public Sub RaisePostDataChangedEvent() Implements IPostBackDataHandler.RaisePostDataChangedEvent
    End Sub

End Class

''' <summary>
''' Only StartsWith exists here, while Telerik's RadComboBoxFilter also has None and Contains.
''' </summary>
Public Enum RadComboBoxFilter
    StartsWith
End Enum

Public Class RadComboBoxItem
    Public Property Text As String
    Public Property Value As String
End Class

''' <summary>
''' A drop-down select of its items in order, disabled while Enabled is False.
''' </summary>
Public Class RadComboBox
    Inherits WebControl

    Public Sub New()
        MyBase.New(HtmlTextWriterTag.Select)
    End Sub

    Public ReadOnly Property Items As New List(Of RadComboBoxItem)
    Public Property AutoPostBack As Boolean
    Public Property Skin As String
    Public Property MaxHeight As Unit
    Public Property DropDownWidth As Unit
    Public Property NoWrap As Boolean
    Public Property CausesValidation As Boolean
    Public Property Filter As RadComboBoxFilter
    ''' <summary>
    ''' AllowCustomText, Filter and MarkFirstMatch are stored and never read: the select takes no
    ''' typed text and filters nothing, unlike Telerik's RadComboBox.
    ''' </summary>
    Public Property AllowCustomText As Boolean
    Public Property MarkFirstMatch As Boolean

    Protected Overrides Function SaveViewState() As Object
        Return New Pair(MyBase.SaveViewState(), Items.SelectMany(Function(item) {item.Text, item.Value}).ToArray())
    End Function

    Protected Overrides Sub LoadViewState(savedState As Object)
        Dim state As Pair = CType(savedState, Pair)
        MyBase.LoadViewState(state.First)
        Dim fields As String() = CType(state.Second, String())
        For index As Integer = 0 To fields.Length - 1 Step 2
            Items.Add(New RadComboBoxItem With {.Text = fields(index), .Value = fields(index + 1)})
        Next
    End Sub

    Protected Overrides Sub AddAttributesToRender(writer As HtmlTextWriter)
        writer.AddAttribute(HtmlTextWriterAttribute.Name, UniqueID)
        If AutoPostBack Then writer.AddAttribute(HtmlTextWriterAttribute.Onchange, Page.ClientScript.GetPostBackEventReference(Me, ""))
        MyBase.AddAttributesToRender(writer)
    End Sub

    Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
        For Each item As RadComboBoxItem In Items
            writer.AddAttribute(HtmlTextWriterAttribute.Value, item.Value)
            writer.RenderBeginTag(HtmlTextWriterTag.Option)
            writer.WriteEncodedText(item.Text)
            writer.RenderEndTag()
        Next
    End Sub

End Class
