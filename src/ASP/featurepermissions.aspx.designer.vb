Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class admin_featureaccess_featurepermissions_aspx
        Inherits Global.admin_featureaccess_featurepermissions
        Implements System.Web.SessionState.IRequiresSessionState

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/admin/featureaccess/featurepermissions.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(1) As String
                dependencies(0) = "~/admin/featureaccess/featurepermissions.aspx"
                dependencies(1) = "~/admin/featureaccess/featurepermissions.aspx.vb"
                __fileDependencies = GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html>" & vbCrLf & vbCrLf &
                "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf)
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "~/App_Themes/stylesheet-8000.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf &
                "<script type=""text/javascript"" src=""/App_JScript/jquery-1.12.4.min.js""></script>" & vbCrLf &
                "<script type=""text/javascript"" src=""/App_JScript/cs_library-8537.min.js""></script>" & vbCrLf &
                "<style type=""text/css"">" & vbCrLf &
                ".loadingImage" & vbCrLf &
                "{" & vbCrLf &
                "    float: left;" & vbCrLf &
                "    padding-top: 5px;" & vbCrLf &
                "    padding-left: 5px;" & vbCrLf &
                "}" & vbCrLf &
                ".style1" & vbCrLf &
                "    {" & vbCrLf &
                "        height: 25px;" & vbCrLf &
                "        width: 25px;" & vbCrLf &
                "    }" & vbCrLf &
                "</style>" & vbCrLf)
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlTitle
            Dim title As New HtmlTitle()
            Return title
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllitHead() As Literal
            Dim headLiteral As New Literal()
            litHead = headLiteral
            headLiteral.ID = "litHead"
            Return headLiteral
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRadCodeBlock2() As Telerik.Web.UI.RadCodeBlock
            Dim codeBlock As New Telerik.Web.UI.RadCodeBlock()
            RadCodeBlock2 = codeBlock
            codeBlock.ID = "RadCodeBlock2"
            codeBlock.SetRenderMethodDelegate(New RenderMethod(AddressOf __RenderRadCodeBlock2))
            Return codeBlock
        End Function

        Private Sub __RenderRadCodeBlock2(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            Me.WriteUTF8ResourceString(__w, 0, 1515, True)
            __w.Write(SearchResultsListBox.ClientID)
            __w.Write(""");" & vbCrLf & "           listBox2 = $find(""")
            __w.Write(PermissionsListBox.ClientID)
            Me.WriteUTF8ResourceString(__w, 1515, 1790, True)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlHead1() As HtmlHead
            Dim head As New HtmlHead("head")
            Head1 = head
            head.ID = "Head1"
            Dim link As HtmlLink = __BuildControl__control3()
            Dim styles As LiteralControl
            Dim title As HtmlTitle
            Dim headLiteral As Literal
            Dim codeBlock As Telerik.Web.UI.RadCodeBlock
            Dim parser As IParserAccessor = head
            parser.AddParsedSubObject(link)
            styles = __BuildControl__control4()
            parser.AddParsedSubObject(styles)
            title = __BuildControl__control5()
            parser.AddParsedSubObject(title)
            headLiteral = __BuildControllitHead()
            parser.AddParsedSubObject(headLiteral)
            codeBlock = __BuildControlRadCodeBlock2()
            parser.AddParsedSubObject(codeBlock)
            Return head
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    ")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & "    ")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRadScriptManager1() As Telerik.Web.UI.RadScriptManager
            Dim scriptManager As New Telerik.Web.UI.RadScriptManager()
            RadScriptManager1 = scriptManager
            scriptManager.ID = "RadScriptManager1"
            scriptManager.AsyncPostBackTimeout = 3600
            Return scriptManager
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & "        ")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As Telerik.Web.UI.AjaxUpdatedControl
            Dim updatedControl As New Telerik.Web.UI.AjaxUpdatedControl()
            updatedControl.ControlID = "MainPanel"
            updatedControl.UpdatePanelRenderMode = UpdatePanelRenderMode.Inline
            Return updatedControl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(ByVal __ctrl As Telerik.Web.UI.AjaxUpdatedControlsCollection)
            Dim updatedControl As Telerik.Web.UI.AjaxUpdatedControl = __BuildControl__control12()
            __ctrl.Add(updatedControl)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As Telerik.Web.UI.AjaxSetting
            Dim setting As New Telerik.Web.UI.AjaxSetting()
            setting.AjaxControlID = "GrantButton"
            __BuildControl__control11(setting.UpdatedControls)
            Return setting
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As Telerik.Web.UI.AjaxUpdatedControl
            Dim updatedControl As New Telerik.Web.UI.AjaxUpdatedControl()
            updatedControl.ControlID = "MainPanel"
            updatedControl.UpdatePanelRenderMode = UpdatePanelRenderMode.Inline
            Return updatedControl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control14(ByVal __ctrl As Telerik.Web.UI.AjaxUpdatedControlsCollection)
            Dim updatedControl As Telerik.Web.UI.AjaxUpdatedControl = __BuildControl__control15()
            __ctrl.Add(updatedControl)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As Telerik.Web.UI.AjaxSetting
            Dim setting As New Telerik.Web.UI.AjaxSetting()
            setting.AjaxControlID = "RevokeButton"
            __BuildControl__control14(setting.UpdatedControls)
            Return setting
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As Telerik.Web.UI.AjaxUpdatedControl
            Dim updatedControl As New Telerik.Web.UI.AjaxUpdatedControl()
            updatedControl.ControlID = "MainPanel"
            updatedControl.UpdatePanelRenderMode = UpdatePanelRenderMode.Inline
            Return updatedControl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control17(ByVal __ctrl As Telerik.Web.UI.AjaxUpdatedControlsCollection)
            Dim updatedControl As Telerik.Web.UI.AjaxUpdatedControl = __BuildControl__control18()
            __ctrl.Add(updatedControl)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As Telerik.Web.UI.AjaxSetting
            Dim setting As New Telerik.Web.UI.AjaxSetting()
            setting.AjaxControlID = "SearchButton"
            __BuildControl__control17(setting.UpdatedControls)
            Return setting
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(ByVal __ctrl As Telerik.Web.UI.AjaxSettingsCollection)
            Dim grantSetting As Telerik.Web.UI.AjaxSetting = __BuildControl__control10()
            __ctrl.Add(grantSetting)
            Dim revokeSetting As Telerik.Web.UI.AjaxSetting = __BuildControl__control13()
            __ctrl.Add(revokeSetting)
            Dim searchSetting As Telerik.Web.UI.AjaxSetting = __BuildControl__control16()
            __ctrl.Add(searchSetting)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlRadAjaxManager1() As Telerik.Web.UI.RadAjaxManager
            Dim ajaxManager As New Telerik.Web.UI.RadAjaxManager()
            RadAjaxManager1 = ajaxManager
            ajaxManager.ApplyStyleSheetSkin(Me)
            ajaxManager.ID = "RadAjaxManager1"
            CType(ajaxManager, IAttributeAccessor).SetAttribute("AsyncPostBackTimeout", "3600")
            __BuildControl__control9(ajaxManager.AjaxSettings)
            Return ajaxManager
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & "    <div id=""outerPageContainer"" class=""outerPageContainer"">" & vbCrLf & "        ")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf &
                "        <div id=""innerPageContainer"" class=""innerPageContainer"" style=""overflow: visible;"">" & vbCrLf &
                "            <div id=""paddingContainer"" class=""paddingContainer"">" & vbCrLf &
                "    <div class=""title"">")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlImage2() As Image
            Dim titleImage As New Image()
            Image2 = titleImage
            titleImage.ApplyStyleSheetSkin(Me)
            titleImage.ID = "Image2"
            titleImage.ImageUrl = "~/images/black-system-settings-16.png"
            titleImage.ImageAlign = ImageAlign.Baseline
            Return titleImage
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As LiteralControl
            Dim literal As New LiteralControl("&nbsp;&nbsp;Feature Permissions</div> " & vbCrLf &
                "    <div class=""line"" style=""width: 220px;""></div>  " & vbCrLf & vbCrLf &
                "            ")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRadCodeBlock1() As Telerik.Web.UI.RadCodeBlock
            Dim codeBlock As New Telerik.Web.UI.RadCodeBlock()
            RadCodeBlock1 = codeBlock
            codeBlock.ID = "RadCodeBlock1"
            codeBlock.SetRenderMethodDelegate(New RenderMethod(AddressOf __RenderRadCodeBlock1))
            Return codeBlock
        End Function

        Private Sub __RenderRadCodeBlock1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            __w.Write(vbCrLf & "            Please apply permissions for which users or security groups will have access to the feature <strong>'")
            __w.Write(System.Web.HttpUtility.HtmlEncode(Request.QueryString("Feature")))
            __w.Write("'</strong>." & vbCrLf & "            <br /><br />" & vbCrLf & vbTab & vbTab & "    ")
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & vbCrLf &
                "    <table cellpadding=""0"" cellspacing=""0"" style=""width: 685px; border: 0px;"">" & vbCrLf &
                "        <tr>" & vbCrLf &
                "                <td>" & vbCrLf &
                "            " & vbCrLf &
                vbTab & "        ")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As Telerik.Web.UI.RadTab
            Dim tab As New Telerik.Web.UI.RadTab()
            tab.ApplyStyleSheetSkin(Me)
            tab.Text = "Feature Permissions"
            Return tab
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control23(ByVal __ctrl As Telerik.Web.UI.RadTabCollection)
            Dim tab As Telerik.Web.UI.RadTab = __BuildControl__control24()
            __ctrl.Add(tab)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlRadTabStrip1() As Telerik.Web.UI.RadTabStrip
            Dim tabStrip As New Telerik.Web.UI.RadTabStrip()
            RadTabStrip1 = tabStrip
            tabStrip.ApplyStyleSheetSkin(Me)
            tabStrip.ID = "RadTabStrip1"
            tabStrip.Orientation = Telerik.Web.UI.TabStripOrientation.HorizontalTop
            tabStrip.SelectedIndex = 0
            tabStrip.Width = New Unit(674.0, UnitType.Pixel)
            tabStrip.MultiPageID = "RadMultiPage1"
            tabStrip.Skin = "Metro"
            tabStrip.CausesValidation = False
            __BuildControl__control23(tabStrip.Tabs)
            Return tabStrip
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & vbTab & vbTab & "    " & vbCrLf & vbTab & vbTab & "    ")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & vbCrLf &
                "            <!-- Start of FeaturePermissionsPage -->" & vbCrLf &
                vbTab & vbTab & "        ")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf &
                "                    <div style=""padding: 10px; padding-top: 15px;"">" & vbCrLf &
                vbTab & vbTab & "            Search for an appropriate user or security group, and apply the required permissions (use * to search for all)." & vbCrLf & vbCrLf &
                "                    <br /><br />" & vbCrLf &
                "                    <table style=""padding-bottom: 10px;"">" & vbCrLf &
                "                    <tr>" & vbCrLf &
                "                        <td style=""width: 75px; vertical-align: top;"">Site Location</td>" & vbCrLf &
                "                        <td style=""width: 10px; vertical-align: top;"">&nbsp;:&nbsp;</td>" & vbCrLf &
                "                        <td style=""vertical-align: top;"">" & vbCrLf &
                "                            ")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSites() As Telerik.Web.UI.RadComboBox
            Dim comboBox As New Telerik.Web.UI.RadComboBox()
            Sites = comboBox
            comboBox.ApplyStyleSheetSkin(Me)
            comboBox.ID = "Sites"
            comboBox.Skin = "Metro"
            comboBox.Width = New Unit(420.0, UnitType.Pixel)
            comboBox.MaxHeight = New Unit(300.0, UnitType.Pixel)
            comboBox.DropDownWidth = New Unit(420.0, UnitType.Pixel)
            comboBox.NoWrap = True
            comboBox.AutoPostBack = True
            comboBox.CausesValidation = False
            comboBox.Filter = Telerik.Web.UI.RadComboBoxFilter.StartsWith
            comboBox.AllowCustomText = False
            comboBox.MarkFirstMatch = False
            Return comboBox
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf &
                "                        </td>" & vbCrLf &
                "                    </tr>" & vbCrLf &
                "                    <tr>" & vbCrLf &
                "                        <td style=""vertical-align: middle;"">")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLabel9() As Label
            Dim searchLabel As New Label()
            Label9 = searchLabel
            searchLabel.ApplyStyleSheetSkin(Me)
            searchLabel.ID = "Label9"
            searchLabel.Text = "Search"
            Return searchLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As LiteralControl
            Dim literal As New LiteralControl("&nbsp;</td>" & vbCrLf &
                "                        <td style=""width: 15px; vertical-align: top;"">&nbsp;:&nbsp;</td>" & vbCrLf &
                "                        <td>")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSearchTextBox() As TextBox
            Dim textBox As New TextBox()
            SearchTextBox = textBox
            textBox.ApplyStyleSheetSkin(Me)
            textBox.ID = "SearchTextBox"
            textBox.Width = New Unit(416.0, UnitType.Pixel)
            textBox.MaxLength = 50
            textBox.Text = "*"
            CType(textBox, IAttributeAccessor).SetAttribute("onkeydown", "if (event.keyCode == 13) { document.getElementById('SearchButton').click(); return false; }")
            Return textBox
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control30() As LiteralControl
            Dim literal As New LiteralControl("&nbsp;")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSearchButton() As ImageButton
            Dim button As New ImageButton()
            SearchButton = button
            button.ApplyStyleSheetSkin(Me)
            button.ID = "SearchButton"
            button.ImageAlign = ImageAlign.AbsMiddle
            button.ImageUrl = "/images/search.gif"
            button.CausesValidation = False
            button.OnClientClick = "showLoadingPanel(this);"
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control31() As LiteralControl
            Dim literal As New LiteralControl("</td>" & vbCrLf &
                "                    </tr>" & vbCrLf &
                "                    <tr>" & vbCrLf &
                "                        <td style=""vertical-align: middle;"">Search For</td>" & vbCrLf &
                "                        <td style=""width: 15px; vertical-align: top;"">&nbsp;:&nbsp;</td>" & vbCrLf &
                "                        <td>" & vbCrLf &
                "                            ")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control33() As ListItem
            Dim item As New ListItem()
            item.Selected = True
            item.Value = "User"
            item.Text = "User"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As ListItem
            Dim item As New ListItem()
            item.Value = "Security Group"
            item.Text = "Security Group"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control32(ByVal __ctrl As ListItemCollection)
            Dim userItem As ListItem = __BuildControl__control33()
            __ctrl.Add(userItem)
            Dim groupItem As ListItem = __BuildControl__control34()
            __ctrl.Add(groupItem)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlSearchForRadioButton() As RadioButtonList
            Dim radioList As New RadioButtonList()
            SearchForRadioButton = radioList
            radioList.ApplyStyleSheetSkin(Me)
            radioList.ID = "SearchForRadioButton"
            radioList.RepeatDirection = RepeatDirection.Horizontal
            radioList.AutoPostBack = True
            __BuildControl__control32(radioList.Items)
            Return radioList
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control35() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf &
                "                        </td>" & vbCrLf &
                "                    </tr>" & vbCrLf &
                "                   </table>" & vbCrLf &
                "    " & vbCrLf &
                "                    <div class=""line"" style=""padding-bottom: 10px;""></div>  " & vbCrLf & vbCrLf &
                "                    <table cellpadding=""0"" cellspacing=""0"" style=""position: relative;"">" & vbCrLf &
                "                            <tr>" & vbCrLf &
                "                                <td style=""vertical-align: top;"">" & vbCrLf &
                "                                    <b>Search Results</b>")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlVertSpacingImage1() As Image
            Dim spacer As New Image()
            VertSpacingImage1 = spacer
            spacer.ApplyStyleSheetSkin(Me)
            spacer.ID = "VertSpacingImage1"
            spacer.ImageUrl = "~/images/spacer.gif"
            spacer.ImageAlign = ImageAlign.TextTop
            spacer.Width = New Unit(0.0, UnitType.Pixel)
            spacer.Height = New Unit(16.0, UnitType.Pixel)
            Return spacer
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlViewDetailsButton() As ImageButton
            Dim button As New ImageButton()
            ViewDetailsButton = button
            button.ApplyStyleSheetSkin(Me)
            button.ID = "ViewDetailsButton"
            button.ImageUrl = "~/images/grey-view-members-16.png"
            button.ImageAlign = ImageAlign.TextTop
            button.AlternateText = "Click to view membership of the selected Security Group"
            button.Width = New Unit(16.0, UnitType.Pixel)
            button.Height = New Unit(16.0, UnitType.Pixel)
            button.CausesValidation = False
            button.OnClientClick = "return viewSecurityGroupMembership();"
            button.Enabled = False
            CType(button, IAttributeAccessor).SetAttribute("style", "padding-left: 185px;")
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control36() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & "                                    ")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control37() As LiteralControl
            Dim literal As New LiteralControl(" " & vbCrLf & "                                         ")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSearchResultsListBox() As Telerik.Web.UI.RadListBox
            Dim listBox As New Telerik.Web.UI.RadListBox()
            SearchResultsListBox = listBox
            listBox.ApplyStyleSheetSkin(Me)
            listBox.ID = "SearchResultsListBox"
            listBox.Height = New Unit(340.0, UnitType.Pixel)
            listBox.Width = New Unit(290.0, UnitType.Pixel)
            listBox.Skin = "Metro"
            listBox.SelectionMode = Telerik.Web.UI.ListBoxSelectionMode.Multiple
            listBox.Sort = Telerik.Web.UI.RadListBoxSort.Ascending
            Return listBox
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control38() As LiteralControl
            Dim literal As New LiteralControl("   " & vbCrLf & "                                    ")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRadAjaxPanel1() As Telerik.Web.UI.RadAjaxPanel
            Dim panel As New Telerik.Web.UI.RadAjaxPanel()
            RadAjaxPanel1 = panel
            panel.ApplyStyleSheetSkin(Me)
            panel.ID = "RadAjaxPanel1"
            Dim leading As LiteralControl
            Dim listBox As Telerik.Web.UI.RadListBox
            Dim trailing As LiteralControl
            Dim parser As IParserAccessor
            panel.Width = New Unit(270.0, UnitType.Pixel)
            CType(panel, IAttributeAccessor).SetAttribute("style", "padding-top: 3px;")
            leading = __BuildControl__control37()
            parser = panel
            parser.AddParsedSubObject(leading)
            listBox = __BuildControlSearchResultsListBox()
            parser.AddParsedSubObject(listBox)
            trailing = __BuildControl__control38()
            parser.AddParsedSubObject(trailing)
            Return panel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control39() As LiteralControl
            Dim literal As New LiteralControl(" " & vbCrLf &
                "                                </td>" & vbCrLf &
                "                                <td style=""vertical-align: top;"">" & vbCrLf &
                "                                    <table style=""border-width: 0px; vertical-align: top;"" border=""0px"" cellpadding=""0px"" cellspacing=""0px"">" & vbCrLf &
                "                                        <tr>" & vbCrLf &
                "                                            <td style=""height: 18px; width: 35px; vertical-align: top;""></td>" & vbCrLf &
                "                                            <td></td>" & vbCrLf &
                "                                            <td style=""height: 18px; width: 195px; vertical-align: top;""><b>Applied Permissions</b></td>" & vbCrLf &
                vbTab & "                                    </tr>" & vbCrLf &
                vbTab & "                                    <tr>" & vbCrLf &
                "                                        <td>" & vbCrLf &
                "                                            <div style=""text-align: center;"" >" & vbCrLf &
                "                                                ")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlGrantButton() As Telerik.Web.UI.RadButton
            Dim button As New Telerik.Web.UI.RadButton()
            GrantButton = button
            button.ApplyStyleSheetSkin(Me)
            button.ID = "GrantButton"
            button.Width = New Unit(24.0, UnitType.Pixel)
            button.Height = New Unit(24.0, UnitType.Pixel)
            button.Skin = "Metro"
            button.Text = ">>"
            button.CausesValidation = False
            CType(button, IAttributeAccessor).SetAttribute("style", "margin-bottom: 5px; padding-left: 2px;")
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control40() As LiteralControl
            Dim literal As New LiteralControl("<br />" & vbCrLf & "                                                ")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRevokeButton() As Telerik.Web.UI.RadButton
            Dim button As New Telerik.Web.UI.RadButton()
            RevokeButton = button
            button.ApplyStyleSheetSkin(Me)
            button.ID = "RevokeButton"
            button.Width = New Unit(24.0, UnitType.Pixel)
            button.Height = New Unit(24.0, UnitType.Pixel)
            button.Skin = "Metro"
            button.Text = "<<"
            button.CausesValidation = False
            CType(button, IAttributeAccessor).SetAttribute("style", "margin-bottom: 5px; padding-left: 2px;")
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control41() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf &
                "                                             </div>" & vbCrLf &
                "                                        </td>" & vbCrLf &
                "                                        <td>&nbsp;</td>" & vbCrLf &
                "                                        <td style=""width: 240px; vertical-align: top;"">" & vbCrLf &
                "                                            ")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control42() As LiteralControl
            Dim literal As New LiteralControl(" " & vbCrLf & "                                                ")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlPermissionsListBox() As Telerik.Web.UI.RadListBox
            Dim listBox As New Telerik.Web.UI.RadListBox()
            PermissionsListBox = listBox
            listBox.ApplyStyleSheetSkin(Me)
            listBox.ID = "PermissionsListBox"
            listBox.Height = New Unit(340.0, UnitType.Pixel)
            listBox.Width = New Unit(290.0, UnitType.Pixel)
            listBox.Skin = "Metro"
            listBox.SelectionMode = Telerik.Web.UI.ListBoxSelectionMode.Multiple
            listBox.AutoPostBack = True
            listBox.Sort = Telerik.Web.UI.RadListBoxSort.Ascending
            listBox.CausesValidation = False
            Return listBox
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control43() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & "                                            ")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRadAjaxPanel2() As Telerik.Web.UI.RadAjaxPanel
            Dim panel As New Telerik.Web.UI.RadAjaxPanel()
            RadAjaxPanel2 = panel
            panel.ApplyStyleSheetSkin(Me)
            panel.ID = "RadAjaxPanel2"
            Dim leading As LiteralControl
            Dim listBox As Telerik.Web.UI.RadListBox
            Dim trailing As LiteralControl
            Dim parser As IParserAccessor
            panel.Width = New Unit(230.0, UnitType.Pixel)
            leading = __BuildControl__control42()
            parser = panel
            parser.AddParsedSubObject(leading)
            listBox = __BuildControlPermissionsListBox()
            parser.AddParsedSubObject(listBox)
            trailing = __BuildControl__control43()
            parser.AddParsedSubObject(trailing)
            Return panel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control44() As LiteralControl
            Dim literal As New LiteralControl(" " & vbCrLf &
                "                                        </td>" & vbCrLf &
                vbTab & "                                    </tr>" & vbCrLf &
                "                                    </table>" & vbCrLf &
                "                                </td>" & vbCrLf &
                "                            </tr>" & vbCrLf &
                "                        </table>" & vbCrLf &
                vbTab & vbTab & vbTab & "        </div>               " & vbCrLf &
                vbTab & vbTab & "        ")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlAccessPermissionsPage() As Telerik.Web.UI.RadPageView
            Dim pageView As New Telerik.Web.UI.RadPageView()
            AccessPermissionsPage = pageView
            pageView.ApplyStyleSheetSkin(Me)
            pageView.ID = "AccessPermissionsPage"
            Dim introLiteral As LiteralControl = __BuildControl__control27()
            Dim radioList As RadioButtonList
            Dim resultsLiteral As LiteralControl
            Dim spacer As Image
            Dim viewDetails As ImageButton
            Dim beforePanelLiteral As LiteralControl
            Dim resultsPanel As Telerik.Web.UI.RadAjaxPanel
            Dim buttonsLiteral As LiteralControl
            Dim grant As Telerik.Web.UI.RadButton
            Dim breakLiteral As LiteralControl
            Dim revoke As Telerik.Web.UI.RadButton
            Dim comboBox As Telerik.Web.UI.RadComboBox
            Dim permissionsLiteral As LiteralControl
            Dim permissionsPanel As Telerik.Web.UI.RadAjaxPanel
            Dim closingLiteral, searchRowLiteral As LiteralControl
            Dim searchLabel As Label
            Dim searchCellLiteral As LiteralControl
            Dim searchBox As TextBox
            Dim spaceLiteral As LiteralControl
            Dim searchImageButton As ImageButton
            Dim searchForLiteral As LiteralControl
            Dim parser As IParserAccessor = pageView
            parser.AddParsedSubObject(introLiteral)
            comboBox = __BuildControlSites()
            parser.AddParsedSubObject(comboBox)
            searchRowLiteral = __BuildControl__control28()
            parser.AddParsedSubObject(searchRowLiteral)
            searchLabel = __BuildControlLabel9()
            parser.AddParsedSubObject(searchLabel)
            searchCellLiteral = __BuildControl__control29()
            parser.AddParsedSubObject(searchCellLiteral)
            searchBox = __BuildControlSearchTextBox()
            parser.AddParsedSubObject(searchBox)
            spaceLiteral = __BuildControl__control30()
            parser.AddParsedSubObject(spaceLiteral)
            searchImageButton = __BuildControlSearchButton()
            parser.AddParsedSubObject(searchImageButton)
            searchForLiteral = __BuildControl__control31()
            parser.AddParsedSubObject(searchForLiteral)
            radioList = __BuildControlSearchForRadioButton()
            parser.AddParsedSubObject(radioList)
            resultsLiteral = __BuildControl__control35()
            parser.AddParsedSubObject(resultsLiteral)
            spacer = __BuildControlVertSpacingImage1()
            parser.AddParsedSubObject(spacer)
            viewDetails = __BuildControlViewDetailsButton()
            parser.AddParsedSubObject(viewDetails)
            beforePanelLiteral = __BuildControl__control36()
            parser.AddParsedSubObject(beforePanelLiteral)
            resultsPanel = __BuildControlRadAjaxPanel1()
            parser.AddParsedSubObject(resultsPanel)
            buttonsLiteral = __BuildControl__control39()
            parser.AddParsedSubObject(buttonsLiteral)
            grant = __BuildControlGrantButton()
            parser.AddParsedSubObject(grant)
            breakLiteral = __BuildControl__control40()
            parser.AddParsedSubObject(breakLiteral)
            revoke = __BuildControlRevokeButton()
            parser.AddParsedSubObject(revoke)
            permissionsLiteral = __BuildControl__control41()
            parser.AddParsedSubObject(permissionsLiteral)
            permissionsPanel = __BuildControlRadAjaxPanel2()
            parser.AddParsedSubObject(permissionsPanel)
            closingLiteral = __BuildControl__control44()
            parser.AddParsedSubObject(closingLiteral)
            Return pageView
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control45() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf &
                vbTab & vbTab & "    <!-- End of FeaturePermissionsPage -->" & vbCrLf &
                "                                    " & vbCrLf &
                vbTab & vbTab & "    ")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRadMultiPage1() As Telerik.Web.UI.RadMultiPage
            Dim multiPage As New Telerik.Web.UI.RadMultiPage()
            RadMultiPage1 = multiPage
            multiPage.ApplyStyleSheetSkin(Me)
            multiPage.ID = "RadMultiPage1"
            multiPage.SelectedIndex = 0
            Dim leading As LiteralControl
            Dim pageView As Telerik.Web.UI.RadPageView
            Dim trailing As LiteralControl
            Dim parser As IParserAccessor
            multiPage.Width = New Unit(672.0, UnitType.Pixel)
            multiPage.CssClass = "multiPage"
            leading = __BuildControl__control26()
            parser = multiPage
            parser.AddParsedSubObject(leading)
            pageView = __BuildControlAccessPermissionsPage()
            parser.AddParsedSubObject(pageView)
            trailing = __BuildControl__control45()
            parser.AddParsedSubObject(trailing)
            Return multiPage
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control46() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf &
                "            </td>" & vbCrLf &
                "        </tr>" & vbCrLf &
                "        <tr><td>" & vbCrLf &
                "                <table style=""width: 678px; margin-top: 8px;"">" & vbCrLf &
                "                   <tr><td><div style=""text-align: left"">")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlStatusLabel() As Label
            Dim statusText As New Label()
            StatusLabel = statusText
            statusText.ApplyStyleSheetSkin(Me)
            statusText.ID = "StatusLabel"
            statusText.Text = "Status: "
            Return statusText
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control47() As LiteralControl
            Dim literal As New LiteralControl("</div></td>" & vbCrLf &
                "                   <td>" & vbCrLf &
                "                   <div style=""text-align: right"">" & vbCrLf &
                "                        ")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control48() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & "                            ")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control49() As LiteralControl
            Dim literal As New LiteralControl("Save")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSaveButton() As LinkButton
            Dim button As New LinkButton()
            SaveButton = button
            button.ApplyStyleSheetSkin(Me)
            button.ID = "SaveButton"
            button.CssClass = "stLink2"
            Dim caption As LiteralControl = __BuildControl__control49()
            Dim parser As IParserAccessor = button
            parser.AddParsedSubObject(caption)
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control50() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & "                            ")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control51() As LiteralControl
            Dim literal As New LiteralControl("Cancel")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCancelButton() As LinkButton
            Dim button As New LinkButton()
            CancelButton = button
            button.ApplyStyleSheetSkin(Me)
            button.ID = "CancelButton"
            button.CssClass = "stLink2"
            button.CausesValidation = False
            Dim caption As LiteralControl = __BuildControl__control51()
            Dim parser As IParserAccessor = button
            parser.AddParsedSubObject(caption)
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control52() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & "                        ")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlNormalProcessing() As HtmlGenericControl
            Dim container As New HtmlGenericControl("div")
            NormalProcessing = container
            container.ID = "NormalProcessing"
            Dim leading As LiteralControl = __BuildControl__control48()
            Dim save As LinkButton
            Dim between As LiteralControl
            Dim cancel As LinkButton
            Dim trailing As LiteralControl
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(leading)
            save = __BuildControlSaveButton()
            parser.AddParsedSubObject(save)
            between = __BuildControl__control50()
            parser.AddParsedSubObject(between)
            cancel = __BuildControlCancelButton()
            parser.AddParsedSubObject(cancel)
            trailing = __BuildControl__control52()
            parser.AddParsedSubObject(trailing)
            Return container
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control53() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf &
                "                   </div>" & vbCrLf &
                "                   </td>" & vbCrLf &
                "                   </tr>" & vbCrLf &
                "                </table>" & vbCrLf &
                "                </td>" & vbCrLf &
                "        </tr>" & vbCrLf &
                "</table>" & vbCrLf &
                "    " & vbCrLf &
                "        ")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlloadingImage1() As Image
            Dim loadingImage As New Image()
            loadingImage1 = loadingImage
            loadingImage.ApplyStyleSheetSkin(Me)
            loadingImage.ID = "loadingImage1"
            loadingImage.ImageUrl = "~/images/loading.gif"
            loadingImage.CssClass = "loadingImage"
            Return loadingImage
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRadAjaxLoadingPanel1() As Telerik.Web.UI.RadAjaxLoadingPanel
            Dim loadingPanel As New Telerik.Web.UI.RadAjaxLoadingPanel()
            RadAjaxLoadingPanel1 = loadingPanel
            loadingPanel.ApplyStyleSheetSkin(Me)
            loadingPanel.ID = "RadAjaxLoadingPanel1"
            Dim loadingImage As Image
            Dim parser As IParserAccessor
            loadingPanel.Width = New Unit(220.0, UnitType.Pixel)
            loadingPanel.Height = New Unit(300.0, UnitType.Pixel)
            loadingImage = __BuildControlloadingImage1()
            parser = loadingPanel
            parser.AddParsedSubObject(loadingImage)
            Return loadingPanel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control54() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & "        ")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlloadingImage2() As Image
            Dim loadingImage As New Image()
            loadingImage2 = loadingImage
            loadingImage.ApplyStyleSheetSkin(Me)
            loadingImage.ID = "loadingImage2"
            loadingImage.ImageUrl = "~/images/loading.gif"
            loadingImage.CssClass = "loadingImage"
            Return loadingImage
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRadAjaxLoadingPanel2() As Telerik.Web.UI.RadAjaxLoadingPanel
            Dim loadingPanel As New Telerik.Web.UI.RadAjaxLoadingPanel()
            RadAjaxLoadingPanel2 = loadingPanel
            loadingPanel.ApplyStyleSheetSkin(Me)
            loadingPanel.ID = "RadAjaxLoadingPanel2"
            Dim loadingImage As Image
            Dim parser As IParserAccessor
            loadingPanel.Width = New Unit(220.0, UnitType.Pixel)
            loadingPanel.Height = New Unit(300.0, UnitType.Pixel)
            loadingImage = __BuildControlloadingImage2()
            parser = loadingPanel
            parser.AddParsedSubObject(loadingImage)
            Return loadingPanel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control55() As LiteralControl
            Dim literal As New LiteralControl(" " & vbCrLf & vbCrLf &
                "         <!-- Beginning of Hidden Listboxes -->" & vbCrLf & vbCrLf &
                "         ")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlHidden_PermissionsListBox() As Telerik.Web.UI.RadListBox
            Dim listBox As New Telerik.Web.UI.RadListBox()
            Hidden_PermissionsListBox = listBox
            listBox.ApplyStyleSheetSkin(Me)
            listBox.ID = "Hidden_PermissionsListBox"
            listBox.Height = New Unit(95.0, UnitType.Pixel)
            listBox.Width = New Unit(220.0, UnitType.Pixel)
            listBox.Skin = "Metro"
            listBox.SelectionMode = Telerik.Web.UI.ListBoxSelectionMode.Multiple
            listBox.AutoPostBack = True
            listBox.Sort = Telerik.Web.UI.RadListBoxSort.Ascending
            listBox.CausesValidation = False
            listBox.Visible = False
            Return listBox
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control56() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & vbCrLf &
                "         <!-- End of Hidden Listboxes -->" & vbCrLf &
                "       </div>" & vbCrLf &
                "            </div>" & vbCrLf &
                "      ")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlMainPanel() As Telerik.Web.UI.RadAjaxPanel
            Dim panel As New Telerik.Web.UI.RadAjaxPanel()
            MainPanel = panel
            panel.ApplyStyleSheetSkin(Me)
            panel.ID = "MainPanel"
            Dim headerLiteral As LiteralControl
            Dim statusText As Label
            Dim afterStatusLiteral As LiteralControl
            Dim processing As HtmlGenericControl
            Dim afterProcessingLiteral As LiteralControl
            Dim loadingPanel1 As Telerik.Web.UI.RadAjaxLoadingPanel
            Dim betweenLoadingLiteral As LiteralControl
            Dim loadingPanel2 As Telerik.Web.UI.RadAjaxLoadingPanel
            Dim hiddenStartLiteral As LiteralControl
            Dim hiddenListBox As Telerik.Web.UI.RadListBox
            Dim hiddenEndLiteral As LiteralControl
            Dim titleImage As Image
            Dim titleLiteral As LiteralControl
            Dim codeBlock As Telerik.Web.UI.RadCodeBlock
            Dim tableLiteral As LiteralControl
            Dim tabStrip As Telerik.Web.UI.RadTabStrip
            Dim beforeMultiPageLiteral As LiteralControl
            Dim multiPage As Telerik.Web.UI.RadMultiPage
            Dim statusRowLiteral As LiteralControl
            Dim parser As IParserAccessor
            panel.Width = New Unit(100.0, UnitType.Percentage)
            panel.Height = New Unit(100.0, UnitType.Percentage)
            panel.CssClass = "mainPanel"
            headerLiteral = __BuildControl__control20()
            parser = panel
            parser.AddParsedSubObject(headerLiteral)
            titleImage = __BuildControlImage2()
            parser.AddParsedSubObject(titleImage)
            titleLiteral = __BuildControl__control21()
            parser.AddParsedSubObject(titleLiteral)
            codeBlock = __BuildControlRadCodeBlock1()
            parser.AddParsedSubObject(codeBlock)
            tableLiteral = __BuildControl__control22()
            parser.AddParsedSubObject(tableLiteral)
            tabStrip = __BuildControlRadTabStrip1()
            parser.AddParsedSubObject(tabStrip)
            beforeMultiPageLiteral = __BuildControl__control25()
            parser.AddParsedSubObject(beforeMultiPageLiteral)
            multiPage = __BuildControlRadMultiPage1()
            parser.AddParsedSubObject(multiPage)
            statusRowLiteral = __BuildControl__control46()
            parser.AddParsedSubObject(statusRowLiteral)
            statusText = __BuildControlStatusLabel()
            parser.AddParsedSubObject(statusText)
            afterStatusLiteral = __BuildControl__control47()
            parser.AddParsedSubObject(afterStatusLiteral)
            processing = __BuildControlNormalProcessing()
            parser.AddParsedSubObject(processing)
            afterProcessingLiteral = __BuildControl__control53()
            parser.AddParsedSubObject(afterProcessingLiteral)
            loadingPanel1 = __BuildControlRadAjaxLoadingPanel1()
            parser.AddParsedSubObject(loadingPanel1)
            betweenLoadingLiteral = __BuildControl__control54()
            parser.AddParsedSubObject(betweenLoadingLiteral)
            loadingPanel2 = __BuildControlRadAjaxLoadingPanel2()
            parser.AddParsedSubObject(loadingPanel2)
            hiddenStartLiteral = __BuildControl__control55()
            parser.AddParsedSubObject(hiddenStartLiteral)
            hiddenListBox = __BuildControlHidden_PermissionsListBox()
            parser.AddParsedSubObject(hiddenListBox)
            hiddenEndLiteral = __BuildControl__control56()
            parser.AddParsedSubObject(hiddenEndLiteral)
            Return panel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control57() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    ")
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim form As New HtmlForm()
            form1 = form
            form.ID = "form1"
            Dim leading As LiteralControl = __BuildControl__control7()
            Dim scriptManager As Telerik.Web.UI.RadScriptManager
            Dim afterScriptManager As LiteralControl
            Dim ajaxManager As Telerik.Web.UI.RadAjaxManager
            Dim containerLiteral As LiteralControl
            Dim panel As Telerik.Web.UI.RadAjaxPanel
            Dim trailing As LiteralControl
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(leading)
            scriptManager = __BuildControlRadScriptManager1()
            parser.AddParsedSubObject(scriptManager)
            afterScriptManager = __BuildControl__control8()
            parser.AddParsedSubObject(afterScriptManager)
            ajaxManager = __BuildControlRadAjaxManager1()
            parser.AddParsedSubObject(ajaxManager)
            containerLiteral = __BuildControl__control19()
            parser.AddParsedSubObject(containerLiteral)
            panel = __BuildControlMainPanel()
            parser.AddParsedSubObject(panel)
            trailing = __BuildControl__control57()
            parser.AddParsedSubObject(trailing)
            Return form
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control58() As LiteralControl
            Dim literal As New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As admin_featureaccess_featurepermissions_aspx)
            __ctrl.ViewStateEncryptionMode = ViewStateEncryptionMode.Always
            InitializeCulture()
            Dim leading As LiteralControl = __BuildControl__control2()
            Dim head As HtmlHead
            Dim bodyLiteral As LiteralControl
            Dim form As HtmlForm
            Dim trailing As LiteralControl
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(leading)
            head = __BuildControlHead1()
            parser.AddParsedSubObject(head)
            bodyLiteral = __BuildControl__control6()
            parser.AddParsedSubObject(bodyLiteral)
            form = __BuildControlform1()
            parser.AddParsedSubObject(form)
            trailing = __BuildControl__control58()
            parser.AddParsedSubObject(trailing)
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            AddWrappedFileDependencies(__fileDependencies)
            Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -1344482912
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
